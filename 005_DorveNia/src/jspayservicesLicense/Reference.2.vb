Namespace jspayservicesLicense

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub getlatestfirmwareCompletedEventHandler(ByVal sender As Object, ByVal e As getlatestfirmwareCompletedEventArgs)

    ''' <summary>
    ''' Invalidate and request complete independently and can arrive in either order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub invalidatelicenseCompletedEventHandler(ByVal sender As Object, ByVal e As invalidatelicenseCompletedEventArgs)

    ''' <summary>
    ''' Check e.Error before trusting a returned licence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub requestlicenseCompletedEventHandler(ByVal sender As Object, ByVal e As requestlicenseCompletedEventArgs)

End Namespace
