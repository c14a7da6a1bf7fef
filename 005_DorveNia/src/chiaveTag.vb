' Wraps an operator tag in a form-like class and publishes the card's profile code to the parent
' padre, both when the form loads and whenever SetMyCard replaces the card. The parameterless
' constructor sets Profilo to 3; the language constructor sets it to 8 and, while creating the
' card, stores the culture and loads localized text. padre starts as Nothing and must be assigned
' before Load or SetMyCard, because both read it.
Imports System.Resources

Public Class chiaveTag
    Private _culture As String = "it-it"
    Public cult As ResourceManager
    Public padre As Js = Nothing
    Public Title As String = ""
    Public Utility As UIUtility = Nothing
    Private _Profilo As Integer = 0
    Public MyCard As TagOperatore

    Public Property culture As String
        Get
            Return _culture
        End Get
        Set(ByVal value As String)
            _culture = value
        End Set
    End Property

    Public Property Profilo As Integer
        Get
            Return _Profilo
        End Get
        Set(value As Integer)
            _Profilo = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 3
        If IsNothing(MyCard) Then
            MyCard = New TagOperatore()
        End If
    End Sub

    Sub New(ByVal lingua As String)
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 8
        If IsNothing(MyCard) Then
            MyCard = New TagOperatore()
            culture = lingua
            LocalizeIT(culture)
        End If
    End Sub


    Private Sub LocalizeIT(ByVal culture As String)
        ' Switching the thread's UI culture makes later culture-sensitive lookups on this thread
        ' use the chosen language.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The base name is built from the culture, so "it-it" gives "DorveNia.it-it.js".
        cult = New ResourceManager("DorveNia." & culture & ".js", GetType(chiaveTag).Assembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub

    Private Sub CaricaLingua()
        Title = cult.GetString("Cardclone")

        Utility.CaricaLingueUI(Me, cult)

    End Sub

    Private Sub chiaveTag_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        VisualizzaCard()
    End Sub

    Private Sub VisualizzaCard()
        ' With a freshly created TagOperatore this publishes profile code 1, which the BaseTag
        ' constructor sets.
        padre.ActiveProfileCode = MyCard.CodiceProfilo
    End Sub

    Public Function GetMyCard() As TagOperatore
        Return MyCard
    End Function

    Public Sub SetMyCard(ByVal NewCard As TagOperatore)
        MyCard = NewCard
        VisualizzaCard()
    End Sub

End Class
