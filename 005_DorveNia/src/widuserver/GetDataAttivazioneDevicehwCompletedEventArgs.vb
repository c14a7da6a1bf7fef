' Carries the outcome of an asynchronous web service call whose reply is one date, and exposes
' that date only after the base class confirms the call neither failed nor was cancelled.
Option Strict On
Option Explicit On


Namespace widuserver
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetDataAttivazioneDevicehwCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply values from the service call; only the first element is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.DateTime
            Get
                ' Throws if the call failed or was cancelled, so no stale value is returned.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.DateTime)
            End Get
        End Property
    End Class
    
End Namespace
