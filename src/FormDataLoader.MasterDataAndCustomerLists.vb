Imports System.Data.SqlClient
Imports ComponentFactory.Krypton
Imports ComponentFactory.Krypton.Toolkit
Imports System.Reflection
Imports ComponentFactory.Krypton.Navigator
Imports System.IO.Path
Imports PdfSharp.Pdf
Imports PdfSharp
Imports System.Drawing.Printing
Imports System.Linq
Imports App.Resources


Partial Module FormDataLoader
    ''' <summary>
    ''' Fills the master-data page in this order: the company fields from firma, the payment mode
    ''' from max(lzz), the account fields from konten and, when aktiveskonto is 1, the customer
    ''' labels from kunden. It then loads the remark texts by id and refreshes the customer grid.
    ''' The four save buttons are hidden afterwards whether or not loading succeeded.
    ''' </summary>
    Public Sub LoadInvoiceForm()
        ' Resets the heading and selects the navigator pages before any data is read.
        ContractForm.stammdatenpanel.ValuesPrimary.Heading = ""
        ContractForm.KryptonNavigator5.SelectedPage = ContractForm.KryptonPage14
        ContractForm.KryptonNavigator12.SelectedPage = ContractForm.KryptonPage49
        Try
            Dim bcon As New SqlClient.SqlConnection
            Dim csb As New SqlConnectionStringBuilder
            Dim bcmd As SqlCommand
            Dim breader As SqlDataReader

            Dim idkunde As Integer
            csb.DataSource = ContractForm.ServerName
            csb.InitialCatalog = ContractForm.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = ContractForm.UserName
            csb.Password = ContractForm.Password
            bcon.ConnectionString = csb.ConnectionString
            bcon.Open()
            ' AutoRefresh stays False while the boxes and grid are filled and becomes True again
            ' only at the end of the try block, so an exception leaves it False.
            ContractForm.AutoRefresh = False
            bcmd = New SqlCommand("SELECT * FROM firma", bcon)
            breader = bcmd.ExecuteReader
            ' Each firma row overwrites the boxes, so with several rows the last row read stays
            ' visible. A DBNull in a column assigned without ToString throws and ends the load;
            ' the columns read with ToString turn DBNull into empty text.
            While breader.Read
                ContractForm.KryptonTextBox2.Text = breader.Item("firma")
                ContractForm.KryptonTextBox3.Text = breader.Item("firzus")
                ContractForm.KryptonTextBox4.Text = breader.Item("fox")
                ContractForm.KryptonTextBox1.Text = breader.Item("strasse")
                ContractForm.KryptonTextBox5.Text = breader.Item("plz")
                ContractForm.KryptonTextBox6.Text = breader.Item("ort")
                ContractForm.KryptonTextBox13.Text = breader.Item("telefon")
                ContractForm.KryptonTextBox14.Text = breader.Item("fax")
                ContractForm.KryptonTextBox15.Text = breader.Item("email")
                ContractForm.KryptonTextBox69.Text = breader.Item("internet")
                ContractForm.mahntextbox1.Text = breader.Item("mahn1")
                ContractForm.mahntextbox2.Text = breader.Item("mahn2")
                ContractForm.KryptonTextBox25.Text = breader.Item("stasteuer").ToString
                ContractForm.KryptonTextBox26.Text = breader.Item("stasteuernr").ToString
                ContractForm.KryptonTextBox29.Text = breader.Item("stvoranmeldung").ToString
                ContractForm.stammdatenruecklastzztb.Text = breader.Item("lastzz").ToString
                ContractForm.KryptonTextBox39.Text = breader.Item("kreissparkasse").ToString
                ContractForm.KryptonTextBox27.Text = breader.Item("volksbank").ToString
                ContractForm.KryptonTextBox28.Text = breader.Item("sparda").ToString
                ContractForm.KryptonTextBox88.Text = breader.Item("ust")
                ContractForm.KryptonTextBox91.Text = breader.Item("ustid")
                ContractForm.KryptonTextBox89.Text = breader.Item("fonr")
                ContractForm.KryptonTextBox86.Text = breader.Item("vostnr")
                ContractForm.KryptonTextBox85.Text = breader.Item("zhrreg")
                ContractForm.KryptonTextBox87.Text = breader.Item("hrnr")
                ContractForm.KryptonTextBox84.Text = breader.Item("bew")
                ContractForm.KryptonTextBox83.Text = breader.Item("bezwen")
                ContractForm.KryptonTextBox57.Text = breader.Item("kbiz").ToString
            End While

            breader.Close()
            bcmd = New SqlCommand("SELECT max(lzz) FROM firma", bcon)
            ' MAX over an empty table returns NULL, which ToString turns into an empty box.
            ContractForm.stammdatenruecklasttb.Text = bcmd.ExecuteScalar.ToString
            bcmd = New SqlCommand("SELECT * FROM konten", bcon)
            breader = bcmd.ExecuteReader
            ' As with firma, the last konten row read wins; idkunde is taken from that same last
            ' row when aktiveskonto is 1.
            While breader.Read
                ContractForm.KryptonTextBox44.Text = breader.Item("kontonr").ToString
                ContractForm.KryptonTextBox67.Text = breader.Item("iban1").ToString
                ContractForm.KryptonTextBox60.Text = breader.Item("iban2").ToString
                ContractForm.KryptonTextBox46.Text = breader.Item("bic").ToString
                ContractForm.KryptonTextBox45.Text = breader.Item("ktoinh").ToString
                ContractForm.stammskontoprozenttb.Text = breader.Item("pzt").ToString
                ContractForm.stammskontotagetb.Text = breader.Item("tzv").ToString
                If ContractForm.aktiveskonto = 1 Then
                    ContractForm.KryptonTextBox68.Text = breader.Item("verwendungszweck").ToString
                    idkunde = CInt(breader.Item("idkunde"))
                End If

            End While
            breader.Close()
            If ContractForm.aktiveskonto = 1 Then
                ' idkunde is concatenated as an integer. If no konten row was read, it stays at
                ' its default 0.
                bcmd = New SqlClient.SqlCommand("SELECT * from kunden where idkunden=" & idkunde, bcon)
                breader = bcmd.ExecuteReader
                While breader.Read
                    ContractForm.KryptonLabel78.Text = breader.Item("firma")
                    ContractForm.KryptonLabel82.Text = breader.Item("titel")
                    ContractForm.KryptonLabel81.Text = breader.Item("vorname")
                    ContractForm.KryptonLabel80.Text = breader.Item("name")
                    ' Builds one address line as "strasse,plz ort", e.g. strasse "A", plz "B" and
                    ' ort "C" give "A,B C".
                    ContractForm.KryptonLabel79.Text = breader.Item("strasse") + "," + breader.Item("plz") + " " + breader.Item("ort")

                End While
                breader.Close()
            End If

            ' bemerkungenId is aliased as geldabbuchen and routed by the Select Case: ids 1 to 11
            ' match the numbering written by SaveStandardTexts, and any other id matches no case,
            ' so that row is skipped.
            bcmd = New SqlCommand("SELECT bemerkungenId AS geldabbuchen, bemerkungenText AS text FROM bemerkung", bcon)
            breader = bcmd.ExecuteReader
            While breader.Read
                Select Case breader.Item("geldabbuchen")
                    Case 1
                        ContractForm.rgneutextobenrtb.Text = breader.Item("text")
                    Case 2
                        ContractForm.rgneutextuntenrtb.Text = breader.Item("text")
                    Case 3
                        ContractForm.rglstextobenrtb.Text = breader.Item("text")

                    Case 4
                        ContractForm.rglstextuntenrtb.Text = breader.Item("text")

                    Case 5
                        ContractForm.ListRbTopRichBox.Text = breader.Item("text")
                    Case 6
                        ContractForm.ListRbBottomRichBox.Text = breader.Item("text")
                    Case 7
                        ContractForm.TopNoteTextBox.Text = breader.Item("text")
                    Case 8
                        ContractForm.BottomNoteTextBox.Text = breader.Item("text")
                    Case 9
                        ContractForm.sdlstextuntentb.Text = breader.Item("text")

                    Case 10
                        ContractForm.sdagtextobentb.Text = breader.Item("text")

                    Case 11
                        ContractForm.sdabtextobentb.Text = breader.Item("text")


                End Select
            End While
            breader.Close()
            ' LoadCustomerGrid runs while AutoRefresh is still False and before this connection is
            ' closed.
            LoadCustomerGrid()
            ContractForm.AutoRefresh = True
            bcon.Close()
            ContractForm.KryptonNavigator4.SelectedPage = ContractForm.KryptonPage12
        Catch ex As Exception
            ReportError(ex)
        End Try




        ' These lines sit after the Try block, so the save buttons are hidden even when loading
        ' failed.
        ContractForm.sdfirmaspeichernbutton.Visible = False
        ContractForm.sdmahnwesenspeichernbutton.Visible = False
        ContractForm.sdrabattespeichernbutton.Visible = False
        ContractForm.sdtextespeichernbutton.Visible = False
    End Sub

    ''' <summary>
    ''' Resolves the current user's id and filter table name, then fills the booking list, the three
    ''' sort-button images, the filter button state and the article-group, term and start-year
    ''' combos. The same users query for aktbuch is issued several times: once for the sort buttons
    ''' through filteraktbuch, and again for the filter logic through the local aktbuch.
    ''' </summary>
    Public Sub LoadFormLists()

        Try
            Dim bcon As New SqlClient.SqlConnection
            Dim csb As New SqlConnectionStringBuilder
            Dim bcmd As SqlCommand
            Dim breader As SqlDataReader
            csb.DataSource = ContractForm.ServerName
            csb.InitialCatalog = ContractForm.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = ContractForm.UserName
            csb.Password = ContractForm.Password
            bcon.ConnectionString = csb.ConnectionString
            bcon.Open()
            bcmd = New SqlCommand("SELECT iduser FROM users WHERE username=@username", bcon)
            bcmd.Parameters.AddWithValue("@username", FilterUserName())
            ' The iduser of the filtered user name becomes sortaktuser and RecordNumber. The
            ' filter name is "kundensort" followed by that id, e.g. id 7 gives "kundensort7".
            ContractForm.sortaktuser = bcmd.ExecuteScalar
            ContractForm.RecordNumber = ContractForm.sortaktuser
            ContractForm.aktmand = "kundensort" & ContractForm.RecordNumber
            ContractForm.CustomerFilter = ContractForm.aktmand
            ContractForm.ContactTable = "kundensuche"




            Dim aktbuch As Integer
            ContractForm.zuordnungsBox.Items.Clear()
            ' The bookings are added in ascending id_b order, so item positions in zuordnungsBox
            ' follow that order.
            bcmd = New SqlCommand("SELECT * FROM buchungen order by id_b asc", bcon)
            breader = bcmd.ExecuteReader()
            While breader.Read
                ContractForm.zuordnungsBox.Items.Add(breader.Item("buchung"))
            End While
            breader.Close()

            bcmd = New SqlCommand("SELECT aktbuch from users where username =@username", bcon)
            bcmd.Parameters.AddWithValue("@username", FilterUserName())
            ' A NULL aktbuch falls back to 1. Otherwise the query runs a second time to fetch the
            ' value.
            If IsDBNull(bcmd.ExecuteScalar) Then
                ContractForm.filteraktbuch = 1
            Else
                ContractForm.filteraktbuch = bcmd.ExecuteScalar
            End If
            ContractForm.Interval = ContractForm.filteraktbuch
            ' Values 1, 2 and 3 highlight the name, number or place sort button and grey out the
            ' other two; any other value, such as 0, leaves all three images unchanged.
            Select Case ContractForm.filteraktbuch
                Case 1
                    ContractForm.KryptonButton17.Values.Image = Resources2.sortname
                    ContractForm.KryptonButton15.Values.Image = Resources2.sortnrgrau
                    ContractForm.KryptonButton18.Values.Image = Resources2.sortortgrau


                Case 2
                    ContractForm.KryptonButton17.Values.Image = Resources2.sortnamegrau
                    ContractForm.KryptonButton15.Values.Image = Resources2.sortnr
                    ContractForm.KryptonButton18.Values.Image = Resources2.sortortgrau


                Case 3
                    ContractForm.KryptonButton17.Values.Image = Resources2.sortnamegrau
                    ContractForm.KryptonButton15.Values.Image = Resources2.sortnrgrau
                    ContractForm.KryptonButton18.Values.Image = Resources2.sortort


            End Select
            bcmd = New SqlCommand("SELECT aktbuch from users where username =@username", bcon)
            bcmd.Parameters.AddWithValue("@username", FilterUserName())
            ' The query is repeated into the local aktbuch with the same NULL-to-1 fallback, so it
            ' always equals filteraktbuch here.
            If IsDBNull(bcmd.ExecuteScalar) Then aktbuch = 1 Else aktbuch = bcmd.ExecuteScalar
            ' aktbuch 0 switches AutoRefresh off and shows the plain filter image.
            ' SaveInvoiceRecord then runs only when QueryNextNumber returns a positive value.
            If aktbuch = 0 Then
                ContractForm.AutoRefresh = False
                ContractForm.filterbutton.Values.Text = ""
                ContractForm.filterbutton.Values.Image = Resources2.filter
                If QueryNextNumber() > 0 Then
                    SaveInvoiceRecord()
                End If


            Else
                ' The user's aktbuch is compared with the aktbuch of the users row whose username
                ' is empty. A different value switches AutoRefresh on with the filteron image; an
                ' equal value switches it off with the plain filter image.
                bcmd = New SqlCommand("SELECT aktbuch from users where username =''", bcon)
                If aktbuch <> bcmd.ExecuteScalar Then
                    ContractForm.AutoRefresh = True
                    ContractForm.filterbutton.Values.Text = ""
                    ContractForm.filterbutton.Values.Image = Resources2.filteron


                Else
                    ContractForm.AutoRefresh = False
                    ContractForm.filterbutton.Values.Text = ""
                    ContractForm.filterbutton.Values.Image = Resources2.filter

                End If


            End If
            ' The appended space leaves the query unchanged; groups are listed alphabetically by
            ' artbezeichnung.
            Dim befehl As String = "SELECT * FROM artikelgruppe order by artbezeichnung asc"
            befehl = befehl & " "
            bcmd = New SqlCommand(befehl, bcon)
            breader = bcmd.ExecuteReader
            ContractForm.vertragartikelgruppecombo.Items.Clear()
            While breader.Read
                ContractForm.vertragartikelgruppecombo.Items.Add(breader.Item("artbezeichnung"))

            End While

            breader.Close()
            bcmd = New SqlCommand("SELECT * FROM vertraglaufzeiten", bcon)
            breader = bcmd.ExecuteReader
            ContractForm.vertraglaufzeitgruppecombo.Items.Clear()
            While breader.Read
                ContractForm.vertraglaufzeitgruppecombo.Items.Add(breader.Item("lfzt_bezeichnung"))
            End While
            breader.Close()
            ContractForm.vertragbeginnjahrcombo.Items.Clear()
            ' Adds the years 2000 through 2100 inclusive, 101 entries, as strings.
            For i = 2000 To 2100
                ContractForm.vertragbeginnjahrcombo.Items.Add(CStr(i))
            Next i
            bcon.Close()
            ContractForm.vertragsnavigator.SelectedPage = ContractForm.KryptonPage23

            ' The customer master-data page is selected only when it is currently visible.
            If ContractForm.kdstammdatenpage.Visible = True Then
                ContractForm.KryptonNavigator1.SelectedPage = ContractForm.kdstammdatenpage
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Function FilterUserName() As String
        Dim name As String = If(ContractForm.filteruser, "")
        If name.EndsWith("'") Then
            name = name.Substring(0, name.Length - 1)
        End If
        Return name
    End Function

End Module
