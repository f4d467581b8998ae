Imports System.Data.SqlClient
Imports ComponentFactory.Krypton.Toolkit

Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    Private Sub SaveButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles vaendernbutton.Click
        Call FormDataLoader.ResetSearchBox()
        Dim weiter As Boolean = True
        If vaendernbutton.Text = $"" Then
            If vertraglsradio.Checked = True Then
                Select Case FormDataLoader.GetContractStatus()
                    Case 1
                        KryptonMessageBox.Show($"", $"", MessageBoxButtons.OK)
                        weiter = False
                    Case 2
                        KryptonMessageBox.Show($"", $"", MessageBoxButtons.OK)
                        weiter = False
                End Select
            End If
            If weiter = True Then
                Try
                    Dim txt, txt1, id As String
                    Dim co As New SqlCommand
                    Dim lzgnummer, artnumberlänge As Integer
                    Dim lzgmonat, lzgjahr, anzahlmonate As Integer
                    Dim valydr As Long = 0
                    Dim punktexistiert As Boolean = False

                    txt = vertraglalabel1.Text
                    txt1 = $""
                    id = $""

                    While valydr < txt.Length
                        If txt.Substring(valydr, 1) = $"." Then
                            valydr += 1
                            punktexistiert = True
                        End If
                        If punktexistiert = False Then
                            txt1 = txt1 & txt.Substring(valydr, 1)
                        Else
                            id = id & txt.Substring(valydr, 1)
                        End If
                        valydr += 1
                    End While

                    Dim connection As SqlConnection = New SqlConnection
                    Dim cbs As New SqlConnectionStringBuilder
                    cbs.DataSource = ServerName
                    cbs.InitialCatalog = DatabaseName
                    cbs.IntegratedSecurity = False
                    cbs.UserID = UserName
                    cbs.Password = Password
                    connection.ConnectionString = cbs.ConnectionString
                    connection.Open()

                    co = New SqlCommand($"{vertraglaufzeitgruppecombo.SelectedItem.ToString}&", connection)
                    lzgnummer = co.ExecuteScalar
                    anzahlmonate = vertraglaufzeitdauercombo.SelectedIndex + 1
                    lzgmonat = vertragbeginnmonatcombo.SelectedIndex + 1 + anzahlmonate - 1
                    If lzgmonat > 12 Then
                        lzgmonat = lzgmonat - 12
                        lzgjahr = CInt(vertragbeginnjahrcombo.SelectedItem) + 1
                    Else
                        lzgjahr = vertragbeginnjahrcombo.SelectedItem
                    End If 'lzg jahr berechnen

                    co = New SqlCommand($"{ContractKey}{txt1}", connection)
                    artnumberlänge = co.ExecuteScalar 'download der länge der auftragsnummer

                    txt = $""
                    If vertragaktivbox.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    txt = txt & $"" & vertragbemerkungsbox.Text & $"%ĭ"
                    txt = txt & $"" & artnumberlänge & $"-"
                    txt = txt & $"" & lzgnummer & $"-"
                    txt = txt & $"" & lzgmonat & $"-"
                    txt = txt & $"" & vertragbeginnmonatcombo.SelectedIndex + 1 & $"-"
                    txt = txt & $"" & CStr(vertragbeginnjahrcombo.SelectedItem) & $"-"
                    txt = txt & $"" & lzgjahr & $"-"
                    If vertraggekuendigtcb.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If vertragrgradio.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                        If vertragrgbeilscb.Checked = True Then
                            txt = txt & $""
                        Else
                            txt = txt & $""
                        End If
                    End If
                    txt = txt & $"" & vertragartikelbeschreibungsbox.Text & $"%ĭ"
                    txt = txt & $"" & vertragartikelanzahlbox.Text & $"-"
                    txt = txt & $"" & FormDataLoader.ReplaceDashesWithSlash(vertragartikelpreisbox.Text) & $"-"
                    txt = txt & $"" & FormDataLoader.ReplaceDashesWithSlash(vertragartikelarabattbox.Text) & $"-"
                    txt = txt & $"" & FormDataLoader.ReplaceDashesWithSlash(vertragartikelsrabattbox.Text) & $"-"
                    txt = txt & $"" & FormDataLoader.ReplaceDashesWithSlash(vertragartikelmrabattbox.Text) & $"-"
                    If PrintHeaderCheckBox.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If PrintItemsCheckBox.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If PrintTermsCheckBox.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If PrintSignatureCheckBox.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox052.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox062.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox072.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox08.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox09.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox102.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox11.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    If OptionCheckBox12.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If


                    If AmountTextBox.Visible = True Then txt = txt & $"" & AmountTextBox.Text & "" & CalcFieldBox4.Text & $"%ĭ"

                    txt = txt & $"" & vertragartikelnamebox.Text & $"%ĭ"
                    txt = txt & $"" & FormDataLoader.ReplaceDashesWithSlash(vertragartikelversandbox.Text) & $"-"
                    If vertraglsradio.Checked = True And vertragskontocb.Checked = True Then
                        txt = txt & $"" & FormDataLoader.ReplaceDashesWithSlash(vertragskontotb.Text)
                    Else
                        txt = txt & $""
                    End If
                    If vertraglieferscheincb.Checked = True Then
                        txt = txt & $""
                    Else
                        txt = txt & $""
                    End If
                    txt = txt & $"" & CStr(vertragsgrid.SelectedCells(0).Value)

                    co = New SqlCommand(txt, connection)
                    txt = co.ExecuteNonQuery

                    KryptonMessageBox.Show($"", $"", MessageBoxButtons.OK)
                    Call FormDataLoader.InsertLogEntry($"" & KryptonLabel34.Text)
                    connection.Close()
                Catch ex As Exception
                    Call FormDataLoader.ReportError(ex)
                End Try
            End If

        Else
            vneubutton.Text = $"mŧɴ"
            vaendernbutton.Text = $""
            vertragsgrid.Enabled = True
        End If
        Call FormDataLoader.LoadContractRows()
    End Sub


End Class
