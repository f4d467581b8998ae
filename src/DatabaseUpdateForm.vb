' Checks a typed password against the master password of the database selected in ContractForm's
' grid and, after a Yes/No confirmation, runs an embedded SQL script against that database block
' by block. UpdateDatabase reads server, database and company values from the grid's selected
' cells and builds a SQL Server login from a registry key named by another cell. It compares the
' transformed input with mastertbl.masterpass only when dbversion is at least 112. Each script
' block runs only when a number taken from its first line equals the value read from
' someotherblow, and ContractForm's update button is then shown or hidden again.
Imports Microsoft.Win32
Imports ComponentFactory.Krypton.Toolkit
Partial Public Class DatabaseUpdateForm
    Public Sub UpdateDatabase()

        Try
            ' Ampersands are stripped and written back to the textbox before the transform, so the
            ' compared value matches what the box now shows.
            passwordtb.Text = FormDataLoader.RemoveAmpersands(passwordtb.Text)
            Dim passwordmd5 As String = FormDataLoader.MapAndReverse(passwordtb.Text, True)
            Dim db As New SqlClient.SqlConnection
            Dim dbstring As New SqlClient.SqlConnectionStringBuilder
            ' Stays True when dbversion is below 112, so such databases pass without any password
            ' comparison.
            Dim versionflag As Boolean = True
            ' SelectedCells are read by position (2, 4, 5, 6), so a different selection or column
            ' order feeds wrong values into the connection and the version checks.
            Dim companyid As Integer = My.Forms.ContractForm.dbkonfiggrid.SelectedCells(6).Value
            Dim mssqlserver As String = My.Forms.ContractForm.dbkonfiggrid.SelectedCells(4).Value.ToString
            Dim databasename As String = My.Forms.ContractForm.dbkonfiggrid.SelectedCells(5).Value.ToString
            ' The key is opened writable; if it does not exist this returns Nothing, the next line
            ' throws, and the outer handler shows only "Error :/".
            Dim regkey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ContractForm.xuserroot & My.Forms.ContractForm.dbkonfiggrid.SelectedCells(2).Value.ToString, True)
            Dim username As String = regkey.GetValue(ContractForm.xuser).ToString
            Dim password As String = FormDataLoader.MapAndReverse(regkey.GetValue(ContractForm.xpasswort).ToString, False)
            dbstring.DataSource = mssqlserver
            dbstring.InitialCatalog = databasename
            dbstring.IntegratedSecurity = False
            dbstring.UserID = username
            dbstring.Password = password

            db.ConnectionString = dbstring.ConnectionString
            db.Open()
            Dim sqlcammand As New SqlClient.SqlCommand("SELECT dbversion FROM mastertbl", db)

            If sqlcammand.ExecuteScalar >= 112 Then
                sqlcammand = New SqlClient.SqlCommand("SELECT masterpass FROM mastertbl", db)
                If passwordmd5 <> sqlcammand.ExecuteScalar Then
                    versionflag = False 'Password flase 
                End If
            End If


            If versionflag = False Then
                KryptonMessageBox.Show("Falscher Pass!")
            Else
                If KryptonMessageBox.Show("Möchten Sie Ihr Masterpasswort zurücksetzen?", "!", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                    Try
                        Dim prgx As String = Global.App.Resources.Resources2.dbupdate
                        ' Each line is copied into LineBuffer.Lines from index 1, with one leading
                        ' vertical-tab character dropped, and LineCount records how many entries
                        ' are valid.
                        Dim strArray() As String = prgx.Split(vbNewLine)
                        For x As Long = 0 To strArray.Length - 1
                            If strArray(x).StartsWith(vbVerticalTab) = True Then
                                strArray(x) = strArray(x).Substring(1, strArray(x).Length - 1)
                            End If
                            LineBuffer.Lines(x + 1) = strArray(x)
                        Next
                        LineBuffer.LineCount = strArray.Length
                        Dim sqllaststep As String = ""
                        Dim dboldstep As Long
                        Dim updatestring As String
                        Dim i As Long
                        ' A non-blank line starting with the marker opens a new block, and other
                        ' non-blank lines are appended with a newline. The previous block is only
                        ' considered for execution when the next marker arrives, which is why the
                        ' last block needs the separate pass after the loop.
                        For f As Integer = 1 To LineBuffer.LineCount
                            If LineBuffer.Lines(f).Trim() <> "" Then
                                If LineBuffer.Lines(f).StartsWith(".įɷ") = True Then
                                    If sqllaststep <> "" Then
                                        sqlcammand = New SqlClient.SqlCommand("SELECT b FROM someotherblow", db)
                                        dboldstep = sqlcammand.ExecuteScalar

                                        ' The step number is the character at index 3, just after
                                        ' the three-character marker, followed by any digits 1 to
                                        ' 8. For a first line of marker plus "57x", this gives
                                        ' "5", then "7", and stops at "x", giving 57. A 0 or 9
                                        ' after the first digit ends the scan, so "509" gives 5.
                                        updatestring = sqllaststep.Substring(3, 1)
                                        i = 4
                                        While sqllaststep.Substring(i, 1) >= "1" And sqllaststep.Substring(i, 1) <= "8"
                                            updatestring += sqllaststep.Substring(i, 1)
                                            i += 1
                                        End While

                                        ' The block is executed only when its step equals b;
                                        ' otherwise it is skipped silently. A non-numeric
                                        ' character at index 3 makes CLng throw into the inner
                                        ' handler.
                                        If CLng(updatestring) = dboldstep Then
                                            sqlcammand = New SqlClient.SqlCommand(sqllaststep, db)
                                            updatestring = sqlcammand.ExecuteNonQuery()
                                        End If
                                    End If
                                    sqllaststep = LineBuffer.Lines(f) & Environment.NewLine
                                Else
                                    sqllaststep += LineBuffer.Lines(f) & Environment.NewLine
                                End If
                            End If
                        Next
                        ' Applies the same step check to the final block collected by the loop.
                        If sqllaststep <> "" Then
                            sqlcammand = New SqlClient.SqlCommand("SELECT b FROM someotherblow", db)
                            dboldstep = sqlcammand.ExecuteScalar

                            updatestring = sqllaststep.Substring(3, 1)
                            i = 4
                            While sqllaststep.Substring(i, 1) >= "1" And sqllaststep.Substring(i, 1) <= "8"
                                updatestring += sqllaststep.Substring(i, 1)
                                i += 1
                            End While
                            If CLng(updatestring) = dboldstep Then
                                sqlcammand = New SqlClient.SqlCommand(sqllaststep, db)
                                updatestring = sqlcammand.ExecuteNonQuery()
                            End If
                        End If

                        FormDataLoader.VerifyDatabaseVersion(My.Forms.ContractForm.dbkonfiggrid.SelectedCells(2).Value.ToString())

                        sqlcammand = New SqlClient.SqlCommand("SELECT dbversion FROM mastertbl", db)
                        Dim getdbversion As Integer = sqlcammand.ExecuteScalar
                        ' Shows the grid's cell-6 value beside the dbversion read after the script
                        ' ran.
                        KryptonMessageBox.Show("Update auf Version: " & companyid.ToString & ", zeeFAKTUR: " & getdbversion.ToString & "/", "!", MessageBoxButtons.OK)
                        ' Hides the update button only when the grid value equals the new
                        ' dbversion.
                        If companyid = getdbversion Then 'Datenbank up to date
                            My.Forms.ContractForm.dbkupdatebutton.Visible = False
                        End If
                    Catch ex As Exception
                        KryptonMessageBox.Show("Fehler: " + (Environment.NewLine + (Environment.NewLine + ex.ToString)), "!", MessageBoxButtons.OK)
                    End Try

                    ' Runs even after an error in the script, and overrides the visibility set
                    ' above by comparing cell 6 with My.Settings.supporteddbversion.
                    If CInt(My.Forms.ContractForm.dbkonfiggrid.SelectedCells(6).Value) < CInt(My.Settings.supporteddbversion) And My.Forms.ContractForm.dbkonfiggrid.SelectedCells(6).Value.ToString() <> "" Then
                        My.Forms.ContractForm.dbkupdatebutton.Visible = True
                    Else
                        My.Forms.ContractForm.dbkupdatebutton.Visible = False
                    End If
                End If

                ' Reached on any accepted password, whether or not the user chose Yes; after a
                ' wrong password the form stays open for another try.
                My.Forms.ContractForm.Enabled = True
                Me.Close()
            End If
            db.Close()

        Catch ex As Exception
            KryptonMessageBox.Show("Error :/", "!", MessageBoxButtons.OK)
        End Try


    End Sub


    Private Sub passwordtb_KeyPress_1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            UpdateDatabase()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the password box starts the same check and update as the button.
    ''' </summary>
    Private Sub passwordtb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles passwordtb.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            UpdateDatabase()
        End If
    End Sub


    ''' <summary>
    ''' Restores ContractForm's Enabled state, as the success path does, before closing.
    ''' </summary>
    Private Sub nvabbrechenbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nvabbrechenbutton.Click
        My.Forms.ContractForm.Enabled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Brings this form back to the front on every tick while the timer runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.BringToFront()
    End Sub

    Private Sub KryptonButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KryptonButton1.Click
        UpdateDatabase()
    End Sub
End Class
