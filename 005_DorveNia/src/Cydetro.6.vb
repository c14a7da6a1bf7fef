' Option Strict On rejects narrowing conversions and late binding, so any method bound to these
' delegates must match their signatures exactly. Ten private delegate types are declared inside
' the Cydetro user control. Because they are private, only Cydetro's own code can name them.
Option Strict On

Imports System.IO.File
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading.Thread
Imports System.Globalization.CultureInfo
Imports DorveNia.My.Resources

Partial Public Class Cydetro
    Inherits System.Windows.Forms.UserControl

    Private Delegate Sub AbilitaProgressBarDelegate(ByVal Abilita As Boolean, ByVal Testo As String)
    Private Delegate Sub AbilitapannelloDelegate(ByVal abilita As Boolean)
    Private Delegate Sub CaricaProfiloSalvatoDelegate()
    Private Delegate Sub ClearSettingsDelegate()
    Private Delegate Sub ControllaVersioneFWDelegate()
    Private Delegate Sub EseguiAggiornamentoDelegate()
    ''' <summary>
    ''' This is the widest signature in the set: nine parameters in a fixed order, mixing a
    ''' Declaration.Operation value, two flags, raw command bytes and a version string.
    ''' </summary>
    Private Delegate Sub EseguiComandoDelegate(caller As Object, operazione As Declaration.Operation, Show As Boolean, IsRequestSerial As Boolean, packetNumber As Integer, comando As Byte(), Vecchio As Integer, Nuovo As Integer, VersioneUpload As String)
    Private Delegate Sub InizializzaProgressBarDelegate(ByVal MinValue As Integer, ByVal MaxValue As Integer)
    Private Delegate Sub SetProgressDelegate(ByVal value As Integer)
    Private Delegate Sub WaitResponseDelegate()
End Class
