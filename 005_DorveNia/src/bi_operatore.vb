' Form for viewing and editing an operator card: the OperatorCard's kit count and quantity per kit
' appear in two text boxes, and GetMyCard copies the box contents back into the same card object
' before returning it. The constructors create the UI helper and a default card, and the
' language-aware one also loads localized strings. SetMyCard replaces the card and redraws it,
' which pushes the card's profile code to the parent Bi.
Imports System.Threading
Imports System.Globalization

Public Class bi_operatore
    'variabili pubbliche

    Public cult As Resources.ResourceManager
    Public Property culture As String = "it-it"
    Public MyCard As OperatorCard
    Public padre As Bi = Nothing
    Public Title As String = ""
    Public Utility As UIUtility = Nothing
    Public Property Profilo As Integer = 0

    Public Sub New()

        MyBase.New()
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 3

        If IsNothing(MyCard) Then
            MyCard = New OperatorCard
        End If

    End Sub

    Public Sub New(ByVal lingua As String)

        MyBase.New()
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 3

        If IsNothing(MyCard) Then
            MyCard = New OperatorCard
            culture = lingua
            ' Only the lingua constructor sets the thread's UI culture and loads Title and the
            ' control texts; the parameterless one leaves Title empty.
            LocalizeIT(culture)
        End If

    End Sub
    Private Sub LocalizeIT(ByVal culture As String)

        Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
        ' Resources are looked up by a name built from the culture, so "it-it" gives
        ' DorveNia.it-it.bi.
        cult = New Resources.ResourceManager("DorveNia." & culture & ".bi", _
        GetType(bi_operatore).Assembly)
        cult.IgnoreCase = True
        'carico lingua
        CaricaLingua()
    End Sub
    Private Sub CaricaLingua()

        Title = cult.GetString("Cardoperatore")
        Utility.CaricaLingueUI(Me, cult)
    End Sub
    Private Sub bi_operatore_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Invoke(Sub()

                  End Sub)


    End Sub
    Public Delegate Sub SetTextCallback(ByVal Mytext As String)

    Private Sub SetTextoperatore_txtNumBlocchi(ByVal Mytext As String)

        ' When called from a worker thread, the method re-invokes itself through the delegate on
        ' the form's UI thread, where InvokeRequired is false and the text is written directly.
        If Me.operatore_txtNumBlocchi.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetTextoperatore_txtNumBlocchi)
            Me.Invoke(d, New Object() {Mytext})
        Else
            Me.operatore_txtNumBlocchi.Text = Mytext
        End If
    End Sub

    Private Sub SetTextoperatore_txtQtaBlocco(ByVal Mytext As String)

        If Me.operatore_txtQtaBlocco.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetTextoperatore_txtQtaBlocco)
            Me.Invoke(d, New Object() {Mytext})
        Else
            Me.operatore_txtQtaBlocco.Text = Mytext
        End If
    End Sub
    Private Sub VisualizzaCard()

        ' Unlike the single-use form, the profile code is pushed to padre only when a card exists,
        ' so a null card leaves the parent's active profile unchanged.
        If Not IsNothing(MyCard) Then
            operatore_txtNumBlocchi.Text = MyCard.NumeroKIT.ToString
            operatore_txtQtaBlocco.Text = MyCard.QuantitaXKit.ToString
            padre.ActiveProfileCode = MyCard.CodiceProfilo
        End If
    End Sub

    Public Function GetMyCard() As OperatorCard
        MyCard.NumeroKIT = operatore_txtNumBlocchi.Text
        MyCard.QuantitaXKit = operatore_txtQtaBlocco.Text
        Return MyCard
    End Function

    Public Sub SetMyCard(ByVal NewCard As OperatorCard)
        MyCard = NewCard
        VisualizzaCard()
    End Sub
End Class
