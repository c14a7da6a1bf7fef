''' <summary>
''' The start: the code check of Avvio (My.Forms.Avvio, shown as the program shows it) and the Main
''' window it opens, with its tree.
''' </summary>
<Collection("UI")>
Public Class AvvioTests

    ''' <summary>
    ''' Types the code and clicks confirm; the result is whatever Messaggio collects during the
    ''' click, which these tests read as Nothing when no message box appeared.
    ''' </summary>
    Private Shared Function Conferma(avvio As DorveNia.Avvio, codice As String) As String
        C(Of TextBox)(avvio, "txtGestore").Text = codice
        Return Messaggio(Sub() C(Of Button)(avvio, "cmdConferma").PerformClick())
    End Function

    Private Shared Function MainVisibile() As Main
        ' Hidden Main forms are skipped; SingleOrDefault throws if two are visible, so a caller
        ' also proves that only one Main shows.
        Return Application.OpenForms.OfType(Of Main)().SingleOrDefault(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub CodiceOltreIlMassimoIntegerApreMainConIlSuoAlbero()
        Esegui(
            Sub()
                Dim avvio = MostraAvvio()
                ' 3000000000 is above Integer.MaxValue (2147483647), so the later Equal on Gestore
                ' proves the code reached Main as a Long without being cut.
                Assert.Null(Conferma(avvio, "3000000000"))
                Dim mn = MainVisibile()
                Assert.NotNull(mn)
                Assert.False(avvio.Visible)
                Assert.Equal(3000000000L, mn.Gestore)
                ' The table is chosen from Main's own culture, so the expected title comes from
                ' the language Main loaded.
                Dim testi As New ResourceManager("DorveNia." & mn.culture, GetType(Main).Assembly) With {.IgnoreCase = True}
                Assert.Equal(testi.GetString("Main_title"), mn.Text)

                Dim radice = C(Of TreeView)(mn, "trv").Nodes.Cast(Of TreeNode)().Single()
                Assert.Equal(testi.GetString("Soluzioni"), radice.Text)
                ' Assert.Equal compares sequences in order, so the nodes must also keep this
                ' order.
                Assert.Equal({"Cydetro", "Bi", "Js"}, radice.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Name))
                Dim carte = radice.Nodes("Bi").Nodes.Cast(Of TreeNode)()
                Assert.Equal({"bi_setup", "bi_operatore", "bi_prepagata", "bi_postpagata", "bi_reader", "bi_clone", "bi_monouso"}, carte.Select(Function(n) n.Name))
                Assert.Equal(testi.GetString("Setup_card_bi"), carte.First().Text)

                ' Closing Main hides it and brings Avvio back.
                mn.Close()
                ' Lets the close and the handlers it triggers run before visibility is read.
                Application.DoEvents()
                Assert.False(mn.Visible)
                Assert.True(avvio.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub CodiceOltre4MiliardiMostraIlMessaggioDiAvvio()
        Esegui(
            Sub()
                Dim avvio = MostraAvvio()
                ' 4000000001 is one above the 4,000,000,000 limit; the message shows that limit
                ' with dots as group separators, and the text box is then emptied.
                Assert.Contains("4.000.000.000", Conferma(avvio, "4000000001"))
                Assert.Null(MainVisibile())
                Assert.True(avvio.Visible)
                Assert.Equal("", C(Of TextBox)(avvio, "txtGestore").Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub CodiceNonNumericoMostraIlMessaggioDiAvvio()
        Esegui(
            Sub()
                Dim avvio = MostraAvvio()
                Dim messaggio = Conferma(avvio, "abc")
                ' The expected text comes from the language selected in cmbLingua, so the test
                ' holds whichever language starts selected.
                Dim testi As New ResourceManager("DorveNia." & C(Of ComboBox)(avvio, "cmbLingua").SelectedItem.value, GetType(Main).Assembly) With {.IgnoreCase = True}
                Assert.Equal(testi.GetString("solo_numeri"), messaggio)
                Assert.Null(MainVisibile())
                Assert.True(avvio.Visible)
            End Sub)
    End Sub

End Class
