Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf



Partial Module FormDataLoader

    Sub LoadFormState()
        Try
            Dim connection As New SqlClient.SqlConnection

            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim text As String = StringDecoder.Decode("")

            builder.DataSource = My.Forms.zeefaktur.DatabaseServer
            builder.InitialCatalog = My.Forms.zeefaktur.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.zeefaktur.DatabaseUser
            builder.Password = My.Forms.zeefaktur.DatabasePassword
            connection.ConnectionString = builder.ConnectionString

            connection.Open()
            My.Forms.zeefaktur.IsInitialized = False
            Dim command As New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.zeefaktur.diagavschriftlab.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.zeefaktur.diagavhintergrundlab.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If command.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.zeefaktur.diagavmonatradio.Checked = True
            Else
                My.Forms.zeefaktur.diagavjahrradio.Checked = True
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If Not IsDBNull(command.ExecuteScalar) Then
                My.Forms.zeefaktur.diagavvonpicker.Value = CDate(command.ExecuteScalar).Date
            Else
                My.Forms.zeefaktur.diagavvonpicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If Not IsDBNull(command.ExecuteScalar) Then
                My.Forms.zeefaktur.diagavbispicker.Value = CDate(command.ExecuteScalar).Date
            Else
                My.Forms.zeefaktur.diagavbispicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.zeefaktur.diagavartikelnummer1cb.Checked = False
                My.Forms.zeefaktur.diagavartikelnummer1combo.Visible = False
                My.Forms.zeefaktur.diagavartikelnummer1label.Visible = False
            Else
                Dim articleNumber As String = command.ExecuteScalar
                If My.Forms.zeefaktur.diagavartikelnummer1combo.Items.Contains(articleNumber) Then
                    My.Forms.zeefaktur.diagavartikelnummer1cb.Checked = True
                    My.Forms.zeefaktur.diagavartikelnummer1combo.Visible = True
                    My.Forms.zeefaktur.diagavartikelnummer1combo.SelectedItem = articleNumber
                    My.Forms.zeefaktur.diagavartikelnummer1label.Visible = True
                Else
                    My.Forms.zeefaktur.diagavartikelnummer1cb.Checked = False
                    My.Forms.zeefaktur.diagavartikelnummer1combo.Visible = False
                    My.Forms.zeefaktur.diagavartikelnummer1label.Visible = False
                End If
            End If

            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.zeefaktur.diagavartikelnummer2cb.Checked = False
                My.Forms.zeefaktur.diagavartikelnummer2combo.Visible = False
                My.Forms.zeefaktur.diagavartikelnummer2label.Visible = False
            Else

                Dim articleNumber As String = command.ExecuteScalar
                If My.Forms.zeefaktur.diagavartikelnummer2combo.Items.Contains(articleNumber) Then
                    My.Forms.zeefaktur.diagavartikelnummer2cb.Checked = True
                    My.Forms.zeefaktur.diagavartikelnummer2combo.Visible = True
                    My.Forms.zeefaktur.diagavartikelnummer2combo.SelectedItem = articleNumber
                    My.Forms.zeefaktur.diagavartikelnummer2label.Visible = True
                Else
                    My.Forms.zeefaktur.diagavartikelnummer2cb.Checked = False
                    My.Forms.zeefaktur.diagavartikelnummer2combo.Visible = False
                    My.Forms.zeefaktur.diagavartikelnummer2label.Visible = False
                End If
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.zeefaktur.diagavartikelnummer3cb.Checked = False
                My.Forms.zeefaktur.diagavartikelnummer3combo.Visible = False
                My.Forms.zeefaktur.diagavartikelnummer3label.Visible = False
            Else

                Dim articleNumber As String = command.ExecuteScalar
                If My.Forms.zeefaktur.diagavartikelnummer3combo.Items.Contains(articleNumber) Then
                    My.Forms.zeefaktur.diagavartikelnummer3cb.Checked = True
                    My.Forms.zeefaktur.diagavartikelnummer3combo.Visible = True
                    My.Forms.zeefaktur.diagavartikelnummer3combo.SelectedItem = articleNumber
                    My.Forms.zeefaktur.diagavartikelnummer3label.Visible = True
                Else
                    My.Forms.zeefaktur.diagavartikelnummer3cb.Checked = False
                    My.Forms.zeefaktur.diagavartikelnummer3combo.Visible = False
                    My.Forms.zeefaktur.diagavartikelnummer3label.Visible = False
                End If
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.zeefaktur.diagavartikelnummer4cb.Checked = False
                My.Forms.zeefaktur.diagavartikelnummer4combo.Visible = False
                My.Forms.zeefaktur.diagavartikelnummer4label.Visible = False
            Else

                Dim articleNumber As String = command.ExecuteScalar
                If My.Forms.zeefaktur.diagavartikelnummer4combo.Items.Contains(articleNumber) Then
                    My.Forms.zeefaktur.diagavartikelnummer4cb.Checked = True
                    My.Forms.zeefaktur.diagavartikelnummer4combo.Visible = True
                    My.Forms.zeefaktur.diagavartikelnummer4combo.SelectedItem = articleNumber
                    My.Forms.zeefaktur.diagavartikelnummer4label.Visible = True
                Else
                    My.Forms.zeefaktur.diagavartikelnummer4cb.Checked = False
                    My.Forms.zeefaktur.diagavartikelnummer4combo.Visible = False
                    My.Forms.zeefaktur.diagavartikelnummer4label.Visible = False
                End If
            End If

            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.zeefaktur.diagavartikelnummer1label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)

            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.zeefaktur.diagavartikelnummer2label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)

            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.zeefaktur.diagavartikelnummer3label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.zeefaktur.diagavartikelnummer4label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)

            My.Forms.zeefaktur.IsInitialized = True
            connection.Close()
            DrawInvoiceChart()
        Catch ex As Exception
            ReportError(ex)

        End Try

    End Sub


End Module
