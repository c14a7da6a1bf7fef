''' <summary>
''' Hosts the setup form for one setupcard, copying its settings into toggles and numeric fields and
''' back again. A caller passes a card to SetMyCard, which stores the reference and fills the
''' controls through VisualizzaCard. GetMyCard later writes the edited control values into that same
''' object and returns it. The constructor that takes a culture also builds a ResourceManager for
''' that culture and hands it to UIUtility to translate the form and fill Title. The
''' ButtonStateChanged handlers keep each toggle's label, and four dependent panels, in step with
''' the toggle state, while VisualizzaCard also pushes the card's profile code into padre.
''' </summary>
Public Class bi_setup
    ''' <summary>
    ''' Culture name used to pick the resource set; only the constructor that takes a language
    ''' overwrites this it-it default and applies it.
    ''' </summary>
    Public Property culture As String = "it-it"
    ''' <summary>
    ''' Resource manager created by LocalizeIT; it stays Nothing after the parameterless
    ''' constructor.
    ''' </summary>
    Public cult As Resources.ResourceManager
    ''' <summary>
    ''' Card being edited; SetMyCard replaces it, and GetMyCard mutates and returns this same
    ''' instance, so the caller's object receives the edits.
    ''' </summary>
    Public MyCard As setupcard
    ''' <summary>
    ''' Owner form; VisualizzaCard writes the card's profile code to it, so it must be assigned
    ''' before SetMyCard is called.
    ''' </summary>
    Public padre As Bi = Nothing
    ''' <summary>
    ''' Text read from the Cardsetup resource; it stays empty unless the form was localized.
    ''' </summary>
    Public Title As String = ""
    Public Utility As UIUtility = Nothing

    ''' <summary>
    ''' Parameterless constructor: no localization runs, so cult stays Nothing and Title stays
    ''' empty, and the card starts as a new default setupcard.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If IsNothing(Utility) Then
            Utility = New UIUtility()
        End If
        ' Both constructors set Profilo to 5, replacing the property's initializer of 0.
        Profilo = 5
        If IsNothing(MyCard) Then
            MyCard = New DorveNia.setupcard()
        End If
    End Sub

    ''' <summary>
    ''' Creates the form localized for lingua, e.g. New bi_setup("it-it"); the UI culture and
    ''' resource lookups switch to that name, and an unknown culture name throws from CultureInfo.
    ''' </summary>
    Public Sub New(lingua As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If IsNothing(Utility) Then
            Utility = New UIUtility()
        End If
        Profilo = 5
        If IsNothing(MyCard) Then
            MyCard = New DorveNia.setupcard()
            culture = lingua
            ' Utility must already exist here, because LocalizeIT ends in CaricaLingua, which
            ' calls Utility.CaricaLingueUI.
            LocalizeIT(culture)
        End If

    End Sub


    Public Property Profilo As Integer = 0

    ''' <summary>
    ''' Only the inactive colours of the toggles are set on load; the card values arrive later
    ''' through SetMyCard.
    ''' </summary>
    Private Sub bi_setup_Load(sender As Object, e As EventArgs) Handles Me.Load
        InizializzaAspettoToggle()
    End Sub

    ''' <summary>
    ''' Copies the MyCard fields shown on the form into their controls and does nothing when MyCard
    ''' is Nothing. Each flag maps True to ACTIVE and False to INACTIVE, the mapping GetMyCard
    ''' depends on when it converts the states back.
    ''' </summary>
    Private Sub VisualizzaCard()
        If Not IsNothing(MyCard) Then
            txtCodice.Value = MyCard.CodiceMacchina
            ' A disabled antibump is shown as 0, which GetMyCard reads back as disabled:
            ' AntibumpEnabled False with AntibumpValue 7 displays 0 and returns with value 0 and
            ' the flag off.
            If MyCard.AntibumpEnabled Then
                txtAntiBump.Value = MyCard.AntibumpValue
            Else
                txtAntiBump.Value = 0
            End If

            If MyCard.UsaValori Then
                tglUsaValori.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
                ' The stored value is divided by 100 for display, e.g. ValoreBattuta 250 gives
                ' "02,50" in it-it, two digits each side as the "00.00" mask expects (0 stays "0").
                txtImportoConsumazione.Text = (MyCard.ValoreBattuta / 100).ToString("00.00;;0")
            Else
                tglUsaValori.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
                ' With values off, the amount is shown as zero in comma-decimal form, which CDec
                ' in GetMyCard turns back into 0 under a comma-decimal culture.
                txtImportoConsumazione.Text = "00,00"
            End If

            ' When sottoscorta is disabled, txtSottoscorta keeps whatever value it already held,
            ' and GetMyCard still copies that value into SottoscortaValue.
            If MyCard.SottoscortaEnabled Then
                tglAbilitaSottoscorta.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
                txtSottoscorta.Value = MyCard.SottoscortaValue
            Else
                tglAbilitaSottoscorta.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If

            If MyCard.AbilitaDeconto Then
                tglDeconto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglDeconto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.TastoNormalmenteChiuso Then
                tglTasto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglTasto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.PompaAttivaSeCreditoPositivo Then
                tglPompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglPompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.SegnalePompaNormalmenteAlto Then
                tglSegnalePompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglSegnalePompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaConteggioCredito Then
                tglConteggio.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglConteggio.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaReset Then
                tglAbilitaReset.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglAbilitaReset.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaResetBattuteStorico Then
                tglResetBattuteStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglResetBattuteStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaResetBattuteDaUltimoAudit Then
                tglResetBattuteUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglResetBattuteUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaResetRicaricheStorico Then
                tglResetRicaricheStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglResetRicaricheStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaResetRicaricheDaUltimoAudit Then
                tglResetRicaricheUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglResetRicaricheUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaResetCredito Then
                tglCredito.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglCredito.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaResetLog Then
                tglLog.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglLog.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If
            If MyCard.AbilitaResetGestore Then
                tglCodiceGestore.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.ACTIVE
            Else
                tglCodiceGestore.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE
            End If

            ' The surrounding check covers MyCard but not padre; with padre Nothing this line
            ' throws NullReferenceException after the controls have already been filled.
            padre.ActiveProfileCode = MyCard.CodiceProfilo

        End If
    End Sub

    ''' <summary>
    ''' Writes the control values back into MyCard and returns that same object. Each toggle state
    ''' is assigned to a Boolean flag by implicit enum conversion, so the round trip relies on
    ''' INACTIVE converting to False and ACTIVE to True.
    ''' </summary>
    Public Function GetMyCard() As setupcard
        MyCard.CodiceMacchina = txtCodice.Value
        MyCard.AbilitaDeconto = tglDeconto.ToggleState
        MyCard.AntibumpValue = txtAntiBump.Value
        ' The enabled flag is derived rather than read from a toggle, and 0 means off: a value of
        ' 15 gives True and 0 gives False.
        MyCard.AntibumpEnabled = (MyCard.AntibumpValue <> 0)
        MyCard.UsaValori = tglUsaValori.ToggleState
        ' CDec parses with the thread's current culture, not the UI culture set by LocalizeIT:
        ' "02,50" becomes 2.5 where the comma is the decimal separator, and text that is not a
        ' number throws InvalidCastException.
        MyCard.ValoreBattuta = CDec(txtImportoConsumazione.Text)
        MyCard.SottoscortaEnabled = tglAbilitaSottoscorta.ToggleState
        MyCard.SottoscortaValue = txtSottoscorta.Value
        MyCard.TastoNormalmenteChiuso = tglTasto.ToggleState
        MyCard.PompaAttivaSeCreditoPositivo = tglPompa.ToggleState
        MyCard.SegnalePompaNormalmenteAlto = tglSegnalePompa.ToggleState
        MyCard.AbilitaConteggioCredito = tglConteggio.ToggleState
        MyCard.AbilitaReset = tglAbilitaReset.ToggleState
        ' The detailed reset flags are copied only when resets are enabled; otherwise all of them
        ' are forced False, so detailed toggles left ACTIVE while reset is off never reach the
        ' card.
        If MyCard.AbilitaReset Then
            MyCard.AbilitaResetBattuteStorico = tglResetBattuteStorico.ToggleState
            MyCard.AbilitaResetBattuteDaUltimoAudit = tglResetBattuteUltimoAudit.ToggleState
            MyCard.AbilitaResetRicaricheStorico = tglResetRicaricheStorico.ToggleState
            MyCard.AbilitaResetRicaricheDaUltimoAudit = tglResetRicaricheUltimoAudit.ToggleState
            MyCard.AbilitaResetLog = tglLog.ToggleState
            MyCard.AbilitaResetGestore = tglCodiceGestore.ToggleState
            MyCard.AbilitaResetCredito = tglCredito.ToggleState
        Else
            MyCard.AbilitaResetBattuteStorico = False
            MyCard.AbilitaResetBattuteDaUltimoAudit = False
            MyCard.AbilitaResetRicaricheStorico = False
            MyCard.AbilitaResetRicaricheDaUltimoAudit = False
            MyCard.AbilitaResetLog = False
            MyCard.AbilitaResetGestore = False
            MyCard.AbilitaResetCredito = False
        End If
        Return MyCard
    End Function

    ''' <summary>
    ''' Stores the caller's instance, not a copy, and refreshes the controls from it; passing
    ''' Nothing leaves the controls unchanged, and a later GetMyCard then throws on the Nothing
    ''' card.
    ''' </summary>
    Public Sub SetMyCard(ByVal NewCard As setupcard)
        MyCard = NewCard
        VisualizzaCard()
    End Sub

    ''' <summary>
    ''' Gives each toggle that the form reads and writes the same inactive colour (RGB 27, 161,
    ''' 226); only InActiveColor is set here.
    ''' </summary>
    Private Sub InizializzaAspettoToggle()
        Dim colore As System.Drawing.Color = Color.FromArgb(27, 161, 226)
        tglDeconto.InActiveColor = colore
        tglTasto.InActiveColor = colore
        tglPompa.InActiveColor = colore
        tglSegnalePompa.InActiveColor = colore
        tglConteggio.InActiveColor = colore
        tglAbilitaReset.InActiveColor = colore
        tglResetBattuteUltimoAudit.InActiveColor = colore
        tglResetBattuteStorico.InActiveColor = colore
        tglResetRicaricheStorico.InActiveColor = colore
        tglResetRicaricheUltimoAudit.InActiveColor = colore
        tglLog.InActiveColor = colore
        tglCodiceGestore.InActiveColor = colore
        tglCredito.InActiveColor = colore
        tglAbilitaSottoscorta.InActiveColor = colore
        tglUsaValori.InActiveColor = colore
    End Sub

    ''' <summary>
    ''' Switches the calling thread's UI culture and builds the resource manager for that culture
    ''' before loading texts; the parameter shadows the culture property of the same name.
    ''' </summary>
    Private Sub LocalizeIT(culture As String)

        System.Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(culture)
        ' The base name is built from the culture, e.g. "DorveNia.it-it.bi"; a missing resource
        ' only surfaces as an exception at the first GetString.
        cult = New System.Resources.ResourceManager("DorveNia." & culture & ".bi", GetType(bi_setup).Assembly)
        ' Key lookups in GetString ignore letter case, so "Cardsetup" also matches a resource
        ' named "CardSetup".
        cult.IgnoreCase = True
        CaricaLingua()

    End Sub

    ''' <summary>
    ''' Needs cult from LocalizeIT; with cult Nothing, the first line throws NullReferenceException.
    ''' </summary>
    Private Sub CaricaLingua()
        Title = cult.GetString("Cardsetup")
        ' Hands the form and the resource manager to Utility so the control texts come from the
        ' same resource set as Title.
        Utility.CaricaLingueUI(Me, cult)

    End Sub

#Region "Events"

#Region "CheckedChanged"

    ''' <summary>
    ''' Every handler below follows one rule: the label is enabled only while its toggle is
    ''' INACTIVE. This handler also shows pnlParametri only in that state.
    ''' </summary>
    Private Sub tglDeconto_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglDeconto.ButtonStateChanged
        lblDeconto.Enabled = (tglDeconto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
        pnlParametri.Visible = (tglDeconto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglTasto_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglTasto.ButtonStateChanged
        lblTasto.Enabled = (tglTasto.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglPompa_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglPompa.ButtonStateChanged
        lblPompa.Enabled = (tglPompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglSegnalePompa_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglSegnalePompa.ButtonStateChanged
        lblSegnalePompa.Enabled = (tglSegnalePompa.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglConteggio_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglConteggio.ButtonStateChanged
        lblConteggio.Enabled = (tglConteggio.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    ''' <summary>
    ''' Besides its label, this handler shows pnlContatori only while tglAbilitaReset is INACTIVE.
    ''' </summary>
    Private Sub tglAbilitaReset_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglAbilitaReset.ButtonStateChanged
        lblAbilitaReset.Enabled = (tglAbilitaReset.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
        pnlContatori.Visible = (tglAbilitaReset.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglResetBattuteStorico_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglResetBattuteStorico.ButtonStateChanged
        lblResetStoricoBattute.Enabled = (tglResetBattuteStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglResetBattuteUltimoAudit_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglResetBattuteUltimoAudit.ButtonStateChanged
        lblResetBattuteUltimoAudit.Enabled = (tglResetBattuteUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglResetRicaricheUltimoAudit_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglResetRicaricheUltimoAudit.ButtonStateChanged
        lblResetRicaricheUltimoAudit.Enabled = (tglResetRicaricheUltimoAudit.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglResetRicaricheStorico_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglResetRicaricheStorico.ButtonStateChanged
        lblResetStoricoRicariche.Enabled = (tglResetRicaricheStorico.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglCodiceGestore_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglCodiceGestore.ButtonStateChanged
        lblResetCodiceGestore.Enabled = (tglCodiceGestore.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglLog_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglLog.ButtonStateChanged
        lblResetLog.Enabled = (tglLog.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    Private Sub tglCredito_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglCredito.ButtonStateChanged
        lblResetCredito.Enabled = (tglCredito.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    ''' <summary>
    ''' Shows pnlSottoscorta only while the toggle is INACTIVE, the same condition that enables its
    ''' label.
    ''' </summary>
    Private Sub tglAbilitaSottoscorta_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglAbilitaSottoscorta.ButtonStateChanged
        lblAbilitaSottoscorta.Enabled = (tglAbilitaSottoscorta.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
        pnlSottoscorta.Visible = (tglAbilitaSottoscorta.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

    ''' <summary>
    ''' Shows pnlValoriEconomici only while tglUsaValori is INACTIVE, matching the label rule.
    ''' </summary>
    Private Sub tglUsaValori_ButtonStateChanged(sender As Object, e As ToggleButton_control.ToggleButton.ToggleButtonStateEventArgs) Handles tglUsaValori.ButtonStateChanged
        lblUsaValori.Enabled = (tglUsaValori.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
        pnlValoriEconomici.Visible = (tglUsaValori.ToggleState = ToggleButton_control.ToggleButton.ToggleButtonState.INACTIVE)
    End Sub

#End Region

#End Region

End Class
