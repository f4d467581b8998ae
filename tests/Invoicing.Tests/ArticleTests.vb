' Article jobs through the program's own code against the SQL Server stand-in: the article panel on a
' new database, creating an article (R2), the list with its filters and the picture gallery (R1),
' editing an article with its picture (R3), shipping groups (R5), article groups (R6), VAT rates (R7), and the company (S1) and
' dunning data (S2) of the master-data panel.
Imports Xunit

''' <summary>
''' Test classes in the "SqlServer" xUnit collection share one SqlServerFixture and do not run in
''' parallel with each other, so the program's single ContractForm is never driven by two tests at
''' once.
''' </summary>
<Collection("SqlServer")>
Public Class ArticleTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        ' The Boolean result, which the other classes use to decide whether to seed rows, is
        ' ignored here: this class seeds nothing and each test creates the articles it needs.
        db.UseProgramDatabase("artikel")
    End Sub

    ''' <summary>
    ''' Runs one statement against the "artikel" database and hands back its single value as Object;
    ''' callers convert it with CInt, CStr, CDec or CType, and inserts (as in the R4 test) use it
    ''' too.
    ''' </summary>
    Private Function Artikel(sql As String) As Object
        Return db.Query("artikel", sql)
    End Function

    ' Ribbon "Artikel" (lists of the panel), "Neu" (empty form), the fields, then "Speichern".
    Private Shared Sub NewArticle(number As String, name As String, price As String, active As Boolean)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadArticleLists()
        ' The same handler is clicked twice: before the fields are filled it opens the empty form,
        ' after they are filled it saves, so the two clicks must stay around the field
        ' assignments.
        Click("SaveArticle2")
        main.artikelneuartikelnummertb.Text = number
        main.artikelneunametb.Text = name
        ' The description is derived from the name, e.g. "Gartenheft" gives "Gartenheft im Abo".
        main.artikelneubeschreibungtb.Text = name & " im Abo"
        main.artikelneupreistb.Text = price
        ' The active flag is what the list filter in the filter test separates on.
        main.artikelneuaktivcb.Checked = active
        Click("SaveArticle2")
    End Sub

    Private Function Id(number As String) As Long
        ' The article number is pasted into the SQL between quotes; the gallery test uses the
        ' returned ID to find the picture whose Ticks matches it.
        Return CLng(Artikel("SELECT ID FROM artikel WHERE artikelnummer = '" & number & "'"))
    End Function

    ' R4: an article used in a position is refused; an unused one is deleted after "Yes".
    <Fact>
    Public Sub An_unused_article_is_deleted_and_a_used_one_kept()
        NewArticle("DEL01", "Wandkalender", "9.90", True)
        NewArticle("DEL02", "Taschenkalender", "4.90", True)
        ' A position referencing DEL02 in its Artikel column makes that article "used", so its
        ' delete is refused while DEL01's goes through.
        Artikel("INSERT INTO Positionen (Gruppe, PosNr, Artikel, Kunde, Preis, MwSt, name, menge) VALUES ('', 1, 'DEL02', 1, 4.9, 19, 'Taschenkalender', 1)")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        For Each number In {"DEL01", "DEL02"}
            For Each r As System.Windows.Forms.DataGridViewRow In main.artikelneugrid.Rows
                ' Column 1 of the article grid holds the article number; exactly one row is
                ' selected before each delete.
                r.Selected = CStr(r.Cells(1).Value) = number
            Next
            AnsweringYes(Sub() Click("DeleteArticle"))
        Next
        Assert.Equal(0, CInt(Artikel("SELECT COUNT(*) FROM artikel WHERE artikelnummer = 'DEL01'")))
        Assert.Equal(1, CInt(Artikel("SELECT COUNT(*) FROM artikel WHERE artikelnummer = 'DEL02'")))
    End Sub

    <Fact>
    Public Sub A_new_article_is_saved_with_its_groups_and_shown_in_the_list()
        NewArticle("NEU01", "Gartenheft", "12.50", True)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Assert.Equal("Gartenheft", CStr(Artikel("SELECT name FROM artikel WHERE artikelnummer = 'NEU01'")))
        Assert.Equal(12.5D, CDec(Artikel("SELECT einzelpreis FROM artikel WHERE artikelnummer = 'NEU01'")))
        ' No VAT rate or shipping group was chosen in NewArticle, so these joins check the
        ' defaults the save fills in: "0 %" VAT and the "Standard" shipping group, with a
        ' laufzeit_id that must match a row in altlaufzeitartikel.
        Assert.Equal("0 %", CStr(Artikel("SELECT m.name FROM artikel a JOIN mwst m ON m.id = a.mwst_id WHERE a.artikelnummer = 'NEU01'")))
        Assert.Equal("Standard", CStr(Artikel("SELECT v.name FROM artikel a JOIN versandgruppe v ON v.id = a.versandgruppe_id JOIN altlaufzeitartikel l ON l.ID = a.laufzeit_id WHERE a.artikelnummer = 'NEU01'")))
        Assert.Contains(main.artikelneugrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)(), Function(r) CStr(r.Cells(1).Value) = "NEU01")
        ' After saving, the form stays on the saved article rather than clearing.
        Assert.Equal("Gartenheft", main.artikelneunametb.Text)
    End Sub

    <Fact>
    Public Sub The_list_filters_active_articles_and_a_gallery_picture_opens_its_article()
        NewArticle("AKT01", "Aktivheft", "3.00", True)
        NewArticle("ALT01", "Altheft", "4.00", False)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' A lambda rather than a list, so each call re-reads the grid after the latest
        ' LoadArticleGrid.
        Dim numbers = Function() main.artikelneugrid.Rows.Cast(Of System.Windows.Forms.DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToList()
        ' Checked lists only active articles; Unchecked, set below, lists both AKT01 and ALT01.
        main.artikelneulisteaktivcb.CheckState = System.Windows.Forms.CheckState.Checked
        FormDataLoader.LoadArticleGrid()
        Assert.Contains("AKT01", numbers())
        Assert.DoesNotContain("ALT01", numbers())
        main.artikelneulisteaktivcb.CheckState = System.Windows.Forms.CheckState.Unchecked
        FormDataLoader.LoadArticleGrid()
        Assert.Contains("ALT01", numbers())
        Assert.Contains("AKT01", numbers())

        ' With the gallery filter Indeterminate and the first group selected, the inactive ALT01
        ' must still get a picture, or Single below throws.
        main.artikelneugalerieaktivcb.CheckState = System.Windows.Forms.CheckState.Indeterminate
        main.artikelneugaleriegruppecb.SelectedIndex = 0
        FormDataLoader.RefreshArticleGallery()
        Dim pictures = main.artikelneugaleriepanel.Controls.OfType(Of ChainedPictureBox)().ToList()
        ' Ticks carries the article ID; Single requires exactly one picture for ALT01.
        Dim alt = pictures.Single(Function(p) p.Ticks = Id("ALT01"))
        ' Checks that the picture chain links back to itself through its neighbour.
        Assert.Same(alt, alt.Previous.Next)
        ' The handler is called directly with the picture as sender, as a click on it would, and
        ' loads that article into the form.
        main.LoadArticleSelection(alt, EventArgs.Empty)
        Assert.Equal("ALT01", main.artikelneuartikelnummertb.Text)
        Assert.Equal("Altheft", main.artikelneunametb.Text)
    End Sub

    <Fact>
    Public Sub An_edited_article_is_saved_with_its_picture()
        NewArticle("EDI01", "Vorher", "5.00", True)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        For Each row As System.Windows.Forms.DataGridViewRow In main.artikelneugrid.Rows
            row.Selected = CStr(row.Cells(1).Value) = "EDI01"
        Next
        ' A 20×20 PNG under a unique temp name; its bytes are compared with the bild column, so
        ' the picture must be stored byte for byte.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "artikelbild-" & Guid.NewGuid().ToString("N") & ".png")
        Using bmp As New Drawing.Bitmap(20, 20)
            bmp.Save(file, Drawing.Imaging.ImageFormat.Png)
        End Using
        main.artikelneunametb.Text = "Nachher"
        main.artikelneupreistb.Text = "6.50"
        ' The save takes the picture's file path from the picture box's AccessibleDescription.
        main.artikelneubildpb.AccessibleDescription = file
        Click("SaveArticle")
        Assert.Equal("Nachher", CStr(Artikel("SELECT name FROM artikel WHERE artikelnummer = 'EDI01'")))
        Assert.Equal(6.5D, CDec(Artikel("SELECT einzelpreis FROM artikel WHERE artikelnummer = 'EDI01'")))
        Assert.Equal(IO.File.ReadAllBytes(file), CType(Artikel("SELECT bild FROM artikel WHERE artikelnummer = 'EDI01'"), Byte()))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub An_article_group_is_created_and_renamed()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadArticleLists()
        main.artikelaltartikelgruppengrid.Rows(0).Selected = True ' as on the screen, where the first row is selected
        ' A new group is only started while a row is selected, so the first row is selected above.
        Click("StartNewArticleGroup")
        main.artikelaltartikelgruppennametb.Text = "Kalender"
        main.artikelaltartikelgruppenmrabattcb.Checked = True
        Click("HandleArticleGroupSaveClick")
        Assert.True(CBool(Artikel("SELECT mengenrabatt FROM artikelgruppe WHERE name = 'Kalender'")))
        ' The article form's group combo is refreshed by the save, not just the database.
        Assert.Contains("Kalender", main.artikelneuartikelgruppecb.Items.Cast(Of Object)().Select(Function(i) i.ToString()))

        For Each row As System.Windows.Forms.DataGridViewRow In main.artikelaltartikelgruppengrid.Rows
            row.Selected = CStr(row.Cells(0).Value) = "Kalender"
        Next
        ' Loading the selected group's details makes the next save update it; the counts below
        ' show a rename, not a second row.
        main.LoadArticleGroupDetails()
        main.artikelaltartikelgruppennametb.Text = "Wandkalender"
        Click("HandleArticleGroupSaveClick")
        Assert.Equal(0, CInt(Artikel("SELECT COUNT(*) FROM artikelgruppe WHERE name = 'Kalender'")))
        Assert.Equal(1, CInt(Artikel("SELECT COUNT(*) FROM artikelgruppe WHERE name = 'Wandkalender'")))
    End Sub

    <Fact>
    Public Sub A_new_vat_rate_is_saved_and_offered_to_articles()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadArticleLists()
        main.ArticleTaxGrid.Rows(0).Selected = True ' as on the screen, where the first row is selected
        Click("StartNewVatEntry")
        main.ArticleTaxNameTextBox.Text = "Sondersatz"
        ' The rate is typed with a comma as on a German screen; the assertion shows it is stored
        ' as 5.5.
        main.ArticleTaxRateTextBox.Text = "5,5"
        Click("HandleVatSaveClick")
        Assert.Equal(5.5D, CDec(Artikel("SELECT mwst FROM mwst WHERE name = 'Sondersatz'")))
        Assert.Contains("Sondersatz", main.NewArticleVatGroupComboBox.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
    End Sub

    <Fact>
    Public Sub The_company_data_are_saved_and_read_back()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadInvoiceForm()
        main.KryptonTextBox2.Text = "Gartenverlag GmbH"
        main.KryptonTextBox6.Text = "Bonn"
        main.KryptonTextBox57.Text = "19,00"
        Click("SaveCompanyData")
        Assert.Equal("Gartenverlag GmbH", CStr(Artikel("SELECT firma FROM firma")))
        ' Clearing the field and reloading proves "Bonn" comes back from the database, not from
        ' the text box.
        main.KryptonTextBox6.Text = ""
        FormDataLoader.LoadInvoiceForm()
        Assert.Equal("Bonn", main.KryptonTextBox6.Text)
    End Sub

    <Fact>
    Public Sub The_dunning_data_are_saved()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadInvoiceForm()
        main.mahntextbox1.Text = "Bitte zahlen Sie binnen 7 Tagen."
        main.mahntextbox2.Text = "Geht's nicht? Rufen Sie uns an." ' the dunning texts are not cleaned of quotes on leaving
        main.KryptonTextBox27.Text = "3,50"
        main.stammdatenruecklasttb.Text = "5"
        Click("SaveDunningData")
        Assert.Equal("Bitte zahlen Sie binnen 7 Tagen.", CStr(Artikel("SELECT mahn1 FROM firma")))
        Assert.Equal("Geht's nicht? Rufen Sie uns an.", CStr(Artikel("SELECT mahn2 FROM firma")))
        ' Parsed with the invariant culture, so this holds only if the column stores a
        ' dot-separated value for the "3,50" typed above.
        Assert.Equal(3.5D, Decimal.Parse(CStr(Artikel("SELECT volksbank FROM firma")), Globalization.CultureInfo.InvariantCulture))
        Assert.Equal(5, CInt(Artikel("SELECT lzz FROM firma")))
    End Sub

    <Fact>
    Public Sub Shipping_groups_are_created_with_their_months_and_changed()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        ' Each group is created from a freshly loaded list with its first row selected; only month
        ' 07 is unchecked.
        For Each name In {"Paket", "Kurier", "Sperrgut"}
            FormDataLoader.LoadArticleLists()
            main.artikelaltversandgruppengrid.Rows(0).Selected = True ' as on the screen, where the first row is selected
            Click("OnNewClick")
            main.artikelaltversandnametb.Text = name
            main.artikelaltversandbeschreibungtb.Text = name & "versand"
            main.artikelaltversand07cb.Checked = False
            Click("OnSaveClicked")
        Next
        Assert.False(CBool(Artikel("SELECT m07 FROM versandgruppe WHERE name = 'Sperrgut'")))
        ' Months left untouched on a new group are saved as set, as m08 shows.
        Assert.True(CBool(Artikel("SELECT m08 FROM versandgruppe WHERE name = 'Sperrgut'")))

        For Each row As System.Windows.Forms.DataGridViewRow In main.artikelaltversandgruppengrid.Rows
            row.Selected = CStr(row.Cells(0).Value) = "Sperrgut"
        Next
        ' Loads the selected Sperrgut row into the fields so the save below changes that group;
        ' m11 staying set shows that only the unchecked month 12 changed.
        main.LoadArticleShipping()
        main.artikelaltversandbeschreibungtb.Text = "Sperrgut schwer"
        main.artikelaltversand12cb.Checked = False
        Click("OnSaveClicked")
        Assert.Equal("Sperrgut schwer", CStr(Artikel("SELECT beschreibung FROM versandgruppe WHERE name = 'Sperrgut'")))
        Assert.False(CBool(Artikel("SELECT m12 FROM versandgruppe WHERE name = 'Sperrgut'")))
        Assert.True(CBool(Artikel("SELECT m11 FROM versandgruppe WHERE name = 'Sperrgut'")))
    End Sub
End Class
