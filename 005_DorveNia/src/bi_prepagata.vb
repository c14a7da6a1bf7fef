Imports System.Threading
Imports System.Globalization
Imports System.Resources
Imports SvWf.Controls

Public Class bi_prepagata
    Private _culture As String = "it-it"
    Public cult As ResourceManager
    Public MyCard As Prepagata
    Public padre As Bi = Nothing

    Public Title As String = ""
    Public Utility As UIUtility = Nothing
    Private _Profilo As Integer = 0

#Region " Costructors "
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If

        ' Set the Profilo to 1 for Prepagata.
        Profilo = 1

        ' Se MyCard è nulla dobbiamo istanzirarla
        If IsNothing(MyCard) Then
            MyCard = New Prepagata()
        End If
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByVal lingua As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If

        ' Set the Profilo to 1 for Prepagata.
        Profilo = 1
        ' Se MyCard è nulla dobbiamo istanziarla
        If IsNothing(MyCard) Then
            ' MyCard is always Nothing here, so localization always runs.
            MyCard = New Prepagata()
            culture = lingua

            LocalizeIT(culture)
        End If
    End Sub
#End Region

#Region " Localization "
    Private Sub LocalizeIT(ByVal culture As String)
        ' IT
        ' S1.  Modifica lingua dell'interfaccia grafica
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
        ' With "it-it" the base name is "DorveNia.it-it.bi".
        cult = New ResourceManager("DorveNia." + culture + ".bi", GetType(bi_prepagata).Assembly)
        cult.IgnoreCase = True
        ' S2.  attribuzione tramite culture.getstring('<resx_key>')

        ' Modifica informazioni header
        CaricaLingua()
    End Sub

    Private Sub CaricaLingua()
        Title = cult.GetString("Cardprepagata")
        Utility.CaricaLingueUI(Me, cult)
    End Sub

    Public Property culture() As String
        Get
            Return _culture
        End Get
        Set(ByVal value As String)
            _culture = value
        End Set
    End Property
    Public Property Profilo() As Integer
        Get
            Return _Profilo
        End Get
        Set(ByVal value As Integer)
            _Profilo = value
        End Set
    End Property
#End Region

    Private Sub bi_prepagata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        VisualizzaCard()

    End Sub

#Region " Visualizza e gestisci le Card di tipo Prepagata "
    Private Sub VisualizzaCard()
        If Not IsNothing(MyCard) Then
            'here update user card interface
            rdoPrepagataConsumazioni.Checked = Not MyCard.AValore
            prepagata_txtCredito.Text = MyCard.Battute.ToString()
            ' The displayed value is Valore divided by 100, so 1250 shows as "12,50" in it-it.
            prepagata_txtValore.Text = (MyCard.Valore / 100).ToString("00.00;;0")
            ' padre must be set before Load, or this line throws.
            padre.ActiveProfileCode = MyCard.CodiceProfilo
        End If
    End Sub
    Public Sub SetMyCard(ByVal NewCard As Prepagata)
        MyCard = NewCard
        ' Before the handle exists, Invoke would throw; the Load event shows the card instead.
        If Me.IsHandleCreated Then
            Me.Invoke(Sub()
                          Me.VisualizzaCard()

                      End Sub)
        End If
    End Sub
    Public Function GetMyCard() As Prepagata
        MyCard.AValore = rdoPrepagataValore.Checked
        ' On the fly check of profile for this card please not shoot
        padre.ActiveProfileCode = MyCard.CodiceProfilo
        ' Integer.Parse throws if the credit box is empty or holds non-numeric text.
        MyCard.Battute = Integer.Parse(prepagata_txtCredito.Text)
        ' Parsing follows the thread's CurrentCulture, not the UI culture set in LocalizeIT.
        MyCard.Valore = Decimal.Parse(prepagata_txtValore.Text)
        Return MyCard
    End Function
#End Region

#Region "gestione visualizzazione GUI "
    Private Sub rdoPrepagataConsumazioni_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPrepagataConsumazioni.CheckedChanged
        ' Both radios share a container, so checking either one flips this one and raises this
        ' handler, which keeps the two panels in step.
        rdoPrepagataValore.Checked = Not rdoPrepagataConsumazioni.Checked
        pnlConsumazioni.Visible = rdoPrepagataConsumazioni.Checked
        pnlValore.Visible = Not rdoPrepagataConsumazioni.Checked
    End Sub

#End Region
End Class
