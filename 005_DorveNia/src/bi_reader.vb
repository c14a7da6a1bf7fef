' Shows a list of card reader audit records in the ListView lv, and the selected record's settings
' in labels, with texts loaded from a culture-specific resource set. The form localizes itself in
' the language constructor or, failing that, on Load with the default culture, and it builds the
' columns only after that. SetMyCard is the entry point for data: it rebuilds the columns, sorts
' the given Reader list by IdLettura and adds one row per record. The selection handler then reads
' that row's hidden columns back by index to fill the detail labels.
Imports System.Windows.Forms

Public Class bi_reader
    ''' <summary>
    ''' Default culture, used on Load when the parameterless constructor was called.
    ''' </summary>
    Public Property culture As String = "it-it"
    ''' <summary>
    ''' Stays Nothing until LocalizeIT runs; CaricaLista and the selection handler read it, so
    ''' columns can only be built after localization.
    ''' </summary>
    Public cult As System.Resources.ResourceManager
    Public MyCard As Reader
    ''' <summary>
    ''' Must be assigned by the caller before SetMyCard, because VisualizzaCard writes its
    ''' ActiveProfileCode.
    ''' </summary>
    Public padre As Bi = Nothing
    Public Title As String = ""
    Public Utility As UIUtility = Nothing
    Public Property Profilo As Integer = 0

    Public Sub New()
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 9
        If IsNothing(MyCard) Then
            MyCard = New Reader
        End If
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub
    Public Sub New(ByVal lingua As String)
        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()
        If IsNothing(Utility) Then
            Utility = New UIUtility
        End If
        Profilo = 9
        ' MyCard is still Nothing at this point, so the language is stored and the texts are
        ' localized here; cult is then set, and Load does not localize a second time.
        If IsNothing(MyCard) Then

            MyCard = New Reader
            culture = lingua
            LocalizeIT(culture) ' localizza i testi a video

        End If
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub
    Private Sub LocalizeIT(ByVal culture As String)
        ' Changes the UI culture of the whole current thread, not only of this form's lookups.
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(culture)
        ' The resource base name is built from the culture, e.g. "it-it" gives
        ' "DorveNia.it-it.bi".
        cult = New System.Resources.ResourceManager("DorveNia." & culture & ".bi", GetType(bi_reader).Assembly)
        ' Lets resource keys match regardless of letter case.
        cult.IgnoreCase = True
        CaricaLingua()
    End Sub
    Private Sub CaricaLingua()
        Title = cult.GetString("Cardreader")
        Utility.CaricaLingueUI(Me, cult)
    End Sub

    Private Sub bi_reader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Localizes only when no language was given to the constructor, using culture as it stands
        ' at Load time.
        If IsNothing(cult) Then
            LocalizeIT(culture)
        End If
        ' Builds the empty columns so the grid shows its headers before any data arrives.
        CaricaLista()
    End Sub
    Private Sub VisualizzaCard(ByVal DataList As ArrayList)
        ' A Nothing list leaves the current rows untouched; an exception while building or filling
        ' is swallowed, which can leave the list partly filled.
        If Not IsNothing(DataList) Then
            ' contiene qualcosa
            Try
                ' Carica la lista 
                CaricaLista()
                ' Popola la lista 
                PopolaLista(DataList) ' carica la lista visuale
            Catch ex As Exception
            End Try
        End If
        ' Runs even when DataList is Nothing and copies the profile code of MyCard, the instance
        ' made in the constructor, to the parent.
        padre.ActiveProfileCode = MyCard.CodiceProfilo
    End Sub
    Private Sub CaricaLista()
        ' ListView.Clear removes both items and columns, so each call starts from an empty grid.
        lv.Clear()
        lv.View = View.Details
        lv.GridLines = False
        lv.FullRowSelect = True
        lv.Columns.Clear()
        lv.Columns.Add("Id", "#", 30)
        lv.Columns.Add("Codice", cult.GetString("Codice"), 90)
        lv.Columns.Add("Importo", cult.GetString("Importo"), 120)
        lv.Columns.Add("Credito", cult.GetString("Credito"), 120)
        lv.Columns.Add("ErogazioniReset", cult.GetString("ErogazioniReset"), 160)
        lv.Columns.Add("ErogazioniStoriche", cult.GetString("ErogazioniStoriche"), 120)
        lv.Columns.Add("RicaricheReset", cult.GetString("RicaricheReset"), 160)
        lv.Columns.Add("RicaricheStoriche", cult.GetString("RicaricheStoriche"), 120)

        ' colonne aggiunte per la visualizzazione dettagli 
        lv.Columns.Add("AbilitaDeconto", cult.GetString("Deconto"), 0)
        lv.Columns.Add("UsaValori", cult.GetString("UsaValori"), 0)
        lv.Columns.Add("PompaAttivaSeCreditoPositivo", cult.GetString("lblPompa"), 0)
        lv.Columns.Add("SottoscortaEnabled", cult.GetString("Sottoscorta"), 0)
        lv.Columns.Add("SegnalePompaNormalmenteAlto", cult.GetString("lblSegnalePompa"), 0)
        lv.Columns.Add("AbilitaConteggioCredito", cult.GetString("lblConteggio"), 0)
        lv.Columns.Add("TastoNormalmenteChiuso", cult.GetString("lblTasto"), 0)
    End Sub

    Private Sub PopolaLista(ByVal DataList As ArrayList)
        ' Sorts the caller's list in place. Every element must be a Reader, or the cast fails.
        DataList.Sort(New AuditComparer)
        Dim l As ListViewItem
        For i = 0 To DataList.Count - 1
            l = New ListViewItem(DirectCast(DataList.Item(i), Reader).IdLettura)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).CodiceMacchina)
            ' With UsaValori, amounts are stored in hundredths, so a ValoreBattuta of 250 becomes
            ' 2.5 before the "Standard" named format. The credit is shown only when ValoreBattuta
            ' is not zero; otherwise the cell is "0".
            If DirectCast(DataList.Item(i), Reader).UsaValori Then
                l.SubItems.Add(Format(((DirectCast(DataList.Item(i), Reader).ValoreBattuta / 100).ToString), "Standard"))
                If DirectCast(DataList.Item(i), Reader).ValoreBattuta <> 0 Then
                    l.SubItems.Add(Format((DirectCast(DataList.Item(i), Reader).CreditoInMacchina / 100).ToString(), "Standard"))
                Else
                    l.SubItems.Add("0")
                End If

            Else

                ' Without UsaValori, both values are shown unscaled.
                l.SubItems.Add(DirectCast(DataList.Item(i), Reader).ValoreBattuta)
                l.SubItems.Add(DirectCast(DataList.Item(i), Reader).CreditoInMacchina)

            End If
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).ErogazionidaReset)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).ErogazioniStoriche)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).RicarichedaReset)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).RicaricheStoriche)

            ' colonne aggiunte per la visualizzazione dettagli 
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).AbilitaDeconto)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).UsaValori)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).PompaAttivaSeCreditoPositivo)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).SottoscortaEnabled)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).SegnalePompaNormalmenteAlto)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).AbilitaConteggioCredito)
            l.SubItems.Add(DirectCast(DataList.Item(i), Reader).TastoNormalmenteChiuso)

            ' scrive nella riga i valori della carta
            lv.Items.Add(l)

        Next
    End Sub
    Private Sub ScriviCard()
    End Sub
    Public Sub SetMyCard(ByVal DataList As ArrayList)

        ' Suspends layout while the columns and rows are rebuilt, and resumes it once all rows are
        ' added.
        lv.SuspendLayout()
        VisualizzaCard(DataList)
        lv.ResumeLayout()

    End Sub
    Public Function GetMyCard() As Reader
        Return MyCard
    End Function
    ''' <summary>
    ''' Questo gestisce quello che si vede nelle info della carta 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lv_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lv.SelectedIndexChanged
        ' With no selection, the labels keep their previous values.
        If lv.SelectedItems.Count > 0 Then
            'stato deconto 
            lblValueStatoDeconto.Text = IIf(lv.SelectedItems(0).SubItems(8).Text, cult.GetString("Abilitato"), cult.GetString("Non_Abilitato"))

            ' tipo erogazione 
            If lv.SelectedItems(0).SubItems(9).Text Then
                lblValueTipoErogazioni.Text = cult.GetString("rdoPrepagataValore")
            Else
                lblValueTipoErogazioni.Text = cult.GetString("rdoPrepagataConsumazioni")
            End If
            'pompa 
            lblPompa.Visible = lv.SelectedItems(0).SubItems(10).Text
            'sottoscorta 
            lblValueSottoscorta.Text = IIf(lv.SelectedItems(0).SubItems(11).Text, cult.GetString("Abilitato"), cult.GetString("Non_Abilitato"))
            ' segnale pompa 
            lblValueSegnalePompa.Text = IIf(lv.SelectedItems(0).SubItems(12).Text, cult.GetString("Norm_alto"), cult.GetString("Norm_basso"))

            ' conteggio 
            lblConteggio.Visible = lv.SelectedItems(0).SubItems(13).Text

            ' stato tasto 
            lblValueStatoTastoClone.Text = IIf(lv.SelectedItems(0).SubItems(14).Text, cult.GetString("Norm_chiuso"), cult.GetString("Norm_aperto"))

        End If
    End Sub

    Public Class AuditComparer
        Implements System.Collections.IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' Orders ascending by IdLettura's own CompareTo; both arguments must be Reader.
            Return DirectCast(x, Reader).IdLettura.CompareTo(DirectCast(y, Reader).IdLettura)
        End Function
    End Class
End Class
