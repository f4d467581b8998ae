Imports System.Data.SqlClient
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Ribbon
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf



Partial Module FormDataLoader

    ''' <summary>
    ''' Restores the saved settings of the article comparison chart on ContractForm from the
    ''' database, then draws the chart once. It opens one SQL Server connection from the server,
    ''' database and login fields held on ContractForm. It then runs a fixed sequence of scalar
    ''' queries, and each one fills one group of controls: two colours, the month-or-year choice,
    ''' the from and to dates, four optional article slots, and the four slot label colours.
    ''' AutoRefresh is cleared for the whole load and set back just before DrawInvoiceChart, so the
    ''' chart is drawn from the fully restored controls. Any exception goes to ReportError.
    ''' </summary>
    Sub LoadFormState()
        Try
            Dim connection As New SqlClient.SqlConnection

            ' SQL login is used rather than Windows authentication. All four connection values
            ' come from ContractForm, so they must be set there before this routine runs.
            Dim builder As New SqlClient.SqlConnectionStringBuilder
            Dim text As String = StringDecoder.Decode("")

            builder.DataSource = My.Forms.ContractForm.ServerName
            builder.InitialCatalog = My.Forms.ContractForm.DatabaseName
            builder.IntegratedSecurity = False
            builder.UserID = My.Forms.ContractForm.UserName
            builder.Password = My.Forms.ContractForm.Password
            connection.ConnectionString = builder.ConnectionString

            ' This one open connection serves every query below; each step builds a new SqlCommand
            ' on it instead of opening another connection.
            connection.Open()
            My.Forms.ContractForm.AutoRefresh = False
            Dim command As New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            ' The scalar is converted to an Integer and read as a packed ARGB value, so the stored
            ' number must carry the alpha byte; a value whose alpha byte is 0 gives a fully
            ' transparent colour.
            My.Forms.ContractForm.diagavschriftlab.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.ContractForm.diagavhintergrundlab.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            ' Only an exact match with the decoded value selects the month option; any other
            ' result falls through to the year option.
            If command.ExecuteScalar = StringDecoder.Decode("") Then
                My.Forms.ContractForm.diagavmonatradio.Checked = True
            Else
                My.Forms.ContractForm.diagavjahrradio.Checked = True
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            ' A stored date is used without its time part, because .Date drops it. When the column
            ' is NULL, the picker gets a fallback text made of a decoded prefix and the current
            ' year, which VB converts to a Date on assignment.
            If Not IsDBNull(command.ExecuteScalar) Then
                My.Forms.ContractForm.diagavvonpicker.Value = CDate(command.ExecuteScalar).Date
            Else
                My.Forms.ContractForm.diagavvonpicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If
            ' The end date follows the same rule as the start date above, with its own fallback
            ' prefix.
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If Not IsDBNull(command.ExecuteScalar) Then
                My.Forms.ContractForm.diagavbispicker.Value = CDate(command.ExecuteScalar).Date
            Else
                My.Forms.ContractForm.diagavbispicker.Value = StringDecoder.Decode("") & Date.Now.Year.ToString
            End If
            ' Article slot 1 stays unchecked, with its combo and label hidden, when the value is
            ' NULL or the article number is not among the combo's items. Only a listed number
            ' checks the box, shows both controls and selects that entry. For example, a saved
            ' number that is missing from the list is dropped silently, as if none had been saved.
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.ContractForm.diagavartikelnummer1cb.Checked = False
                My.Forms.ContractForm.diagavartikelnummer1combo.Visible = False
                My.Forms.ContractForm.diagavartikelnummer1label.Visible = False
            Else
                Dim articleNumber As String = command.ExecuteScalar
                ' Contains tests equality against the combo's items, so the stored text must equal
                ' an entry exactly for the slot to be restored.
                If My.Forms.ContractForm.diagavartikelnummer1combo.Items.Contains(articleNumber) Then
                    My.Forms.ContractForm.diagavartikelnummer1cb.Checked = True
                    My.Forms.ContractForm.diagavartikelnummer1combo.Visible = True
                    My.Forms.ContractForm.diagavartikelnummer1combo.SelectedItem = articleNumber
                    My.Forms.ContractForm.diagavartikelnummer1label.Visible = True
                Else
                    My.Forms.ContractForm.diagavartikelnummer1cb.Checked = False
                    My.Forms.ContractForm.diagavartikelnummer1combo.Visible = False
                    My.Forms.ContractForm.diagavartikelnummer1label.Visible = False
                End If
            End If

            ' Slots 2 to 4 repeat the slot 1 rule, each with its own query and its own checkbox,
            ' combo and label.
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.ContractForm.diagavartikelnummer2cb.Checked = False
                My.Forms.ContractForm.diagavartikelnummer2combo.Visible = False
                My.Forms.ContractForm.diagavartikelnummer2label.Visible = False
            Else

                Dim articleNumber As String = command.ExecuteScalar
                If My.Forms.ContractForm.diagavartikelnummer2combo.Items.Contains(articleNumber) Then
                    My.Forms.ContractForm.diagavartikelnummer2cb.Checked = True
                    My.Forms.ContractForm.diagavartikelnummer2combo.Visible = True
                    My.Forms.ContractForm.diagavartikelnummer2combo.SelectedItem = articleNumber
                    My.Forms.ContractForm.diagavartikelnummer2label.Visible = True
                Else
                    My.Forms.ContractForm.diagavartikelnummer2cb.Checked = False
                    My.Forms.ContractForm.diagavartikelnummer2combo.Visible = False
                    My.Forms.ContractForm.diagavartikelnummer2label.Visible = False
                End If
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.ContractForm.diagavartikelnummer3cb.Checked = False
                My.Forms.ContractForm.diagavartikelnummer3combo.Visible = False
                My.Forms.ContractForm.diagavartikelnummer3label.Visible = False
            Else

                Dim articleNumber As String = command.ExecuteScalar
                If My.Forms.ContractForm.diagavartikelnummer3combo.Items.Contains(articleNumber) Then
                    My.Forms.ContractForm.diagavartikelnummer3cb.Checked = True
                    My.Forms.ContractForm.diagavartikelnummer3combo.Visible = True
                    My.Forms.ContractForm.diagavartikelnummer3combo.SelectedItem = articleNumber
                    My.Forms.ContractForm.diagavartikelnummer3label.Visible = True
                Else
                    My.Forms.ContractForm.diagavartikelnummer3cb.Checked = False
                    My.Forms.ContractForm.diagavartikelnummer3combo.Visible = False
                    My.Forms.ContractForm.diagavartikelnummer3label.Visible = False
                End If
            End If
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            If IsDBNull(command.ExecuteScalar) Then
                My.Forms.ContractForm.diagavartikelnummer4cb.Checked = False
                My.Forms.ContractForm.diagavartikelnummer4combo.Visible = False
                My.Forms.ContractForm.diagavartikelnummer4label.Visible = False
            Else

                Dim articleNumber As String = command.ExecuteScalar
                If My.Forms.ContractForm.diagavartikelnummer4combo.Items.Contains(articleNumber) Then
                    My.Forms.ContractForm.diagavartikelnummer4cb.Checked = True
                    My.Forms.ContractForm.diagavartikelnummer4combo.Visible = True
                    My.Forms.ContractForm.diagavartikelnummer4combo.SelectedItem = articleNumber
                    My.Forms.ContractForm.diagavartikelnummer4label.Visible = True
                Else
                    My.Forms.ContractForm.diagavartikelnummer4cb.Checked = False
                    My.Forms.ContractForm.diagavartikelnummer4combo.Visible = False
                    My.Forms.ContractForm.diagavartikelnummer4label.Visible = False
                End If
            End If

            ' Label colours are applied to all four slot labels whether or not their slot was
            ' restored as visible. They use the same ARGB conversion as the two colours above.
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.ContractForm.diagavartikelnummer1label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)

            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.ContractForm.diagavartikelnummer2label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)

            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.ContractForm.diagavartikelnummer3label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)
            command = New SqlClient.SqlCommand(StringDecoder.Decode(""), connection)
            My.Forms.ContractForm.diagavartikelnummer4label.BackColor = System.Drawing.Color.FromArgb(command.ExecuteScalar)

            ' AutoRefresh is set back only after every control holds its loaded value, and before
            ' the connection closes and DrawInvoiceChart runs.
            My.Forms.ContractForm.AutoRefresh = True
            connection.Close()
            DrawInvoiceChart()
        Catch ex As Exception
            ' Any failure, from opening the connection to drawing, is passed to ReportError, and
            ' every step after the failing one is skipped.
            ReportError(ex)

        End Try

    End Sub


End Module
