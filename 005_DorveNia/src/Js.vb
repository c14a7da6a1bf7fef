' Holds part of a designer-managed Windows Forms user control: its disposal logic and the fields
' the rest of the class works with. Dispose releases the designer's component container before
' base cleanup. The fields hold a USB HID connection, a resource manager, three System.Timers
' timers, the designer's child controls, and a queue of byte arrays for outgoing commands. Four
' Shared flags hold state that every instance of the control sees.
Imports System.Timers
Imports DorveNia.BoardServerRes
Imports Newtonsoft.Json.Linq
Imports System.ComponentModel
Imports BoardServicesModel
Imports XMLUtil


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Js
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class cleanup still runs even if disposing the
        ' component container throws.
        Try
            ' The container is disposed only when disposing is True (an explicit Dispose call, not
            ' finalization) and the designer actually created it; otherwise it stays Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The disposing flag is passed through unchanged, so the base class follows the same
            ' managed or unmanaged cleanup path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public cult As System.Resources.ResourceManager
    Public JsHidUSBDevice As UsbIoInterface2.JsHidConnection64
    Private MyJsDebug As JsDebug
    Private DebugText As String
    Public IDDevice As String
    Public Vid As String
    Public Pid As String
    Public padre As Main
    Public ListaPrezzi As TabellaPrezzi
    Private writeCommandElapsedCallBack As AsyncCallback
    Private Delegate Sub EseguiAsincrono()
    Private writeCommandErrorCallBack As AsyncCallback
    ''' <summary>
    ''' These three timers are System.Timers.Timer, so unless SynchronizingObject is set, their
    ''' Elapsed handlers run on thread-pool threads rather than the UI thread.
    ''' </summary>
    Private TimerConnessione As System.Timers.Timer
    Private TimeoutTransfer As System.Timers.Timer
    Private TimeoutRetry As System.Timers.Timer
    Private WaitingForAsyncData As Boolean
    Private _Gestore As Long
    Private NuovoGestoreRequest As Long
    Public ActiveProfileCode As Integer
    Private FileNameopened As String = ""
    Friend WithEvents txtHwFwHead As System.Windows.Forms.TextBox
    Friend WithEvents lblSerialeHead As System.Windows.Forms.Label
    Friend WithEvents txtSerialeHead As System.Windows.Forms.TextBox
    Friend WithEvents lblNewFwInfo As System.Windows.Forms.Label
    Friend WithEvents cmdAggiornaFw As System.Windows.Forms.Button
    Friend WithEvents cmdLeggiInfo As System.Windows.Forms.Button
    Friend WithEvents cmdMostraDatiDebug As System.Windows.Forms.Button
    ''' <summary>
    ''' These flags are Shared, so every Js instance in the process reads and writes the same value;
    ''' WriteCompleted starts True while the other three start False.
    ''' </summary>
    Public Shared WaitingResponse As Boolean = False
    Public Shared IsSentCompleted As Boolean = False
    Public Shared AbortOperation As Boolean = False
    Public Shared WriteCompleted As Boolean = True
    Friend WithEvents cmdSaveas As System.Windows.Forms.Button
    Friend WithEvents pnlName As System.Windows.Forms.Panel
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents lblFileNameTitle As System.Windows.Forms.Label
    Friend WithEvents cmdNuovo As System.Windows.Forms.Button
    Friend WithEvents lblMonetaBase As System.Windows.Forms.Label
    Friend WithEvents txtJsMonetaBase As System.Windows.Forms.TextBox
    Friend WithEvents lblDescrizioneDA As System.Windows.Forms.Label
    Friend WithEvents txtDescrizioneDA As System.Windows.Forms.TextBox
    Friend WithEvents lblNomeGestore As System.Windows.Forms.Label
    Friend WithEvents txtNomeGestore As System.Windows.Forms.TextBox
    Friend WithEvents lblsec2 As System.Windows.Forms.Label
    Friend WithEvents lblTimeOutRiselezione As System.Windows.Forms.Label
    Friend WithEvents txtTimeOutRiselezione As System.Windows.Forms.TextBox
    Friend WithEvents lblsec1 As System.Windows.Forms.Label
    Friend WithEvents lblTimeOutScelta As System.Windows.Forms.Label
    Friend WithEvents txtTimeOutScelta As System.Windows.Forms.TextBox
    Friend WithEvents cmdKeyManager As System.Windows.Forms.Button
    Friend WithEvents chkAbilitaCashSoloBorsellinoElettronico As CheckBox

#Region "Variables"
    Private MyJs As JsDevice
#End Region

#Region "USB"

    Public InTransfer As Boolean

    'Gestione dei Fasci di prezzo del SV
    Private FasceResponse As JsFasceResponse

    Private SyncJs As DorveNia.wellaren.sync

    ''' <summary>
    ''' The queue is created with the control, so it is never Nothing after construction, and byte
    ''' arrays leave it in the order they were enqueued.
    ''' </summary>
    Public CodaComandiUSB As New Queue(Of Byte())

    Private NewFwInfo As BoardServicesModel.Response.ControllaVersioneFwResponse
#End Region

End Class
