Imports SvWFControls.SVTextBox
Imports System.Resources
Imports System.Threading


''' <summary>
''' Shows the settings of one Clone card. Call SetMyCard to show another card after load.
''' </summary>
Public Class bi_clone
    ''' <summary>
    ''' Controllo per la visualizzazione e la gestione
    ''' dei parametri della card Clone
    ''' </summary>
    ''' <remarks></remarks>
    Public Property culture As String = "it-it"
    Public cult As System.Resources.ResourceManager
    Public MyCard As Clone
    Public padre As Bi = Nothing
    Public Title As String = ""
    Public Utility As UIUtility = Nothing
    Public Property Profilo As Integer

    ''' <summary>
    ''' Costruttore. Inizializza il controllo e le classi del modello
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        MyBase.New()

        InitializeComponent()

        ' Inizializzo gli oggetti utilizzati
        If IsNothing(Utility) Then
            Utility = New UIUtility()
        End If

        Me.Profilo = UiUtility.ProfilazioneMessaggi.Clone

        If IsNothing(Me.MyCard) Then
            Me.MyCard = New Clone()
        End If

    End Sub

    ''' <summary>
    ''' Costruttore. Inizializza il controllo e le classi del modello CON lingua definita dal parametro lingua
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal lingua As String)

        MyBase.New()

        InitializeComponent()

        ' Inizializzo gli oggetti utilizzati
        If IsNothing(Utility) Then
            Utility = New UIUtility()
        End If
        Me.Profilo = UiUtility.ProfilazioneMessaggi.Clone

        If IsNothing(Me.MyCard) Then
            Me.MyCard = New Clone()
            ' MyCard has no initializer, so this branch runs on every construction and always
            ' localizes.
            Me.culture = lingua
            LocalizeIT(culture)
        End If

    End Sub

    ''' <summary>
    ''' Imposta i testi con la lingua scelta
    ''' </summary>
    ''' <param name="culture"></param>
    ''' <remarks></remarks>
    Private Sub LocalizeIT(ByVal culture As String)
        ' This changes the UI culture of the whole calling thread, not only this control.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The base name embeds the culture, so "it-it" loads DorveNia.it-it.bi from this
        ' assembly.
        cult = New ResourceManager("DorveNia." & culture & ".bi", GetType(bi_clone).Assembly)
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub
    ''' <summary>
    ''' Funzione di caricamento della lingua
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CaricaLingua()
        Title = cult.GetString("Cardclone")
        Utility.CaricaLingueUI(Me, cult)
    End Sub

    Private Sub bi_clone_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Visualizza la Clone corrente
        VisualizzaCard()
    End Sub

    ''' <summary>
    ''' Associa la Clone corrente alle label per la visualizzazione
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VisualizzaCard()

        If Not (IsNothing(Me.MyCard)) Then
            Me.lblValueCodiceMacchina.Text = MyCard.CodiceMacchina.ToString()
            ' cult is only assigned by the language constructor, so the labels here need that
            ' constructor or a cult set beforehand.
            Me.lblValueStatoDeconto.Text = IIf(MyCard.AbilitaDeconto, cult.GetString("Abilitato"), cult.GetString("Non_Abilitato"))
            Me.lblValueAntibump.Text = Me.MyCard.AntibumpValue.ToString() & " " & cult.GetString("lblsecondi")
            Me.lblValueSegnalePompa.Text = IIf(MyCard.SegnalePompaNormalmenteAlto, cult.GetString("Norm_alto"), cult.GetString("Norm_basso"))
            Me.lblValoreConsumazione.Visible = MyCard.UsaValori
            Me.lblValueValoreConsumazione.Visible = MyCard.UsaValori
            Me.lblPompa.Visible = MyCard.PompaAttivaSeCreditoPositivo
            Me.lblConteggio.Visible = MyCard.AbilitaConteggioCredito

            ' Amounts are kept in hundredths, so a ValoreBattuta of 123456 shows as 1,234.56 in
            ' en-US. Format follows the thread's CurrentCulture, not the UI culture set in
            ' LocalizeIT.
            If Me.MyCard.UsaValori Then
                Me.lblValueTipoErogazioni.Text = cult.GetString("rdoPrepagataValore")
                ' Valore Battuta
                Me.lblValueValoreConsumazione.Text = Format((Me.MyCard.ValoreBattuta / 100), "Standard")
                ' Credito
                Me.lblValueCredito.Text = Format((Me.MyCard.CreditoInMacchinaValore / 100), "Standard")
                ' Sottoscorta - Valore di soglia
                Me.lblValueValoreSottoscorta.Visible = False
                Me.lblValoreSottoscorta.Visible = False

            Else
                Me.lblValueTipoErogazioni.Text = cult.GetString("rdoPrepagataConsumazioni")
                ' Credito
                Me.lblValueCredito.Text = Me.MyCard.CreditoInMacchinaConsumazioni
                ' Sottoscorta - Valore di soglia
                Me.lblValueValoreSottoscorta.Visible = Me.MyCard.SottoscortaEnabled
                Me.lblValoreSottoscorta.Visible = Me.MyCard.SottoscortaEnabled

            End If

            ' The alert rows show only for consumption cards, and value cards also hide the
            ' threshold rows.
            Me.lblSottoscorta.Visible = Not (MyCard.UsaValori)
            Me.lblValueSottoscorta.Visible = Not (MyCard.UsaValori)

            Me.lblValueStatoTastoClone.Text = IIf(MyCard.TastoNormalmenteChiuso, cult.GetString("Norm_chiuso"), cult.GetString("Norm_aperto"))
            Me.lblValueSottoscorta.Text = IIf(Me.MyCard.SottoscortaEnabled, cult.GetString("Abilitato"), cult.GetString("Non_Abilitato"))
            Me.lblValueValoreSottoscorta.Text = Me.MyCard.SottoscortaValue

        End If

        ' padre starts as Nothing and must be assigned before the control loads or SetMyCard is
        ' called, because this line runs on every refresh.
        padre.ActiveProfileCode = MyCard.CodiceProfilo

    End Sub

#Region "Proprietà"

    Public Function GetMyCard() As Clone

        Return Me.MyCard

    End Function

    Public Sub SetMyCard(ByVal NewCard As Clone)

        ' The new card is shown at once, so padre and cult must already be set.
        Me.MyCard = NewCard
        VisualizzaCard()

    End Sub

#End Region

End Class
