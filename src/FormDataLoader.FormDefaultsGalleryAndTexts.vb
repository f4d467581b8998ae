' Form defaults, the article gallery and the texts of the error report.
Partial Module FormDataLoader

    ' Best-customers chart (FormDataLoader.BestCustomersChart).
    Private Const sqlstr_kundenschnittbetrag As String = ""
    Private Const sqlstr_kundenumsatz As String = ""
    Private Const sqlstr_rangliste As String = ""
    Private Const sqlstr_rangliste2 As String = ""
    Private Const sqlstr_rangliste3 As String = ""
    Private Const sqlstr_manuell1 As String = ""
    Private Const sqlstr_manuell21 As String = ""
    Private Const sqlstr_manuell22 As String = ""
    Private Const feldname_zeile_umsatz2 As String = ""

    ''' <summary>
    ''' Sets the four from and to pickers to January 1 of the current year through today and refills
    ''' agkposartikelgruppecombo from artikelgruppe sorted by name. It then calls FillContractGrid,
    ''' LoadInvoices, LoadOrderGrid and LoadDeliveryNotes in that order. The Using block disposes
    ''' the connection even when the query throws. The four loaders run after AutoRefresh is back to
    ''' True, whether or not the combo query succeeded.
    ''' </summary>
    Public Sub LoadFormDefaults()
        With My.Forms.ContractForm
            .AutoRefresh = False
            ' Now.Date drops the time of day, so each range ends at today's midnight rather than
            ' the current moment.
            .agvvonpicker.Value = New Date(Now.Year, 1, 1) : .agvbispicker.Value = Now.Date
            .agkvonpicker.Value = New Date(Now.Year, 1, 1) : .agkbispicker.Value = Now.Date
            .abvonpicker.Value = New Date(Now.Year, 1, 1) : .abbispicker.Value = Now.Date
            .lsvonpicker.Value = New Date(Now.Year, 1, 1) : .lsbispicker.Value = Now.Date
            Try
                Dim builder As New SqlClient.SqlConnectionStringBuilder
                builder.DataSource = .ServerName
                builder.InitialCatalog = .DatabaseName
                builder.IntegratedSecurity = False
                builder.UserID = .UserName
                builder.Password = .Password
                Using connection As New SqlClient.SqlConnection(builder.ConnectionString)
                    connection.Open()
                    .agkposartikelgruppecombo.Items.Clear()
                    Dim reader As SqlClient.SqlDataReader = New SqlClient.SqlCommand("SELECT name FROM artikelgruppe ORDER BY name", connection).ExecuteReader
                    While reader.Read
                        .agkposartikelgruppecombo.Items.Add(reader("name").ToString)
                    End While
                    reader.Close()
                End Using
            Catch ex As Exception
                ReportError(ex)
            End Try
            .AutoRefresh = True
        End With
        FillContractGrid()
        LoadInvoices()
        LoadOrderGrid()
        LoadDeliveryNotes()
    End Sub

    Public Sub LoadInfoPage()
    End Sub

    ''' <summary>
    ''' Rebuilds artikelneugaleriepanel with one 100 by 100 picture box per artikel row, filtered by
    ''' the group combo and the active check box and ordered by artikelnummer. The boxes are chained
    ''' through Previous and Next in that order, and each carries its row id in Ticks. A click on
    ''' any of them calls LoadArticleSelection.
    ''' </summary>
    Public Sub RefreshArticleGallery()
        Dim panel = My.Forms.ContractForm.artikelneugaleriepanel
        ' The panel is emptied before the query, so a failed query leaves it empty rather than
        ' showing the previous gallery.
        panel.Controls.Clear()
        Try
            Dim connection As New SqlClient.SqlConnection
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString
            connection.Open()
            ' The derived table exposes the group name as gruppe so the outer WHERE can filter on
            ' it. WHERE 1=1 lets each optional filter be appended with and.
            Dim query As String = "SELECT * FROM (SELECT a.ID AS id, a.artikelnummer, a.name, a.aktiv, a.bild, g.name AS gruppe FROM artikel a LEFT JOIN artikelgruppe g ON g.id = a.gruppe_id) x WHERE 1=1"
            Dim command As New SqlClient.SqlCommand()
            ' Index 0 of the group combo means no group filter. A chosen group name is passed as
            ' the @gruppe parameter rather than spliced into the SQL text.
            If My.Forms.ContractForm.artikelneugaleriegruppecb.SelectedIndex > 0 Then
                query = query & " and gruppe = @gruppe"
                command.Parameters.AddWithValue("@gruppe", My.Forms.ContractForm.artikelneugaleriegruppecb.SelectedItem.ToString)
            End If
            If My.Forms.ContractForm.artikelneugalerieaktivcb.CheckState = CheckState.Checked Then query = query & " and aktiv=1"
            command.CommandText = query & " order by artikelnummer asc"
            command.Connection = connection
            Dim reader As SqlClient.SqlDataReader = command.ExecuteReader
            Dim previous As ChainedPictureBox = Nothing
            Dim index As Integer = 0
            While reader.Read
                Dim bild As New ChainedPictureBox
                bild.Ticks = CLng(reader("id"))
                bild.Size = New Size(100, 100)
                ' Five boxes fit per row on a 106-pixel pitch (100 plus a 6-pixel gap) after a
                ' 4-pixel margin. For example, index 7 lands in column 2, row 1, at x = 4 + 2*106
                ' = 216 and y = 4 + 1*106 = 110.
                bild.Location = New Point(4 + (index Mod 5) * 106, 4 + (index \ 5) * 106)
                bild.SizeMode = PictureBoxSizeMode.Zoom
                bild.BorderStyle = BorderStyle.FixedSingle
                ' A NULL bild column shows the keinbild resource; otherwise the stored bytes go
                ' through BytesToImage.
                bild.Image = If(IsDBNull(reader("bild")), App.Resources.Resources2.keinbild, BytesToImage(reader("bild")))
                bild.AccessibleName = reader("artikelnummer").ToString & " " & reader("name").ToString
                ' Each box links back to the one before it, and that one links forward to this
                ' box. The first box's Previous is Nothing, and the last box's Next is never
                ' assigned here.
                bild.Previous = previous
                If previous IsNot Nothing Then previous.Next = bild
                AddHandler bild.Click, AddressOf My.Forms.ContractForm.LoadArticleSelection
                panel.Controls.Add(bild)
                previous = bild
                index += 1
            End While
            reader.Close()
            connection.Close()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ' Texts of the error report (ErrorReportForm) by their code.
    Public Function Txt(ByVal code As String) As String
        ' Known codes map to fixed German texts. Any other code is returned unchanged, so a code
        ' without a case here shows as the code itself.
        Select Case code
            Case "02522" : Return "Bitte beschreiben Sie hier, was Sie zuletzt getan haben."
            Case "02523" : Return "Fehlerbericht Version "
            Case "02524" : Return "Fehlermeldung:"
            Case "02525" : Return "Beschreibung des Anwenders:"
            Case "02526" : Return "Der Fehlerbericht wurde gesendet."
            Case "02527" : Return "Fehlerbericht"
            Case "02528" : Return "Der Fehlerbericht konnte nicht gesendet werden."
        End Select
        Return code
    End Function
End Module
