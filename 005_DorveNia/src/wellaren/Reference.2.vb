' Declares ten public delegate types for the event-based asynchronous pattern of a
' System.Web.Services-generated proxy, one for each operation whose completion is reported through
' an event. Each takes the sender and an operation-specific CompletedEventArgs, so a handler
' written for one operation's arguments cannot be attached to another's event. Because they sit in
' their own namespace, they do not clash with same-shaped delegates in the sibling proxy
' namespaces.
Namespace wellaren

    ''' <summary>
    ''' GeneratedCodeAttribute only records the producing tool and its build. It changes nothing at
    ''' run time, but it lets code analysis treat the declaration as generated.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub controllacomandiCompletedEventHandler(ByVal sender As Object, ByVal e As controllacomandiCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub eseguioperazioneCompletedEventHandler(ByVal sender As Object, ByVal e As eseguioperazioneCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub getprepaididCompletedEventHandler(ByVal sender As Object, ByVal e As getprepaididCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub getuseridCompletedEventHandler(ByVal sender As Object, ByVal e As getuseridCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub listatransazioniCompletedEventHandler(ByVal sender As Object, ByVal e As listatransazioniCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub prepaidcheckCompletedEventHandler(ByVal sender As Object, ByVal e As prepaidcheckCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub registradatidispositivoCompletedEventHandler(ByVal sender As Object, ByVal e As registradatidispositivoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub saveoperationfromdeviceCompletedEventHandler(ByVal sender As Object, ByVal e As saveoperationfromdeviceCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub savetokenCompletedEventHandler(ByVal sender As Object, ByVal e As savetokenCompletedEventArgs)

    ''' <summary>
    ''' Like every delegate here it is a Sub and returns nothing, so results reach the caller only
    ''' through the event arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub transfercreditcheckCompletedEventHandler(ByVal sender As Object, ByVal e As transfercreditcheckCompletedEventArgs)

End Namespace
