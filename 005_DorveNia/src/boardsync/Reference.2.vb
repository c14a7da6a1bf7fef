Namespace boardsync

    ''' <summary>
    ''' Check e.Error before reading the firmware result from the args.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub CheckLatestFwCompletedEventHandler(ByVal sender As Object, ByVal e As CheckLatestFwCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0")> _
    Public Delegate Sub GetFwDataCompletedEventHandler(ByVal sender As Object, ByVal e As GetFwDataCompletedEventArgs)

End Namespace
