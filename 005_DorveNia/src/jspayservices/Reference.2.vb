' Declares five public delegate types for the event-based asynchronous calls of a
' System.Web.Services-generated proxy, each shaped for the Completed event raised when the
' matching operation finishes. Every signature pairs the sender with an operation-specific
' CompletedEventArgs type, so a handler typed for one operation's arguments does not fit another
' operation's event.
Namespace jspayservices

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub cambiopasswordCompletedEventHandler(ByVal sender As Object, ByVal e As cambiopasswordCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub logingestoreCompletedEventHandler(ByVal sender As Object, ByVal e As logingestoreCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub loginutenteCompletedEventHandler(ByVal sender As Object, ByVal e As loginutenteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub recuperapasswordCompletedEventHandler(ByVal sender As Object, ByVal e As recuperapasswordCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub registeruserCompletedEventHandler(ByVal sender As Object, ByVal e As registeruserCompletedEventArgs)

End Namespace
