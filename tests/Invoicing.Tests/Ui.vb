' What the tests do on the program's windows: click a button of the main form (its private handler), and run a
' handler while its modal boxes and dialogs are answered as a user answers them.
Imports System.Windows.Forms

Friend Module Ui

    ' A panel as the user sees it (the code asks whether its controls are visible, which rows are current): in a shown window, then back.
    Public Sub OnScreen(panel As Control, job As Action)
        Dim parent = panel.Parent
        Using host As New Form With {.ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual, .Location = New System.Drawing.Point(-3000, -3000)}
            host.Controls.Add(panel)
            panel.Visible = True
            host.Show()
            Application.DoEvents()
            Try
                job()
            Finally
                host.Controls.Remove(panel)
                If parent IsNot Nothing Then parent.Controls.Add(panel)
            End Try
        End Using
    End Sub

    ' A click on a button of the main form: its private handler.
    Public Sub Click(handler As String, Optional e As EventArgs = Nothing)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        GetType(ContractForm).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, If(e, EventArgs.Empty)})
    End Sub

    ' Runs a handler whose modal boxes are answered with Yes (or Save, or OK where that is the only answer: message
    ' boxes, the print dialog); a save dialog saves as saveAs, an open dialog opens saveAs.
    Public Sub AnsweringYes(run As Action, Optional saveAs As String = Nothing)
        ' Mono's file dialogs open in the user's Desktop folder and stop on a box of their own where a new machine has none.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal Then
                                       Dim all = AllControls(f)
                                       Dim name = all.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                                       If name IsNot Nothing AndAlso saveAs IsNot Nothing Then name.Text = saveAs
                                       Dim answers = {"Yes", "Ja", "Save", "&Save", "Open", "OK"}
                                       Dim b = all.OfType(Of Button).Where(Function(x) answers.Contains(x.Text)).OrderBy(Function(x) Array.IndexOf(answers, x.Text)).FirstOrDefault()
                                       If b IsNot Nothing Then b.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            run()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

    ' An article of the group "Abos" running "Jahr" (12 months), made in the article panel as a user makes it (R2);
    ' the group (R6) and the run-time group (R8) are made there first where the database has none.
    Public Sub NewContractArticle(number As String, name As String, price As String, Optional vat As String = Nothing)
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        FormDataLoader.LoadArticleLists()
        If Not main.artikelneuartikelgruppecb.Items.Contains("Abos") Then
            main.artikelaltartikelgruppengrid.Rows(0).Selected = True
            Click("StartNewArticleGroup")
            main.artikelaltartikelgruppennametb.Text = "Abos"
            Click("HandleArticleGroupSaveClick")
            main.artikelaltlaufzeitgrid.Rows(0).Selected = True
            Click("PrepareNewRuntime")
            main.artikelaltlaufzeitnametb.Text = "Jahr"
            main.artikelaltlaufzeitdauerbox.SelectedIndex = 11
            Click("SaveRuntime")
        End If
        Click("SaveArticle2")
        main.artikelneuartikelnummertb.Text = number
        main.artikelneunametb.Text = name
        main.artikelneubeschreibungtb.Text = name
        main.artikelneupreistb.Text = price
        main.artikelneuartikelgruppecb.SelectedItem = "Abos"
        main.artikelneulaufzeitgruppecb.SelectedItem = "Jahr"
        main.artikelneuversandgruppecb.SelectedIndex = 0
        If vat IsNot Nothing Then main.NewArticleVatGroupComboBox.SelectedItem = vat
        Click("SaveArticle2")
    End Sub

    ' A contract of the current customer as the contract page makes it (K14): "Neu", the group, the article, the
    ' quantity and remark, "Speichern" (its box answered); it starts this month, runs the article's "Jahr" and is invoiced monthly.
    Public Sub NewContract(number As String, quantity As String, Optional remark As String = "")
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Click("SaveContract")
        main.vertragartikelgruppecombo.SelectedItem = "Abos"
        main.vertragartikelcombo.SelectedItem = number
        main.vertragartikelanzahlbox.Text = quantity
        main.vertragbemerkungsbox.Text = remark
        AnsweringYes(Sub() Click("SaveContract"))
    End Sub

    ' Types into a search window's box and waits (its timer runs the search) until its grid lists rows, 5 s at most.
    Public Sub Search(box As Control, grid As DataGridView, text As String)
        box.Text = text
        Dim t = Now.AddSeconds(5)
        Do While grid.RowCount = 0 AndAlso Now < t
            Application.DoEvents()
        Loop
    End Sub

    Private Function AllControls(c As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each child As Control In c.Controls
            all.Add(child)
            all.AddRange(AllControls(child))
        Next
        Return all
    End Function
End Module
