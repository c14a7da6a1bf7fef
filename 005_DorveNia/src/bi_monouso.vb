' Form for viewing and editing a single-use card: the Monouso in MyCard shows its available uses
' in one text box, and GetMyCard writes the edited value back into that same object. Each display
' also sets the parent Bi's active profile code, so padre must be assigned before the form loads
' or SetMyCard runs.
Imports System.Threading
Imports System.Globalization
Public Class bi_monouso
    'variabili pubbliche

    Public cult As Resources.ResourceManager
    Public Property culture As String = "it-it"
    Public MyCard As Monouso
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
        Profilo = 4

        If IsNothing(MyCard) Then
            MyCard = New Monouso
        End If

    End Sub

    Public Sub New(ByVal lingua As String)

        MyBase.New()
        InitializeComponent()

        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 4
        If IsNothing(MyCard) Then
            MyCard = New Monouso

            ' The language is stored and applied only here, when a new card is created. The
            ' parameterless constructor keeps the it-it default and loads no resources, so Title
            ' stays empty.
            culture = lingua
            LocalizeIT(culture)
        End If

    End Sub
    Private Sub LocalizeIT(ByVal culture As String)

        Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
        cult = New Resources.ResourceManager("DorveNia." & culture & ".bi", _
        GetType(bi_monouso).Assembly)
        cult.IgnoreCase = True
        'carico lingua
        CaricaLingua()
    End Sub
    Private Sub CaricaLingua()

        Title = cult.GetString("Cardmonouso")
        Utility.CaricaLingueUI(Me, cult)
    End Sub
    Private Sub bi_monouso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        VisualizzaCard()

    End Sub
    Private Sub VisualizzaCard()

        If Not IsNothing(MyCard) Then
            monouso_txtConsumazioni.Text = MyCard.BattuteDisponibili.ToString
        End If
        padre.ActiveProfileCode = MyCard.CodiceProfilo
    End Sub

    Public Function GetMyCard() As Monouso
        ' Val reads the leading number and ignores the rest, so "12 pezzi" gives 12 and an empty
        ' box gives 0 rather than an error.
        MyCard.BattuteDisponibili = Val(monouso_txtConsumazioni.Text.Trim)
        Return MyCard
    End Function

    Public Sub SetMyCard(ByVal NewCard As Monouso)
        MyCard = NewCard
        VisualizzaCard()
    End Sub
End Class
