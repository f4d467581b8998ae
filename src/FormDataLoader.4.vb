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
    Public Sub LoadInvoiceForm()
        meltalio.stammdatenpanel.ValuesPrimary.Heading = ""
        meltalio.KryptonNavigator5.SelectedPage = meltalio.KryptonPage14
        meltalio.KryptonNavigator12.SelectedPage = meltalio.KryptonPage49
        Try
            Dim bcon As New SqlClient.SqlConnection
            Dim csb As New SqlConnectionStringBuilder
            Dim bcmd As SqlCommand
            Dim breader As SqlDataReader

            Dim idkunde As Integer
            csb.DataSource = meltalio.DatabaseServer
            csb.InitialCatalog = meltalio.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = meltalio.DatabaseUser
            csb.Password = meltalio.DatabasePassword
            bcon.ConnectionString = csb.ConnectionString
            bcon.Open()
            meltalio.ladeprozedur = False
            bcmd = New SqlCommand("SELECT * FROM firma", bcon)
            breader = bcmd.ExecuteReader
            While breader.Read
                meltalio.KryptonTextBox2.Text = breader.Item("firma")
                meltalio.KryptonTextBox3.Text = breader.Item("firzus")
                meltalio.KryptonTextBox4.Text = breader.Item("fox")
                meltalio.KryptonTextBox1.Text = breader.Item("strasse")
                meltalio.KryptonTextBox5.Text = breader.Item("plz")
                meltalio.KryptonTextBox6.Text = breader.Item("ort")
                meltalio.KryptonTextBox13.Text = breader.Item("telefon")
                meltalio.KryptonTextBox14.Text = breader.Item("fax")
                meltalio.KryptonTextBox15.Text = breader.Item("email")
                meltalio.KryptonTextBox69.Text = breader.Item("internet")
                meltalio.mahntextbox1.Text = breader.Item("mahn1")
                meltalio.mahntextbox2.Text = breader.Item("mahn2")
                meltalio.KryptonTextBox25.Text = breader.Item("stasteuer").ToString
                meltalio.KryptonTextBox26.Text = breader.Item("stasteuernr").ToString
                meltalio.KryptonTextBox29.Text = breader.Item("stvoranmeldung").ToString
                meltalio.stammdatenruecklastzztb.Text = breader.Item("lastzz").ToString
                meltalio.KryptonTextBox39.Text = breader.Item("kreissparkasse").ToString
                meltalio.KryptonTextBox27.Text = breader.Item("volksbank").ToString
                meltalio.KryptonTextBox28.Text = breader.Item("sparda").ToString
                meltalio.KryptonTextBox88.Text = breader.Item("ust")
                meltalio.KryptonTextBox91.Text = breader.Item("ustid")
                meltalio.KryptonTextBox89.Text = breader.Item("fonr")
                meltalio.KryptonTextBox86.Text = breader.Item("vostnr")
                meltalio.KryptonTextBox85.Text = breader.Item("zhrreg")
                meltalio.KryptonTextBox87.Text = breader.Item("hrnr")
                meltalio.KryptonTextBox84.Text = breader.Item("bew")
                meltalio.KryptonTextBox83.Text = breader.Item("bezwen")
                meltalio.KryptonTextBox57.Text = breader.Item("kbiz").ToString
            End While

            breader.Close()
            bcmd = New SqlCommand("SELECT max(lzz) FROM firma", bcon)
            meltalio.stammdatenruecklasttb.Text = bcmd.ExecuteScalar.ToString
            bcmd = New SqlCommand("SELECT * FROM konten", bcon)
            breader = bcmd.ExecuteReader
            While breader.Read
                meltalio.KryptonTextBox44.Text = breader.Item("kontonr").ToString
                meltalio.KryptonTextBox67.Text = breader.Item("iban1").ToString
                meltalio.KryptonTextBox60.Text = breader.Item("iban2").ToString
                meltalio.KryptonTextBox46.Text = breader.Item("bic").ToString
                meltalio.KryptonTextBox45.Text = breader.Item("ktoinh").ToString
                meltalio.stammskontoprozenttb.Text = breader.Item("pzt").ToString
                meltalio.stammskontotagetb.Text = breader.Item("tzv").ToString
                If meltalio.aktiveskonto = 1 Then
                    meltalio.KryptonTextBox68.Text = breader.Item("verwendungszweck").ToString
                    idkunde = CInt(breader.Item("idkunde"))
                End If

            End While
            breader.Close()
            If meltalio.aktiveskonto = 1 Then
                bcmd = New SqlClient.SqlCommand("SELECT * from kunden where idkunden=" & idkunde, bcon)
                breader = bcmd.ExecuteReader
                While breader.Read
                    meltalio.KryptonLabel78.Text = breader.Item("firma")
                    meltalio.KryptonLabel82.Text = breader.Item("titel")
                    meltalio.KryptonLabel81.Text = breader.Item("vorname")
                    meltalio.KryptonLabel80.Text = breader.Item("name")
                    meltalio.KryptonLabel79.Text = breader.Item("strasse") + "," + breader.Item("plz") + " " + breader.Item("ort")

                End While
                breader.Close()
            End If

            bcmd = New SqlCommand("SELECT * FROM firma", bcon)
            breader = bcmd.ExecuteReader
            While breader.Read
                Select Case breader.Item("geldabbuchen")
                    Case 1
                        meltalio.rgneutextobenrtb.Text = breader.Item("text")
                    Case 2
                        meltalio.rgneutextuntenrtb.Text = breader.Item("text")
                    Case 3
                        meltalio.rglstextobenrtb.Text = breader.Item("text")

                    Case 4
                        meltalio.rglstextuntenrtb.Text = breader.Item("text")

                    Case 5
                        meltalio.rglsrbtextobenrtb.Text = breader.Item("text")
                    Case 6
                        meltalio.rglsrbtextuntenrtb.Text = breader.Item("text")
                    Case 7
                        meltalio.rglsrbbanktextobenrtb.Text = breader.Item("text")
                    Case 8
                        meltalio.rglsrbbanktextuntenrtb.Text = breader.Item("text")
                    Case 9
                        meltalio.sdlstextuntentb.Text = breader.Item("text")

                    Case 10
                        meltalio.sdagtextobentb.Text = breader.Item("text")

                    Case 11
                        meltalio.sdabtextobentb.Text = breader.Item("text")


                End Select
            End While
            breader.Close()
            LoadCustomerGrid()
            meltalio.ladeprozedur = True
            bcon.Close()
            meltalio.KryptonNavigator4.SelectedPage = meltalio.KryptonPage12
        Catch ex As Exception
            ReportError(ex)
        End Try




        meltalio.sdfirmaspeichernbutton.Visible = False
        meltalio.sdmahnwesenspeichernbutton.Visible = False
        meltalio.sdrabattespeichernbutton.Visible = False
        meltalio.sdtextespeichernbutton.Visible = False
    End Sub

    Public Sub LoadFormLists()

        Try
            Dim bcon As New SqlClient.SqlConnection
            Dim csb As New SqlConnectionStringBuilder
            Dim bcmd As SqlCommand
            Dim breader As SqlDataReader
            csb.DataSource = meltalio.DatabaseServer
            csb.InitialCatalog = meltalio.DatabaseName
            csb.IntegratedSecurity = False
            csb.UserID = meltalio.DatabaseUser
            csb.Password = meltalio.DatabasePassword
            bcon.ConnectionString = csb.ConnectionString
            bcon.Open()
            bcmd = New SqlCommand("SELECT iduser FROM users WHERE username=@username", bcon)
            bcmd.Parameters.AddWithValue("@username", FilterUserName())
            meltalio.sortaktuser = bcmd.ExecuteScalar




            Dim aktbuch As Integer
            meltalio.zuordnungsBox.Items.Clear()
            bcmd = New SqlCommand("SELECT * FROM buchungen order by id_b asc", bcon)
            breader = bcmd.ExecuteReader()
            While breader.Read
                meltalio.zuordnungsBox.Items.Add(breader.Item("buchung"))
            End While
            breader.Close()

            bcmd = New SqlCommand("SELECT aktbuch from users where username =@username", bcon)
            bcmd.Parameters.AddWithValue("@username", FilterUserName())
            If IsDBNull(bcmd.ExecuteScalar) Then
                meltalio.filteraktbuch = 1
            Else
                meltalio.filteraktbuch = bcmd.ExecuteScalar
            End If
            Select Case meltalio.filteraktbuch
                Case 1
                    meltalio.KryptonButton17.Values.Image = Resources2.sortname
                    meltalio.KryptonButton15.Values.Image = Resources2.sortnrgrau
                    meltalio.KryptonButton18.Values.Image = Resources2.sortortgrau


                Case 2
                    meltalio.KryptonButton17.Values.Image = Resources2.sortnamegrau
                    meltalio.KryptonButton15.Values.Image = Resources2.sortnr
                    meltalio.KryptonButton18.Values.Image = Resources2.sortortgrau


                Case 3
                    meltalio.KryptonButton17.Values.Image = Resources2.sortnamegrau
                    meltalio.KryptonButton15.Values.Image = Resources2.sortnrgrau
                    meltalio.KryptonButton18.Values.Image = Resources2.sortort


            End Select
            bcmd = New SqlCommand("SELECT aktbuch from users where username =@username", bcon)
            bcmd.Parameters.AddWithValue("@username", FilterUserName())
            aktbuch = bcmd.ExecuteScalar
            If aktbuch = 0 Then
                meltalio.filterboolean = False
                meltalio.filterbutton.Values.Text = ""
                meltalio.filterbutton.Values.Image = Resources2.filter
                If QueryNextNumber() > 0 Then
                    SaveInvoiceRecord()
                End If


            Else
                bcmd = New SqlCommand("SELECT aktbuch from users where username =''", bcon)
                If aktbuch <> bcmd.ExecuteScalar Then
                    meltalio.filterboolean = True
                    meltalio.filterbutton.Values.Text = ""
                    meltalio.filterbutton.Values.Image = Resources2.filteron


                Else
                    meltalio.filterboolean = False
                    meltalio.filterbutton.Values.Text = ""
                    meltalio.filterbutton.Values.Image = Resources2.filter

                End If


            End If
            Dim befehl As String = "SELECT * FROM artikelgruppe order by artbezeichnung asc"
            befehl = befehl & " "
            bcmd = New SqlCommand(befehl, bcon)
            breader = bcmd.ExecuteReader
            meltalio.vertragartikelgruppecombo.Items.Clear()
            While breader.Read
                meltalio.vertragartikelgruppecombo.Items.Add(breader.Item("artbezeichnung"))

            End While

            breader.Close()
            bcmd = New SqlCommand("SELECT * FROM vertraglaufzeiten", bcon)
            breader = bcmd.ExecuteReader
            meltalio.vertraglaufzeitgruppecombo.Items.Clear()
            While breader.Read
                meltalio.vertraglaufzeitgruppecombo.Items.Add(breader.Item("lfzt_bezeichnung"))
            End While
            breader.Close()
            meltalio.vertragbeginnjahrcombo.Items.Clear()
            For i = 2000 To 2100
                meltalio.vertragbeginnjahrcombo.Items.Add(CStr(i))
            Next i
            bcon.Close()
            meltalio.vertragsnavigator.SelectedPage = meltalio.KryptonPage23

            If meltalio.kdstammdatenpage.Visible = True Then
                meltalio.KryptonNavigator1.SelectedPage = meltalio.kdstammdatenpage
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Function FilterUserName() As String
        Dim name As String = If(meltalio.filteruser, "")
        If name.EndsWith("'") Then
            name = name.Substring(0, name.Length - 1)
        End If
        Return name
    End Function

End Module
