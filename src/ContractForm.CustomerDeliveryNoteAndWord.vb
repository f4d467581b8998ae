Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports Microsoft.VisualBasic
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Data.Sql
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class ContractForm
    Inherits Form

    ''' <summary>
    ''' Creates a delivery note for the current customer and selects it in the delivery-note grid.
    ''' The customer id comes from ExecuteLongQuery with the text of KryptonLabel34. The panels are
    ''' switched and the form defaults are loaded before the database work.
    ''' </summary>
    Private Sub SaveDeliveryNoteClick(ByVal sender As Object, ByVal e As EventArgs) Handles kdlsbutton.Click

        FormDataLoader.ResetSearchBox()
        Dim idkunde As Int64 = FormDataLoader.ExecuteLongQuery(KryptonLabel34.Text)
        kundenpanel.Visible = False
        auftragswesenpanel.Visible = True
        verlagspanel.ValuesSecondary.Heading = ""
        FormDataLoader.LoadFormDefaults()


        ' The navigator switches to lspage only when that page is visible.
        If lspage.Visible = True Then
            KryptonNavigator9.SelectedPage = lspage
        End If


        Try


            Dim conn As SqlClient.SqlConnection
            Dim bu As SqlClient.SqlCommand
            Dim sqlConnBuilder As SqlConnectionStringBuilder


            conn = New SqlClient.SqlConnection
            sqlConnBuilder = New SqlConnectionStringBuilder()
            sqlConnBuilder.DataSource = ServerName
            sqlConnBuilder.InitialCatalog = DatabaseName
            sqlConnBuilder.IntegratedSecurity = False
            sqlConnBuilder.UserID = UserName
            sqlConnBuilder.Password = Password
            conn.ConnectionString = sqlConnBuilder.ConnectionString
            conn.Open()

            bu = New SqlCommand("SELECT MAX (idlieferschein) from lieferschein where idkunde = " & idkunde.ToString & "", conn)
            ' auftragid is the customer id itself and becomes idkunde of the new row.
            Dim auftragid As Int64 = idkunde

            ' abgelegt receives the first ten characters of DateTime.Now.ToString. This is the
            ' date part only under a culture whose short date is exactly ten characters long.
            bu = New SqlCommand("INSERT INTO lieferschein (abgelegt, idkunde) VALUES ('" & DateTime.Now.ToString.Substring(0, 10) & "', " & auftragid.ToString & ")", conn)

            Dim abuk As String = bu.ExecuteNonQuery

            ' The new id is taken as the highest idlieferschein in the whole table, not per
            ' customer, so it is the latest row anyone inserted.
            bu = New SqlCommand("SELECT MAX (idlieferschein) from lieferschein", conn)

            Dim lieferscheinid As Int64 = bu.ExecuteScalar


            ' The grid is reloaded first so that the new row exists. The loop then selects only
            ' the row whose first cell equals the new id and clears every other selection.
            FormDataLoader.LoadDeliveryNotes()


            For Each erst As DataGridViewRow In lieferscheingrid.Rows

                If CLng(erst.Cells(0).Value) = lieferscheinid Then

                    erst.Selected = True
                Else

                    erst.Selected = False

                End If

            Next


            lieferscheinspeichernbutton.Visible = False
            KryptonNavigator10.SelectedPage = KryptonPage54
            conn.Close()

        Catch s As Exception
            FormDataLoader.ReportError(s)
        End Try
    End Sub

    ''' <summary>
    ''' Fills bookmarks in a Word document with a sender line and the address boxes. Word is started
    ''' through late-bound COM and made visible. The document path is the xmlausgabe2019 value of
    ''' the first formularxml row.
    ''' </summary>
    Private Sub SyncOrderRecordClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles kdwordbutton.Click
        FormDataLoader.ResetSearchBox()
        Dim ausdruck As String
        Dim agb As Object
        Dim word As Object

        Try
            Dim conn As SqlClient.SqlConnection
            Dim bu As SqlClient.SqlCommand
            Dim sqlConnBuilder As SqlConnectionStringBuilder
            conn = New SqlClient.SqlConnection
            sqlConnBuilder = New SqlConnectionStringBuilder()
            ausdruck = ""
            sqlConnBuilder.DataSource = ServerName
            sqlConnBuilder.InitialCatalog = DatabaseName
            sqlConnBuilder.IntegratedSecurity = False
            sqlConnBuilder.UserID = UserName
            sqlConnBuilder.Password = Password
            conn.ConnectionString = sqlConnBuilder.ConnectionString
            conn.Open()

            bu = New SqlCommand("SELECT  Vorname, Nachname, Ort, PLZ, tel, email from kunde order by Nachname desc", conn)
            Dim erstareader As SqlDataReader = bu.ExecuteReader()

            ' Each row overwrites ausdruck, so only the last row read survives. With Nachname
            ' sorted descending, that is the alphabetically first surname.
            While erstareader.Read()
                ausdruck = erstareader("Vorname") + " " + erstareader("Nachname") + " " + erstareader("PLZ") + "," + erstareader("Ort") + "!" + erstareader("%plzort")

            End While
            erstareader.Close()

            bu = New SqlCommand("select xmlausgabe2019 from formularxml", conn)

            word = CreateObject("Word.Application", "")
            word.Visible = True
            ' The scalar result is passed as the file path to Documents.Open.
            agb = word.Documents.Open(bu.ExecuteScalar)

            ' Each bookmark is written only if it exists, so a template without it is simply
            ' skipped.
            If agb.Bookmarks.Exists("%absender") Then

                agb.Bookmarks("%absender").Range.Text = ausdruck

            End If


            ' For "DAMEN" or "Frau", rbox2 goes to %adresse and rbox1 to %vorname; for any other
            ' salutation the two boxes swap.
            If raanredebox.SelectedItem = "DAMEN" Or raanredebox.SelectedItem = "Frau" Then
                If agb.Bookmarks.Exists("%adresse") Then

                    agb.Bookmarks("%adresse").Range.Text = rbox2.Text

                End If
                If agb.Bookmarks.Exists("%vorname") Then

                    agb.Bookmarks("%vorname").Range.Text = rbox1.Text

                End If
            Else
                If agb.Bookmarks.Exists("%adresse") Then

                    agb.Bookmarks("%adresse").Range.Text = rbox1.Text

                End If
                If agb.Bookmarks.Exists("%vorname") Then

                    agb.Bookmarks("%vorname").Range.Text = rbox2.Text

                End If
            End If

            If agb.Bookmarks.Exists("%strasse") Then

                agb.Bookmarks("%strasse").Range.Text = rbox3.Text

            End If
            If agb.Bookmarks.Exists("%plzort") Then

                ' %plzort is rbox4, a comma, rbox5, a decoded separator and then rbox6.
                agb.Bookmarks("%plzort").Range.Text = rbox4.Text & "," & rbox5.Text & StringDecoder.Decode("!") & rbox6.Text

            End If


            ' "DAMEN", "Frau" and an empty selection all produce "Sehr geehrte " followed by
            ' rbox1; any other value gets the generic greeting.
            Select Case raanredebox.SelectedItem

                Case "DAMEN"

                    If agb.Bookmarks.Exists("%anrede") Then

                        agb.Bookmarks("%anrede").Range.Text = "Sehr geehrte " + rbox1.Text + StringDecoder.Decode("-")

                    End If
                Case "Frau"
                    If agb.Bookmarks.Exists("%anrede") Then

                        agb.Bookmarks("%anrede").Range.Text = "Sehr geehrte " + rbox1.Text + StringDecoder.Decode("-")

                    End If
                Case ""
                    If agb.Bookmarks.Exists("%anrede") Then

                        agb.Bookmarks("%anrede").Range.Text = "Sehr geehrte " + rbox1.Text + StringDecoder.Decode("-")

                    End If
                Case Else
                    If agb.Bookmarks.Exists("%anrede") Then

                        agb.Bookmarks("%anrede").Range.Text = "Sehr geehrte Damen und Herren,"


                    End If

            End Select

            ' Only the references are released. Word stays open and visible with the filled
            ' document, which is neither saved nor closed here.
            agb = Nothing
            word = Nothing

        Catch s As Exception

            ' Every error shows the same short message, without the exception details.
            KryptonMessageBox.Show("Fehler", "!", MessageBoxButtons.OK)

        End Try

        FormDataLoader.ResetSearchBox()

    End Sub

    ''' <summary>
    ''' AutoRefresh gates all of these text handlers: while it is False, edits do not reveal any
    ''' save button.
    ''' </summary>
    Private Sub NotesChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotizBox1.TextChanged
        If AutoRefresh = True Then

            kdnotizenspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Despite their names, these handlers all react to TextChanged, and each one reveals the
    ''' master-data save button.
    ''' </summary>
    Private Sub MasterDataTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyValueBox1.TextChanged
        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True

        End If

    End Sub

    Private Sub MasterDataValidated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyValueBox2.TextChanged
        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub MasterDataLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyValueBox3.TextChanged
        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
        End If
    End Sub

    Private Sub MasterDataEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyValueBox4.TextChanged
        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Besides the save button, KeyValueBox5 also hides KryptonButton104 when it is empty and shows
    ''' it otherwise, but only while AutoRefresh is True.
    ''' </summary>
    Private Sub Box5TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyValueBox5.TextChanged
        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
            If KeyValueBox5.Text = "" Then
                Me.KryptonButton104.Visible = False
            Else
                Me.KryptonButton104.Visible = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' This works the same way for KeyValueBox6 and KryptonButton105.
    ''' </summary>
    Private Sub Box6TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyValueBox6.TextChanged
        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
            If KeyValueBox6.Text = "" Then
                Me.KryptonButton105.Visible = False
            Else
                Me.KryptonButton105.Visible = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' A text change in bbox1 also reveals the master-data save button.
    ''' </summary>
    Private Sub MasterDataCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bbox1.TextChanged
        If AutoRefresh = True Then

            kdstammdatenspeichernbutton.Visible = True
        End If
    End Sub

End Class
