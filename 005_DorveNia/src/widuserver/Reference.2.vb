' Declares fourteen public delegate types, one per asynchronous operation of a
' System.Web.Services-generated proxy, each shaped for the Completed event raised when that
' operation finishes. A handler receives the sender plus that operation's own CompletedEventArgs
' type, which carries the outcome. The attributes here name a different tool build from those in
' the wellaren and jspayservices namespaces.
Namespace widuserver

    ''' <summary>
    ''' A handler for this operation may declare e as this args type, or even as Object through
    ''' Visual Basic's relaxed delegate conversion. The cost of using Object is losing typed access
    ''' to the result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub ExistPhoneNumberCompletedEventHandler(ByVal sender As Object, ByVal e As ExistPhoneNumberCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetDataAttivazioneDevicehwCompletedEventHandler(ByVal sender As Object, ByVal e As GetDataAttivazioneDevicehwCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetDatasetIdProfiliCompletedEventHandler(ByVal sender As Object, ByVal e As GetDatasetIdProfiliCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As GetDeviceCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetElencoProfiliCompletedEventHandler(ByVal sender As Object, ByVal e As GetElencoProfiliCompletedEventArgs)

    ''' <summary>
    ''' GetLatestFw and GetLatestFwVersionList get separate delegates because each operation has its
    ''' own args type, even though their names overlap.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetLatestFwCompletedEventHandler(ByVal sender As Object, ByVal e As GetLatestFwCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetLatestFwVersionListCompletedEventHandler(ByVal sender As Object, ByVal e As GetLatestFwVersionListCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetPrefissiCompletedEventHandler(ByVal sender As Object, ByVal e As GetPrefissiCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetProfiloCompletedEventHandler(ByVal sender As Object, ByVal e As GetProfiloCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetSVDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As GetSVDeviceCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub GetServiziServerCompletedEventHandler(ByVal sender As Object, ByVal e As GetServiziServerCompletedEventArgs)

    ''' <summary>
    ''' Login also has its own args type, and its handler is where the call's outcome is read, since
    ''' the delegate itself returns nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub LoginCompletedEventHandler(ByVal sender As Object, ByVal e As LoginCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub SetSVDeviceCompletedEventHandler(ByVal sender As Object, ByVal e As SetSVDeviceCompletedEventArgs)

    ''' <summary>
    ''' This has the same shape as the rest: a Sub taking sender and a matching args type, marked
    ''' with the same tool name and build as every other delegate in this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0")> _
    Public Delegate Sub SimIntegrataCompletedEventHandler(ByVal sender As Object, ByVal e As SimIntegrataCompletedEventArgs)

End Namespace
