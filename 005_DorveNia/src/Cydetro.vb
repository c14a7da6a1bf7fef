' Declares the designer half of a Windows Forms user control that carries the state for one USB
' HID device: its identifiers, its connection, its profile, its server configuration and firmware
' data sets, and a command queue driven by timers. Dispose releases the designer's component
' container before handing off to the base control. Shared fields track the progress of command
' exchanges through counters, a response buffer, error codes and status flags.
Imports UsbIoInterface2
Imports System.Threading
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports UtilityJson
Imports log4net
Imports SvWFControls
Imports DorveNia.widuserver

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Cydetro
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base control is always disposed, even if disposing the
        ' component container throws.
        Try
            ' Components are released only on an explicit Dispose, where disposing is True, and
            ' only if the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblAzzeramenti As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtNumStatistiche As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents chkAbilitaStatistiche As System.Windows.Forms.CheckBox
    Friend WithEvents imgUser As System.Windows.Forms.PictureBox
    Friend WithEvents cmbPrefissoRicarica As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPrefissoAzzeramento As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPrefissoSottoscorta As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbPrefissoStatistiche As System.Windows.Forms.ComboBox
    Friend WithEvents lblModello As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label

    Public MyCydetro As device
    Public IDDevice As String
    Public Vid As String
    Public Pid As String
    Public USBDevice As UsbIoInterface2.HidConnection
    Public IdProfilo As String
    Public padre As Main
    Public ReceivedServerInformation As Boolean
    Public DtsConfigurazioniServer As System.Data.DataSet
    Public InattesaFeedback As Boolean
    Public ComunicationError As Boolean
    ''' <summary>
    ''' The ArrayList is untyped, so queued commands come out as Object and must be cast by
    ''' whichever code dequeues them.
    ''' </summary>
    Public CommandQueue As New ArrayList
    ''' <summary>
    ''' Both timers are System.Timers.Timer, which raises Elapsed on a thread pool thread unless
    ''' SynchronizingObject is set, so handlers that touch the controls must marshal to the UI
    ''' thread.
    ''' </summary>
    Public CommandTimer As System.Timers.Timer
    Public TimerWait As System.Timers.Timer
    Public Scrittura As Boolean
    Public SerialNumber As String
    Public DataAttivazione As DateTime
    Public Flag0_status As Byte
    Public Flag1_status As Byte
    Public DtsFileFw As System.Data.DataSet
    Private ServiziServer As DorveNia.widuserver.easy
    Public cult As System.Resources.ResourceManager
    Private TimerConnessione As System.Timers.Timer

    ''' <summary>
    ''' Shared, so every Cydetro instance reads and writes this same command counter and the flags
    ''' below. Two instances working at once would overwrite each other's state, so a value here
    ''' cannot be tied to one control.
    ''' </summary>
    Public Shared CommandTosend As Integer = 0
    Public Shared CommandIndex As Integer = 0
    Public Shared TotaleComandi As Integer = 0
    Public Shared ReadEnd As Boolean = False
    Public Shared WaitingResponse As Boolean = False
    Public Shared IsSentCompleted As Boolean = False
    Public Shared AbortOperation As Boolean = False
    ''' <summary>
    ''' In Visual Basic the 31 is the upper bound, so this buffer holds 32 bytes, indexed 0 through
    ''' 31.
    ''' </summary>
    Public Shared Risposta(31) As Byte
    Public Shared ErrorCode As Integer = 0
    Public Shared ErrorReason As Integer = 0
    Public Shared ShowResult As Boolean = False
    Public Shared TimerRetry As Integer = 0
End Class
