''' <summary>
''' Edits a postpaid card in a form. VisualizzaCard copies a Postpagata into the controls, either on
''' Load or through SetMyCard, and GetMyCard writes the controls back into that same instance. Both
''' paths copy the card's profile code to padre.ActiveProfileCode, so padre must be assigned before
''' the form loads or GetMyCard is called. Texts are localized only when the constructor that takes
''' a language is used.
''' </summary>
Public Class bi_postpagata
    Private _culture As String = "it-it"
    Public cult As System.Resources.ResourceManager
    Public MyCard As Postpagata
    Public padre As Bi = Nothing
    Public Title As String = ""
    Public Utility As UIUtility = Nothing

    Public Property culture() As String
        Get
            Return Me._culture
        End Get
        Set(ByVal value As String)
            Me._culture = value
        End Set
    End Property
    Public Property Profilo() As Integer = 0
    Private Delegate Sub UpdateDelegato()

    Public Sub New()
        Me.InitializeComponent()

        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If

        Profilo = 2

        If IsNothing(MyCard) Then
            MyCard = New Postpagata
        End If
    End Sub

    Public Sub New(ByVal lingua As String)
        Me.InitializeComponent()

        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If

        Profilo = 2

        If IsNothing(MyCard) Then
            MyCard = New Postpagata
            culture = lingua
            ' This also switches the current thread's UI culture, which later number formatting
            ' and parsing follow.
            LocalizeIT(culture)
        End If
    End Sub

    Private Sub LocalizeIT(ByVal culture As String)

        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The resource name is built from the culture, e.g. "it-it" gives "DorveNia.it-it.bi".
        cult = New System.Resources.ResourceManager("DorveNia." + culture + ".bi", GetType(bi_postpagata).Assembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub

    Private Sub CaricaLingua()
        Title = cult.GetString("Cardpostpagata")
        Utility.CaricaLingueUI(Me, cult)
    End Sub

    Private Sub bi_postpagata_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        VisualizzaCard()
    End Sub
    Private Sub VisualizzaCard()
        If Not IsNothing(MyCard) Then
            ' Setting this raises the CheckedChanged handler, which sets the other radio button
            ' and shows the matching panel.
            rdoPostpagataConsumazioni.Checked = Not MyCard.AValore
            postpagata_txtdebitoIniziale.Text = MyCard.DebitoInizialeConsumazioni.ToString
            postpagata_txtMaxDebito.Text = MyCard.DebitoMassimoConsumazioni.ToString

            ' Stored money values are divided by 100 for display, e.g. 1250 shows as "12,50" in it-it.
            postpagata_txtValoreIniziale.Text = (MyCard.DebitoInizialeValore / 100).ToString("00.00;;0")
            ' With "00.00;;0" a zero shows as "0", while 500 shows as "05.00" using the culture's
            ' decimal separator.
            postpagata_txtmaxValore.Text = (MyCard.DebitoMassimoValore / 100).ToString("00.00;;0")
            padre.ActiveProfileCode = MyCard.CodiceProfilo
        End If
    End Sub
    Public Sub SetMyCard(ByVal NewCard As Postpagata)
        MyCard = NewCard
        ' Without a handle, only the field is stored, and Load displays it later; Invoke runs the
        ' refresh on the UI thread.
        If (Me.IsHandleCreated) Then
            Me.Invoke(New UpdateDelegato(Sub()
                                             VisualizzaCard()
                                         End Sub))
        End If
    End Sub
    Public Function GetMyCard() As Postpagata
        MyCard.AValore = rdoPostpagataValore.Checked
        padre.ActiveProfileCode = MyCard.CodiceProfilo
        ' Integer.Parse throws on empty or non-numeric text.
        MyCard.DebitoInizialeConsumazioni = Integer.Parse(postpagata_txtdebitoIniziale.Text)
        MyCard.DebitoMassimoConsumazioni = Integer.Parse(postpagata_txtMaxDebito.Text)
        ' Decimal.Parse follows the current culture, so "12,50" parses as 12.5 under it-it.
        MyCard.DebitoInizialeValore = Decimal.Parse(postpagata_txtValoreIniziale.Text)
        MyCard.DebitoMassimoValore = Decimal.Parse(postpagata_txtmaxValore.Text)
        Return MyCard
    End Function

    Private Sub rdoPostpagataConsumazioni_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPostpagataConsumazioni.CheckedChanged
        ' Keeps the two radio buttons opposite and shows only the panel for the chosen mode.
        rdoPostpagataValore.Checked = Not rdoPostpagataConsumazioni.Checked
        pnlConsumazioni.Visible = rdoPostpagataConsumazioni.Checked
        pnlValore.Visible = Not rdoPostpagataConsumazioni.Checked
    End Sub

End Class
