''' <summary>
''' A Windows Forms dialog that lets the user build a filter of one to five rows, each made of
''' Krypton controls for relation, field, operator and value, laid out 30 pixels apart. On load it
''' creates all five rows hidden, fills the value lists from the database, restores the rows saved
''' in the table named by ContractForm.filtertabelle, and composes the query text. Changes to a
''' row's controls run sql_erstellen, which rebuilds the shared sqltext array and the anzobjekte
''' string through BuildFilterText and runs a count against vertradaten to show the number of hits.
''' KryptonButton9 writes the active rows back to the filter tables and closes the form. The fields
''' anzahl (number of active rows) and anzereihe (row to reconfigure, 0 for all rows) are shared by
''' the layout methods and the add and delete handlers.
''' </summary>
Public Class FilterEditorForm

    ''' <summary>
    ''' Each control array has upper bound 5 and is used with indexes 1 to 5 only; element 0 stays
    ''' Nothing.
    ''' </summary>
    Dim headercombo(5) As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Dim objektcombo(5) As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Dim opcombo(5) As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Dim valcombo(5) As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Dim kritcombo(5) As ComponentFactory.Krypton.Toolkit.KryptonComboBox
    Dim hilfscombo As ComponentFactory.Krypton.Toolkit.KryptonComboBox

    Dim valbox(5) As ComponentFactory.Krypton.Toolkit.KryptonTextBox
    Dim valdate(5) As ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker

    ''' <summary>
    ''' anzahl stays between 1 and 5 through addbut and delbut, but LoadFilter sets it from a row
    ''' count. anzereihe tells ArrangeButtons which single row to reconfigure; 0 means lay out all
    ''' rows and move the buttons.
    ''' </summary>
    Dim anzahl As Long = 1, anzereihe As Long = 0
    ''' <summary>
    ''' Indexed as (row 1..5, part 1..4): part 1 is the SELECT or AND prefix, part 2 the FROM/WHERE
    ''' column clause, part 3 the operator-dependent column text, part 4 the quoted value; row 0 and
    ''' column 0 are never used.
    ''' </summary>
    Dim sqltext(5, 4) As String

    ''' <summary>
    ''' Concatenation of every sqltext cell in row-then-part order; shown in KryptonWrapLabel1 and
    ''' reused by the count query.
    ''' </summary>
    Dim anzobjekte As String

    Dim kriterien(100) As String
    ''' <summary>
    ''' Guard read by OnRowCountChanged: while False, field selections made by code during load do
    ''' not reconfigure rows; Load sets it to True as its last step.
    ''' </summary>
    Dim ladvorg As Boolean = False

    ''' <summary>
    ''' Closes without writing anything; the FormClosing handler still runs.
    ''' </summary>
    Private Sub ButtonSpecHeaderGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSpecHeaderGroup1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close path, including the apply button. AutoRefresh is turned off while the
    ''' panel is shown and turned back on afterwards, so it ends True even if it was False before.
    ''' </summary>
    Private Sub advSQLsearch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ContractForm.AutoRefresh = False
        ContractForm.kundenpanel.Visible = True
        ContractForm.AutoRefresh = True


    End Sub
    ''' <summary>
    ''' The order is required: BuildRows must create the controls before LoadValueLists fills
    ''' valcombo and LoadFilter sets selections, and anzereihe is reset to 0 so that the
    ''' ArrangeButtons call inside LoadFilter lays out all restored rows.
    ''' </summary>
    Private Sub advSQLsearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Keeps OnRowCountChanged inactive while the following calls raise SelectedIndexChanged
        ' and TextChanged events. Those events still reach sql_erstellen, which has no guard.
        ladvorg = False

        BuildRows()
        anzereihe = 0
        LoadValueLists()

        LoadFilter()

        ' Runs once more after the restore so the label and hit count match the final state of all
        ' rows.
        sql_erstellen()

        ' Row 1 always exists here, because BuildRows creates rows 1 to 5 even when its database
        ' query fails.
        valbox(1).Select()

        ladvorg = True

    End Sub

    ''' <summary>
    ''' Creates the five rows of hidden controls at y = 10 + row * 30 (row 1 at 40, row 5 at 160)
    ''' and adds them to KryptonHeaderGroup1.Panel. Each control's event handler is attached only
    ''' after its initial selection is set, so building the rows does not trigger sql_erstellen.
    ''' </summary>
    Sub BuildRows()
        Dim kritschrift As New Font("", CSng(8.0), FontStyle.Regular)
        ' Default suffix for the last field item. It is kept when the query below fails, because
        ' the exception is only reported and building continues.
        Dim kunde As String = "Kunden"
        Try
            Dim param As New SqlClient.SqlConnection
            Dim cb As New SqlClient.SqlConnectionStringBuilder
            cb.DataSource = ContractForm.ServerName
            cb.InitialCatalog = ContractForm.DatabaseName
            cb.IntegratedSecurity = False
            cb.UserID = ContractForm.UserName
            cb.Password = ContractForm.Password
            param.ConnectionString = cb.ConnectionString
            param.Open()

            Dim s As New SqlClient.SqlCommand("SELECT Kunde FROM preisverpacot", param)
            ' ExecuteScalar returns Nothing when preisverpacot has no rows, so ToString throws and
            ' control jumps to the Catch with kunde still at its default; param.Close is skipped
            ' on that path.
            kunde = s.ExecuteScalar.ToString.ToUpper
            param.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try


        ' This loop variable is a local Integer that shadows the field anzahl, so the active row
        ' count stays at its initial 1.
        For anzahl As Integer = 1 To 5
            headercombo(anzahl) = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
            headercombo(anzahl).Items.Clear()
            headercombo(anzahl).Items.Add("Vertrag")
            headercombo(anzahl).Items.Add("Kalkulation")
            headercombo(anzahl).SelectedIndex = 0
            headercombo(anzahl).Width = 50
            headercombo(anzahl).DropButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.LowProfile
            headercombo(anzahl).DropDownStyle = ComboBoxStyle.DropDownList
            headercombo(anzahl).InputControlStyle = ComponentFactory.Krypton.Toolkit.InputControlStyle.Ribbon
            headercombo(anzahl).PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2007Black
            headercombo(anzahl).StateActive.ComboBox.Back.Color1 = System.Drawing.Color.Lime
            headercombo(anzahl).StateActive.ComboBox.Content.Color1 = System.Drawing.Color.Black

            headercombo(anzahl).StateCommon.DropBack.Color1 = System.Drawing.Color.Lime

            headercombo(anzahl).StateCommon.ComboBox.Content.Color1 = System.Drawing.Color.Black

            headercombo(anzahl).Location = New System.Drawing.Point(70, 10 + anzahl * 30)
            ' Hidden until shown by code. ConfigureRow shows the header combo only for rows above
            ' 1, and addbut_Click shows it for the row it adds, so the first row never offers a
            ' relation choice.
            headercombo(anzahl).Visible = False
            headercombo(anzahl).StateNormal.Item.Content.ShortText.Font = kritschrift
            ' sql_erstellen takes no parameters; VB's relaxed delegate conversion lets it handle
            ' the event anyway.
            AddHandler headercombo(anzahl).SelectedIndexChanged, AddressOf sql_erstellen
            KryptonHeaderGroup1.Panel.Controls.Add(headercombo(anzahl))

            objektcombo(anzahl) = New ComponentFactory.Krypton.Toolkit.KryptonComboBox

            objektcombo(anzahl).Items.Clear()
            ' Item order defines the SelectedIndex values that ConfigureRow, BuildFilterText and
            ' LoadFilter switch on. There are 17 items (indexes 0 to 16), so inserting or
            ' reordering one shifts every one of those Case lists.
            objektcombo(anzahl).Items.Add("Vorgangsnummer")
            objektcombo(anzahl).Items.Add("Vertragstitel")
            objektcombo(anzahl).Items.Add("Personalausweis")
            objektcombo(anzahl).Items.Add("Vertragsbeginn")
            objektcombo(anzahl).Items.Add("Vertragsablauf")
            objektcombo(anzahl).Items.Add("Ausstellungsdatum")
            objektcombo(anzahl).Items.Add("Vermittler")
            objektcombo(anzahl).Items.Add("Arbeitsbeginn")
            objektcombo(anzahl).Items.Add("Arbeitsuebernahme")

            objektcombo(anzahl).Items.Add("Kilometerzahl")


            objektcombo(anzahl).Items.Add("Grundstueckflaeche")
            objektcombo(anzahl).Items.Add("Hausflaeche")
            objektcombo(anzahl).Items.Add("Hausflaeche im EG")
            objektcombo(anzahl).Items.Add("Wohnflaeche")
            objektcombo(anzahl).Items.Add("Wohnzimmer")
            objektcombo(anzahl).Items.Add("Personenanzahl gesamt")
            ' Only item whose text depends on data, built from the kunde value read above.
            objektcombo(anzahl).Items.Add("In der Firma " & kunde)
            objektcombo(anzahl).SelectedIndex = 0
            objektcombo(anzahl).Width = 135
            objektcombo(anzahl).StateNormal.Item.Content.ShortText.Font = kritschrift
            objektcombo(anzahl).DropButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.LowProfile
            objektcombo(anzahl).DropDownStyle = ComboBoxStyle.DropDownList

            objektcombo(anzahl).StateCommon.ComboBox.Content.Color1 = System.Drawing.Color.Black
            objektcombo(anzahl).StateCommon.Item.Content.ShortText.Color1 = System.Drawing.Color.Black
            objektcombo(anzahl).StateActive.ComboBox.Content.Color1 = System.Drawing.Color.Black
            objektcombo(anzahl).StateActive.ComboBox.Back.Color1 = System.Drawing.Color.Lime

            objektcombo(anzahl).StateCommon.DropBack.Color1 = System.Drawing.Color.Lime
            objektcombo(anzahl).StateCommon.Item.Content.ShortText.Color1 = System.Drawing.Color.Black
            objektcombo(anzahl).StateNormal.Item.Content.ShortText.Color1 = System.Drawing.Color.Black

            objektcombo(anzahl).StateCommon.ComboBox.Content.Color1 = System.Drawing.Color.Black

            objektcombo(anzahl).Location = New System.Drawing.Point(140, 10 + anzahl * 30)
            objektcombo(anzahl).Visible = False
            ' Encodes the row number in the drop-down height, 200 + row (row 3 gets 203).
            ' OnRowCountChanged subtracts 200 to find which row's field combo raised the event.
            objektcombo(anzahl).DropDownHeight = 200 + anzahl
            ' A field change goes through OnRowCountChanged, which reconfigures that row before
            ' recomputing, rather than straight to sql_erstellen.
            AddHandler objektcombo(anzahl).SelectedIndexChanged, AddressOf OnRowCountChanged


            KryptonHeaderGroup1.Panel.Controls.Add(objektcombo(anzahl))

            opcombo(anzahl) = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
            ' Left empty here; ConfigureRow fills it with the operators that fit the selected
            ' field.
            opcombo(anzahl).Items.Clear()

            opcombo(anzahl).Width = 150
            opcombo(anzahl).DropButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.LowProfile
            opcombo(anzahl).DropDownStyle = ComboBoxStyle.DropDownList


            opcombo(anzahl).StateActive.ComboBox.Back.Color1 = System.Drawing.Color.Lime
            opcombo(anzahl).StateActive.ComboBox.Content.Color1 = System.Drawing.Color.Black

            opcombo(anzahl).StateCommon.DropBack.Color1 = System.Drawing.Color.Lime

            opcombo(anzahl).StateCommon.ComboBox.Content.Color1 = System.Drawing.Color.Black

            opcombo(anzahl).Location = New System.Drawing.Point(280, 10 + anzahl * 30)
            opcombo(anzahl).Visible = False
            opcombo(anzahl).StateNormal.Item.Content.ShortText.Font = kritschrift
            AddHandler opcombo(anzahl).SelectedIndexChanged, AddressOf sql_erstellen
            KryptonHeaderGroup1.Panel.Controls.Add(opcombo(anzahl))

            ' valbox, valcombo, kritcombo and valdate share x = 390 on the same row. ConfigureRow
            ' makes at most one of them visible, and BuildFilterText reads the value from
            ' whichever one is visible.
            valbox(anzahl) = New ComponentFactory.Krypton.Toolkit.KryptonTextBox()
            valbox(anzahl).Text = ""
            valbox(anzahl).Width = 200
            valbox(anzahl).StateCommon.Back.Color1 = System.Drawing.Color.Lime
            valbox(anzahl).StateCommon.Content.Color1 = System.Drawing.Color.Black
            valbox(anzahl).Location = New System.Drawing.Point(390, 10 + anzahl * 30)
            valbox(anzahl).Visible = False
            valbox(anzahl).StateNormal.Content.Font = kritschrift
            ' Each keystroke re-runs sql_erstellen, which opens a new database connection for the
            ' hit count.
            AddHandler valbox(anzahl).TextChanged, AddressOf sql_erstellen
            KryptonHeaderGroup1.Panel.Controls.Add(valbox(anzahl))

            ' Items come from LoadValueLists, which gives all five rows the same list.
            valcombo(anzahl) = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
            valcombo(anzahl).Items.Clear()
            valcombo(anzahl).Width = 200
            valcombo(anzahl).DropButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.LowProfile
            valcombo(anzahl).DropDownStyle = ComboBoxStyle.DropDownList
            valcombo(anzahl).InputControlStyle = ComponentFactory.Krypton.Toolkit.InputControlStyle.Ribbon
            valcombo(anzahl).PaletteMode = ComponentFactory.Krypton.Toolkit.PaletteMode.Office2007Black

            valcombo(anzahl).StateActive.ComboBox.Back.Color1 = System.Drawing.Color.Lime
            valcombo(anzahl).StateActive.ComboBox.Content.Color1 = System.Drawing.Color.Black

            valcombo(anzahl).StateCommon.DropBack.Color1 = System.Drawing.Color.Lime

            valcombo(anzahl).StateCommon.ComboBox.Content.Color1 = System.Drawing.Color.Black


            valcombo(anzahl).Location = New System.Drawing.Point(390, 10 + anzahl * 30)
            valcombo(anzahl).Visible = False
            valcombo(anzahl).StateNormal.Item.Content.ShortText.Font = kritschrift
            AddHandler valcombo(anzahl).SelectedIndexChanged, AddressOf sql_erstellen
            KryptonHeaderGroup1.Panel.Controls.Add(valcombo(anzahl))


            ' Item positions matter because LoadFilter maps the saved codes to indexes 0 to 5 and
            ' BuildFilterText matches on item text.
            kritcombo(anzahl) = New ComponentFactory.Krypton.Toolkit.KryptonComboBox
            kritcombo(anzahl).Items.Clear()
            kritcombo(anzahl).Items.Add("Weiblich")
            kritcombo(anzahl).Items.Add("Maennlich")
            kritcombo(anzahl).Items.Add("")
            kritcombo(anzahl).Items.Add("Kroatisch")
            ' With kundentyp = 1 the list has six items, otherwise five, so the index of the last
            ' item depends on kundentyp.
            If ContractForm.kundentyp = 1 Then
                kritcombo(anzahl).Items.Add("")
            End If
            kritcombo(anzahl).Items.Add("")
            kritcombo(anzahl).Width = 120
            kritcombo(anzahl).DropButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.LowProfile
            kritcombo(anzahl).DropDownStyle = ComboBoxStyle.DropDownList

            kritcombo(anzahl).StateCommon.ComboBox.Content.Color1 = System.Drawing.Color.Black
            kritcombo(anzahl).StateCommon.Item.Content.ShortText.Color1 = System.Drawing.Color.Black
            kritcombo(anzahl).StateActive.ComboBox.Content.Color1 = System.Drawing.Color.Black
            kritcombo(anzahl).StateActive.ComboBox.Back.Color1 = System.Drawing.Color.Lime

            kritcombo(anzahl).StateCommon.DropBack.Color1 = System.Drawing.Color.Lime
            kritcombo(anzahl).StateCommon.Item.Content.ShortText.Color1 = System.Drawing.Color.Black
            kritcombo(anzahl).StateNormal.Item.Content.ShortText.Color1 = System.Drawing.Color.Black

            kritcombo(anzahl).StateCommon.ComboBox.Content.Color1 = System.Drawing.Color.Black

            kritcombo(anzahl).Location = New System.Drawing.Point(140, 10 + anzahl * 30)
            ' The second assignment wins, which puts this combo at x = 390 with the other value
            ' controls.
            kritcombo(anzahl).Location = New System.Drawing.Point(390, 10 + anzahl * 30)
            kritcombo(anzahl).Visible = False

            ' Set before AddHandler, so this first selection does not call sql_erstellen.
            kritcombo(anzahl).SelectedIndex = 0

            kritcombo(anzahl).StateNormal.Item.Content.ShortText.Font = kritschrift
            AddHandler kritcombo(anzahl).SelectedIndexChanged, AddressOf sql_erstellen
            KryptonHeaderGroup1.Panel.Controls.Add(kritcombo(anzahl))

            valdate(anzahl) = New ComponentFactory.Krypton.Toolkit.KryptonDateTimePicker
            valdate(anzahl).DropButtonStyle = ComponentFactory.Krypton.Toolkit.ButtonStyle.LowProfile

            valdate(anzahl).Width = 90
            valdate(anzahl).StateCommon.Back.Color1 = System.Drawing.Color.Lime
            valdate(anzahl).StateCommon.Content.Color1 = System.Drawing.Color.Black

            valdate(anzahl).StateActive.Back.Color1 = System.Drawing.Color.Lime
            valdate(anzahl).StateActive.Content.Color1 = System.Drawing.Color.Black

            ' The short format only affects the display. BuildFilterText takes the first ten
            ' characters of Value.ToString, and that result depends on the current culture.
            valdate(anzahl).Format = DateTimePickerFormat.Short
            valdate(anzahl).Location = New System.Drawing.Point(390, 10 + anzahl * 30)
            valdate(anzahl).Visible = False

            AddHandler valdate(anzahl).ValueChanged, AddressOf sql_erstellen
            KryptonHeaderGroup1.Panel.Controls.Add(valdate(anzahl))
        Next

    End Sub

    ''' <summary>
    ''' Clears all five value lists, then reads column xy from advSQLsearch where type = 'ja',
    ''' sorted by kategoria and feld, and appends each value to every row's list. The five lists end
    ''' up with identical items.
    ''' </summary>
    Sub LoadValueLists()
        For anza As Integer = 1 To 5
            valcombo(anza).Items.Clear()
        Next
        Try
            Dim sqlcom As SqlClient.SqlCommand
            Dim param As New SqlClient.SqlConnection
            Dim cb As New SqlClient.SqlConnectionStringBuilder
            cb.DataSource = ContractForm.ServerName
            cb.InitialCatalog = ContractForm.DatabaseName
            cb.IntegratedSecurity = False
            cb.UserID = ContractForm.UserName
            cb.Password = ContractForm.Password
            param.ConnectionString = cb.ConnectionString
            param.Open()

            sqlcom = New SqlClient.SqlCommand("SELECT xy FROM advSQLsearch where type ='ja' order by kategoria,feld", param)
            Dim kurzstr As SqlClient.SqlDataReader = sqlcom.ExecuteReader()
            While kurzstr.Read()
                For cc As Integer = 1 To 5
                    ' The reader value is added as an object, so the items keep whatever type the
                    ' column returns. valcombo's SelectedItem.ToString in BuildFilterText converts
                    ' it back to text.
                    valcombo(cc).Items.Add(kurzstr("xy"))
                Next
            End While
            kurzstr.Close()

            For ainit As Integer = 1 To 5
                ' Raises valcombo's SelectedIndexChanged and with it sql_erstellen. If the query
                ' returned no rows, SelectedIndex = 0 throws on row 1, and the exception is
                ' reported with all lists left unselected.
                valcombo(ainit).SelectedIndex = 0
            Next
        Catch ex As Exception
            FormDataLoader.ReportError(ex)

        End Try
    End Sub

    ''' <summary>
    ''' With anzereihe = 0, configures rows 1..anzahl and places delbut beside the last row and
    ''' addbut one row below it. For anzahl = 3 that puts delbut at y 99 and addbut at y 129.
    ''' Otherwise it only reconfigures row anzereihe and leaves both buttons where they are.
    ''' </summary>
    Sub ArrangeButtons()
        Dim anz As Integer
        If anzereihe = 0 Then

            For anz = 1 To anzahl
                ConfigureRow(anz)
            Next

            ' The delete button disappears at one row and the add button at five, which keeps the
            ' click handlers within the array bounds.
            If anzahl = 1 Then
                delbut.Visible = False
            Else
                delbut.Visible = True
                delbut.Location = New System.Drawing.Point(40, 9 + anzahl * 30)
            End If
            If anzahl = 5 Then
                addbut.Visible = False
            Else
                addbut.Visible = True
                addbut.Location = New System.Drawing.Point(40, 9 + (anzahl + 1) * 30)
            End If
        Else

            ConfigureRow(anzereihe)

        End If
    End Sub


    ''' <summary>
    ''' Shows row cccc and, depending on the selected field index, refills its operator list,
    ''' selects the first operator and shows the matching value control. Selecting the operator and
    ''' clearing valbox raise events that call sql_erstellen. Any value the row held is lost, which
    ''' is why LoadFilter restores values only after calling this.
    ''' </summary>
    Sub ConfigureRow(ByVal cccc As Long)
        If cccc > 1 Then
            headercombo(cccc).Visible = True
        End If
        objektcombo(cccc).Visible = True

        Select Case objektcombo(cccc).SelectedIndex
            ' Text-valued fields get three comparison operators and the free text box.
            Case 0, 1, 2, 3, 4, 5, 7, 8, 9
                opcombo(cccc).Items.Clear()
                opcombo(cccc).Items.Add("gleich")
                opcombo(cccc).Items.Add("kleiner als")
                opcombo(cccc).Items.Add("groeßer als")
                opcombo(cccc).Width = 80
                opcombo(cccc).Visible = True
                opcombo(cccc).SelectedIndex = 0
                valbox(cccc).Visible = True
                valbox(cccc).Text = ""
                valcombo(cccc).Visible = False
                kritcombo(cccc).Visible = False
                valdate(cccc).Visible = False

            ' Index 12 gets two extra operators on top of the three comparisons and also uses the
            ' free text box.
            Case 12
                opcombo(cccc).Items.Clear()
                opcombo(cccc).Items.Add("gleich")
                opcombo(cccc).Items.Add("kleiner als")
                opcombo(cccc).Items.Add("groeßer als")
                opcombo(cccc).Items.Add("gehört zu")
                opcombo(cccc).Items.Add("irgendwie ähnlich")
                opcombo(cccc).Width = 100
                opcombo(cccc).Visible = True
                opcombo(cccc).SelectedIndex = 0
                valbox(cccc).Visible = True
                valbox(cccc).Text = ""
                valcombo(cccc).Visible = False
                kritcombo(cccc).Visible = False
                valdate(cccc).Visible = False

            ' Indexes 10 and 11 use the date picker, with operators meaning equal, before and
            ' after.
            Case 10, 11
                opcombo(cccc).Items.Clear()
                opcombo(cccc).Items.Add("gleich")
                opcombo(cccc).Items.Add("vor")
                opcombo(cccc).Items.Add("nach")

                opcombo(cccc).Width = 80
                opcombo(cccc).Visible = True
                opcombo(cccc).SelectedIndex = 0
                valbox(cccc).Visible = False
                valcombo(cccc).Visible = False
                kritcombo(cccc).Visible = False
                valdate(cccc).Visible = True
            ' Index 6 offers two operators and takes its value from the fixed kritcombo list.
            Case 6
                opcombo(cccc).Items.Clear()
                opcombo(cccc).Items.Add("gleich")
                opcombo(cccc).Items.Add("kleiner als")

                opcombo(cccc).Width = 80
                opcombo(cccc).Visible = True
                opcombo(cccc).SelectedIndex = 0
                valbox(cccc).Visible = False
                valcombo(cccc).Visible = False
                kritcombo(cccc).Visible = True
                valdate(cccc).Visible = False

            ' Index 13 offers membership operators and takes its value from the database list in
            ' valcombo.
            Case 13
                opcombo(cccc).Items.Clear()
                opcombo(cccc).Items.Add("gehört zu")
                opcombo(cccc).Items.Add("gehört nicht zu")

                opcombo(cccc).Width = 80
                opcombo(cccc).Visible = True
                opcombo(cccc).SelectedIndex = 0
                valbox(cccc).Visible = False
                valcombo(cccc).Visible = True
                kritcombo(cccc).Visible = False
                valdate(cccc).Visible = False

            ' These indexes show only an operator; no value control is visible, so BuildFilterText
            ' leaves part 4 of the row empty.
            Case 14, 15, 16, 17
                opcombo(cccc).Items.Clear()
                opcombo(cccc).Items.Add("kleiner als")
                opcombo(cccc).Items.Add("groeßer als")

                opcombo(cccc).Width = 80
                opcombo(cccc).Visible = True
                opcombo(cccc).SelectedIndex = 0
                valbox(cccc).Visible = False
                valcombo(cccc).Visible = False
                kritcombo(cccc).Visible = False
                valdate(cccc).Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Handles a field change. DropDownHeight - 200 gives the row (204 gives row 4), and only that
    ''' row is reconfigured before the text is recomputed. Changes made while ladvorg is False are
    ''' ignored, so LoadFilter's restored selections are not reset.
    ''' </summary>
    Sub OnRowCountChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ladvorg = True Then
            Dim local As ComponentFactory.Krypton.Toolkit.KryptonComboBox
            local = CType(sender, ComponentFactory.Krypton.Toolkit.KryptonComboBox)
            ' Leaves anzereihe non-zero afterwards, so later ArrangeButtons calls keep configuring
            ' a single row until addbut_Click or Load sets it again.
            anzereihe = local.DropDownHeight - 200
            ArrangeButtons()
            sql_erstellen()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the filter text and the hit count. The label is cleared first, so on any failure
    ''' inside the Try it stays empty. The empty Catch means a failed query or a too-short
    ''' anzobjekte leaves KryptonButton9 in its previous visibility state.
    ''' </summary>
    Private Sub sql_erstellen()
        KryptonLabel1.Text = ""

        For reihe As Long = 1 To anzahl
            ' Assigning the result back raises TextChanged when the text changes, which re-enters
            ' this method once for that row before the loop goes on.
            valbox(reihe).Text = FormDataLoader.RemoveAmpersands(valbox(reihe).Text)
        Next
        ' Runs outside the Try, so an exception in BuildFilterText reaches whichever control event
        ' called this method.
        BuildFilterText()
        KryptonWrapLabel1.Text = anzobjekte
        Try
            Dim param As New SqlClient.SqlConnection
            Dim cb As New SqlClient.SqlConnectionStringBuilder
            cb.DataSource = ContractForm.ServerName
            cb.InitialCatalog = ContractForm.DatabaseName
            cb.IntegratedSecurity = False
            cb.UserID = ContractForm.UserName
            cb.Password = ContractForm.Password
            param.ConnectionString = cb.ConnectionString
            param.Open()

            ' Appends anzobjekte without its first eight characters to the count statement.
            Dim s As New SqlClient.SqlCommand("SELECT Count(Vorgang) FROM vertradaten" & anzobjekte.Substring(8, anzobjekte.Length - 8), param)
            KryptonLabel1.Text = "Treffer: " & s.ExecuteScalar.ToString
            ' The check is on the label text, so only a count of exactly 0 hides the apply button.
            If KryptonLabel1.Text = "Treffer: 0" Then
                KryptonButton9.Visible = False
            Else
                KryptonButton9.Visible = True
            End If

            param.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a row, up to five. The buttons are repositioned here because ArrangeButtons skips
    ''' button placement when anzereihe is non-zero. Going from 2 to 3 rows puts delbut at y 99 and
    ''' addbut at y 129.
    ''' </summary>
    Private Sub addbut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addbut.Click
        If anzahl < 5 Then
            anzahl += 1
        End If


        If anzahl = 1 Then
            delbut.Visible = False
        Else
            delbut.Visible = True
            delbut.Location = New System.Drawing.Point(40, 9 + anzahl * 30)
        End If
        If anzahl = 5 Then
            addbut.Visible = False
        Else
            addbut.Visible = True
            addbut.Location = New System.Drawing.Point(40, 9 + (anzahl + 1) * 30)
        End If

        ' A row that was hidden earlier comes back with its previous field and header selections.
        ' ConfigureRow then resets its operator and clears any text value.
        headercombo(anzahl).Visible = True
        objektcombo(anzahl).Visible = True

        anzereihe = anzahl
        ArrangeButtons()
        sql_erstellen()
    End Sub
    ''' <summary>
    ''' Removes the last row, but not below one, and hides every control of row anzahl + 1. The
    ''' hidden controls keep their values, yet BuildFilterText stops at anzahl, so that row no
    ''' longer contributes.
    ''' </summary>
    Private Sub delbut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles delbut.Click
        If anzahl > 1 Then
            anzahl -= 1
        End If


        If anzahl = 1 Then
            delbut.Visible = False
        Else
            delbut.Visible = True
            delbut.Location = New System.Drawing.Point(40, 9 + anzahl * 30)
        End If
        If anzahl = 5 Then
            addbut.Visible = False
        Else
            addbut.Visible = True
            addbut.Location = New System.Drawing.Point(40, 9 + (anzahl + 1) * 30)
        End If

        headercombo(anzahl + 1).Visible = False
        objektcombo(anzahl + 1).Visible = False
        opcombo(anzahl + 1).Visible = False

        valbox(anzahl + 1).Visible = False
        kritcombo(anzahl + 1).Visible = False
        valdate(anzahl + 1).Visible = False

        valcombo(anzahl + 1).Visible = False

        sql_erstellen()
    End Sub

    ''' <summary>
    ''' Clears all 20 cells, then fills parts 1 to 4 for each active row. Row 1 opens the main
    ''' SELECT on vertradaten; later rows add an AND Vorgang IN subquery whose table is chosen by
    ''' the header combo (index 0 gives fs.vertraege, any other index kalkulationeintrag). At the
    ''' end every cell is concatenated into anzobjekte, and rows beyond anzahl add only empty
    ''' strings.
    ''' </summary>
    Sub BuildFilterText()
        'sqltext array [1 bis 5 zeilen, 1 bis 4 spalten] // 1. komb/vertr 2. ertekek 3. osszecsat 4.rekord erteke

        For anzdimensionen As Long = 1 To 5 'az oszlop elemei alapból üresek
            For anzdimension2 As Long = 1 To 4
                sqltext(anzdimensionen, anzdimension2) = ""
            Next
        Next

        For anzreihe As Long = 1 To anzahl
            If anzreihe = 1 Then
                sqltext(anzreihe, 1) = "SELECT Vorgang FROM vertradaten WHERE "
            Else
                If headercombo(anzreihe).SelectedIndex = 0 Then
                    sqltext(anzreihe, 1) = "AND Vorgang IN (SELECT Vorgang FROM fs.vertraege "
                Else
                    sqltext(anzreihe, 1) = "AND Vorgang IN (SELECT Vorgang FROM kalkulationeintrag "
                End If
            End If

            ' For the listed indexes the column name is the item's display text in lower case, for
            ' example Vertragstitel becomes vertragstitel. The remaining indexes map to fixed
            ' column names.
            Select Case objektcombo(anzreihe).SelectedIndex
                Case 0, 1, 2, 3, 4, 5, 6, 7, 9, 10, 12
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE " + objektcombo(anzreihe).SelectedItem.ToString.ToLower

                Case 8
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE Personen"
                Case 11
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE Wohnzimmer"
                Case 14
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE Arbeitsuebernahme"
                Case 15
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE Grundstueck"
                Case 16
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE Haus"
                Case 17
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE Wohnung"
                Case 13
                    sqltext(anzreihe, 2) = "FROM vertradaten WHERE Vertragsart"
            End Select

            ' SelectedItem is an Object compared against strings, and only the first matching Case
            ' runs. Of the operator texts ConfigureRow supplies, only "kleiner als" and "vor" set
            ' a column name here; any other operator leaves part 3 empty.
            Select Case opcombo(anzreihe).SelectedItem

                Case "kleiner als"
                    sqltext(anzreihe, 3) = "Grundstueckflaeche"
                Case "Hausflaeche"
                    sqltext(anzreihe, 3) = "Hausflaeche"
                Case "Hausflaeche im EG", "vor"
                    sqltext(anzreihe, 3) = "HausflaecheEG"
                Case "Wohnflaeche"
                    sqltext(anzreihe, 3) = "Wohnflaeche"
                Case "Wohnzimmer", ""
                    sqltext(anzreihe, 3) = "Wohnzimmerflaeche"
                Case "", ""
                    sqltext(anzreihe, 3) = ""
                Case ""
                    sqltext(anzreihe, 3) = "Personenanzahl"
            End Select

            ' The value checks run in the order text box, date, kritcombo, valcombo, each
            ' overwriting part 4. Since ConfigureRow shows at most one of these controls, at most
            ' one of them applies.
            If valbox(anzreihe).Visible = True Then
                If sqltext(anzreihe, 3) = "Personenanzahl" Then
                    ' Chr(37) is the percent sign, and single quotes inside the text are doubled,
                    ' so O'Neil becomes '%O''Neil%'. Other text is wrapped in double quotes with
                    ' embedded double quotes doubled, so ab"c becomes "ab""c".
                    sqltext(anzreihe, 4) = "'" & Chr(37) & valbox(anzreihe).Text.Replace("'", "''") & "%'"
                Else
                    sqltext(anzreihe, 4) = """" & valbox(anzreihe).Text.Replace("""", """""") & """"
                End If
            End If

            If valdate(anzreihe).Visible = True Then
                ' In a culture whose short date is ten characters long, this keeps just the date
                ' portion of the picker's value.
                sqltext(anzreihe, 4) = """" & valdate(anzreihe).Value.ToString.Substring(0, 10) & """"
            End If

            If kritcombo(anzreihe).Visible = True Then
                ' Each displayed item is replaced by a fixed single-quoted word. When several Case
                ' values are equal, only the first of those arms can match.
                Select Case kritcombo(anzreihe).SelectedItem
                    Case "Weiblich"
                        sqltext(anzreihe, 4) = ("'Arbeitsbeginn'")
                    Case "Maennlich"
                        sqltext(anzreihe, 4) = ("'Bauantragsbeginn'")
                    Case ""
                        sqltext(anzreihe, 4) = ("'Kalkulationsbeginn'")
                    Case "Kroatisch"
                        sqltext(anzreihe, 4) = ("'Kredabriebsbeginn'")
                    Case ""
                        sqltext(anzreihe, 4) = ("'Kundenkalkulationsbeginn'")
                    Case ""
                        sqltext(anzreihe, 4) = ("'Anmeldungsbeginn'")
                End Select
            End If

            If valcombo(anzreihe).Visible = True Then
                ' SelectedItem.ToString throws when nothing is selected, for example when
                ' LoadValueLists found no rows.
                sqltext(anzreihe, 4) = """" & valcombo(anzreihe).SelectedItem.ToString & """"
            End If
        Next

        anzobjekte = ""

        ' Rows are joined in order 1 to 5, and within a row parts 1 to 4, with no separators
        ' added; each part carries its own spacing.
        For anzreihe As Long = 1 To 5
            For anzdimens As Long = 1 To 4
                anzobjekte += sqltext(anzreihe, anzdimens)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Despite the handler name, this only closes the form without saving.
    ''' </summary>
    Private Sub pdfexportbuttonclick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Applies the filter. It drops the table named by ContractForm.filtertabelle, inserts one
    ''' record per active row into "advSQL" &amp; filtertabelle, refreshes through FormDataLoader,
    ''' sets filterAktiv and closes. Any exception is reported and the form stays open; if the
    ''' failure comes after the DROP, the table stays dropped.
    ''' </summary>
    Private Sub csvexportbuttonklikc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KryptonButton9.Click
        Try
            Dim befehl As SqlClient.SqlCommand
            Dim param As New SqlClient.SqlConnection
            Dim cb As New SqlClient.SqlConnectionStringBuilder
            cb.DataSource = ContractForm.ServerName
            cb.InitialCatalog = ContractForm.DatabaseName
            cb.IntegratedSecurity = False
            cb.UserID = ContractForm.UserName
            cb.Password = ContractForm.Password
            param.ConnectionString = cb.ConnectionString
            param.Open()

            befehl = New SqlClient.SqlCommand("DROP TABLE " & ContractForm.filtertabelle, param)
            Dim t As String = befehl.ExecuteNonQuery
            For anzreihe As Long = 1 To anzahl
                ' Each statement passes the row number followed by the four sqltext parts of that
                ' row, each passed through FormDataLoader.WrapWithAmpersands and separated by "-".
                ' It relies on sqltext still holding the values from the last BuildFilterText run.
                befehl = New SqlClient.SqlCommand("INSERT INTO advSQL" & ContractForm.filtertabelle & " VALUES(" & anzreihe & "-" & FormDataLoader.WrapWithAmpersands(sqltext(anzreihe, 1)) & "-" & FormDataLoader.WrapWithAmpersands(sqltext(anzreihe, 2)) & "-" & FormDataLoader.WrapWithAmpersands(sqltext(anzreihe, 3)) & "-" & FormDataLoader.WrapWithAmpersands(sqltext(anzreihe, 4)) & "(", param)
                t = befehl.ExecuteNonQuery
            Next
            ' SaveInvoiceRecord runs both before LoadFormLists and again after filterAktiv is set
            ' to True.
            FormDataLoader.SaveInvoiceRecord()
            FormDataLoader.LoadFormLists()
            ContractForm.filterAktiv = True
            FormDataLoader.SaveInvoiceRecord()

            param.Close()
            Me.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores saved rows. The record count becomes anzahl and ArrangeButtons lays out that many
    ''' rows; each record's Vorgang value then picks the row whose controls are set from Relation,
    ''' Aspekt, Operator and Wert. A count above 5, or a Vorgang outside 1 to 5, indexes past the
    ''' control arrays and ends the restore in the Catch.
    ''' </summary>
    Sub LoadFilter()
        Dim bef As SqlClient.SqlCommand

        Try

            Dim param As New SqlClient.SqlConnection
            Dim cb As New SqlClient.SqlConnectionStringBuilder
            cb.DataSource = ContractForm.ServerName
            cb.InitialCatalog = ContractForm.DatabaseName
            cb.IntegratedSecurity = False
            cb.UserID = ContractForm.UserName
            cb.Password = ContractForm.Password
            param.ConnectionString = cb.ConnectionString
            param.Open()

            bef = New SqlClient.SqlCommand("SELECT count(Vorgang) FROM " & ContractForm.filtertabelle, param)
            ' With no saved records anzahl becomes 0, so ArrangeButtons configures no rows and the
            ' dialog starts with no visible filter row.
            anzahl = CLng(bef.ExecuteScalar)
            ArrangeButtons()

            bef = New SqlClient.SqlCommand("SELECT * FROM " & ContractForm.filtertabelle & "", param)
            Dim kurzstr As SqlClient.SqlDataReader = bef.ExecuteReader()
            While kurzstr.Read()
                Dim anzreihe As Long = kurzstr("Vorgang")
                Dim h As String = kurzstr("Relation").ToString.Trim
                Dim obj As String = kurzstr("Aspekt").ToString.Trim
                Dim op As String = kurzstr("Operator").ToString.Trim
                Dim val As String = kurzstr("Wert").ToString.Trim

                ' Only "BigC" restores the Vertrag relation; any other stored value selects
                ' Kalkulation.
                If h = "BigC" Then
                    headercombo(anzreihe).SelectedItem = "Vertrag"
                Else
                    headercombo(anzreihe).SelectedItem = "Kalkulation"
                End If

                ' Fixed Aspekt names map straight to field indexes. Any other name has its first
                ' seven characters removed and is upper-cased; an Aspekt shorter than seven
                ' characters throws here.
                If obj = "Auswahl" Then
                    objektcombo(anzreihe).SelectedIndex = 8
                ElseIf obj = "Collection" Then
                    objektcombo(anzreihe).SelectedIndex = 11
                ElseIf obj = "PublicProperty" Then
                    objektcombo(anzreihe).SelectedIndex = 15
                ElseIf obj = "PublicHouse" Then
                    objektcombo(anzreihe).SelectedIndex = 16
                ElseIf obj = "PublicUnit" Then
                    objektcombo(anzreihe).SelectedIndex = 17
                ElseIf obj = "PublicRoom" Then
                    objektcombo(anzreihe).SelectedIndex = 18
                ElseIf obj = "Property" Then
                    objektcombo(anzreihe).SelectedIndex = 14
                Else
                    ' For example, a seven-character prefix followed by "titel" gives "TITEL". The
                    ' next step re-capitalises the first letter of a string that is already upper
                    ' case, and the result must equal an item text for the field selection to take
                    ' effect.
                    obj = obj.Substring(7, obj.Length - 7).ToUpper
                    If obj <> "STATUS" Then
                        obj = obj.Substring(0, 1).ToUpper & obj.Substring(1, obj.Length - 1)
                    End If
                    objektcombo(anzreihe).SelectedItem = obj
                End If

                ' Called explicitly because ladvorg is False, so the field change above did not
                ' reconfigure the row. It must come before the operator and value are set, since
                ' it refills the operator list and clears the text box.
                ConfigureRow(anzreihe)

                Select Case objektcombo(anzreihe).SelectedIndex
                    Case 0, 1, 2, 3, 4, 5, 7, 8, 9, 13
                        ' Removes the first and last character, the quotes BuildFilterText wrapped
                        ' around the value, so "abc" in quotes gives abc. A value shorter than two
                        ' characters throws.
                        val = val.Substring(1, val.Length - 2)

                        Select Case op
                            Case "<"
                                opcombo(anzreihe).SelectedIndex = 0
                                valbox(anzreihe).Text = val
                            Case ">"
                                opcombo(anzreihe).SelectedIndex = 1
                                valbox(anzreihe).Text = val
                            ' The "%" operator also strips a second layer of one character from
                            ' each end, so %abc% gives abc.
                            Case "%"
                                opcombo(anzreihe).SelectedIndex = 2
                                valbox(anzreihe).Text = val.Substring(1, val.Length - 2)
                        End Select
                    Case 12
                        val = val.Substring(1, val.Length - 2)
                        Select Case op
                            Case "<"
                                opcombo(anzreihe).SelectedIndex = 0
                                valbox(anzreihe).Text = val
                            Case ">"
                                opcombo(anzreihe).SelectedIndex = 1
                                valbox(anzreihe).Text = val
                            Case "%"
                                opcombo(anzreihe).SelectedIndex = 2
                                valbox(anzreihe).Text = val.Substring(1, val.Length - 2)
                            Case "?"
                                opcombo(anzreihe).SelectedIndex = 3
                                valbox(anzreihe).Text = val
                            Case "="
                                opcombo(anzreihe).SelectedIndex = 4
                                valbox(anzreihe).Text = val
                        End Select
                    Case 10, 11
                        Select Case op
                            Case "="
                                opcombo(anzreihe).SelectedIndex = 0
                            Case "<"
                                opcombo(anzreihe).SelectedIndex = 1
                            Case "?"
                                opcombo(anzreihe).SelectedIndex = 2
                        End Select
                        ' The stored text, minus its outer quotes, is converted implicitly to a
                        ' Date using the current culture, and a string that does not parse throws.
                        valdate(anzreihe).Value = val.Substring(1, val.Length - 2)
                    Case 6
                        val = val.Substring(1, val.Length - 2)
                        Select Case op
                            Case "<"
                                opcombo(anzreihe).SelectedIndex = 0
                            Case ">"
                                opcombo(anzreihe).SelectedIndex = 1
                        End Select
                        ' Single-letter codes map to kritcombo indexes 0 to 5. Index 5 needs the
                        ' sixth item, which exists only when kundentyp is 1.
                        Select Case val
                            Case "L"
                                kritcombo(anzreihe).SelectedIndex = 0
                            Case "V"
                                kritcombo(anzreihe).SelectedIndex = 1
                            Case "@"
                                kritcombo(anzreihe).SelectedIndex = 2
                            Case "G"
                                kritcombo(anzreihe).SelectedIndex = 3
                            Case "["
                                kritcombo(anzreihe).SelectedIndex = 4
                            Case "W"
                                kritcombo(anzreihe).SelectedIndex = 5
                        End Select
                    Case 14
                        val = val.Substring(1, val.Length - 2)
                        Select Case op
                            Case "<"
                                opcombo(anzreihe).SelectedIndex = 0
                            Case ">"
                                opcombo(anzreihe).SelectedIndex = 1
                        End Select
                        ' Matches by item text, so the value must still be in the list
                        ' LoadValueLists built from advSQLsearch.
                        valcombo(anzreihe).SelectedItem = val
                    ' For these fields only the operator is restored, since ConfigureRow shows no
                    ' value control for them.
                    Case 15, 16, 17, 18
                        Select Case op
                            Case "="
                                opcombo(anzreihe).SelectedIndex = 0
                            Case "<"
                                opcombo(anzreihe).SelectedIndex = 1
                        End Select
                End Select
            End While
            ' Reached only when every record was restored without an exception; otherwise the
            ' Catch reports the error and the reader and connection stay open.
            kurzstr.Close()
            param.Close()
        Catch ex As Exception
            FormDataLoader.ReportError(ex)
        End Try
    End Sub



End Class
