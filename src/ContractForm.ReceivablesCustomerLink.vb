Imports PdfSharp
Imports PdfSharp.Drawing
Imports ComponentFactory.Krypton.Toolkit
Imports ComponentFactory.Krypton.Navigator
Imports ComponentFactory.Krypton.Ribbon
Imports System.Data.SqlClient


Partial Public Class ContractForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only when IsFeatureBitSet reports bit 1 for BatchId and the clicked label is not empty.
    ''' It looks up the sender row for the selected grid entry, resolves it to a customer number and
    ''' switches the form from the receivables panel to the customer panel for that number.
    ''' </summary>
    Private Sub LoadCustomerFromDatabase(ByVal sender As Object, ByVal e As MouseEventArgs) Handles rwnnamelab.MouseClick
        If FormDataLoader.IsFeatureBitSet(BatchId, 1L) Then


            If Not rwnnamelab.Text = "" Then
                Try
                    Dim Dbverbindung As New SqlConnection
                    Dim DbVerbStr As New SqlConnectionStringBuilder
                    DbVerbStr.DataSource = ServerName
                    DbVerbStr.InitialCatalog = DatabaseName
                    DbVerbStr.IntegratedSecurity = False
                    DbVerbStr.UserID = UserName
                    DbVerbStr.Password = Password
                    Dbverbindung.ConnectionString = DbVerbStr.ConnectionString
                    Dbverbindung.Open()
                    Dim Dbi As New SqlCommand("select sndr_id 'MNr' from tbsender where sndr_sndb_id = @sndbId", Dbverbindung)
                    ' The key comes from the first selected cell of rwngrid. With no selected
                    ' cell, the index throws and the Catch passes the exception to ReportError.
                    Dbi.Parameters.AddWithValue("@sndbId", CStr(rwngrid.SelectedCells(0).Value))
                    ' Id Abfragen und Befüllen
                    Dim DbvarLong As Long
                    ' The scalar is converted with CInt, passed through ExecuteStringQuery and
                    ' then through FindNumberByKey, which returns -1 when it finds nothing.
                    DbvarLong = FormDataLoader.FindNumberByKey(FormDataLoader.ExecuteStringQuery(CInt(Dbi.ExecuteScalar())))
                    ' On -1, pending changes are cleared and SaveInvoiceRecord runs, then the same
                    ' command is executed and resolved once more. A second -1 is kept as it is.
                    If DbvarLong = -1 Then
                        Me.HasPendingChanges = False
                        FormDataLoader.SaveInvoiceRecord()
                        DbvarLong = FormDataLoader.FindNumberByKey(FormDataLoader.ExecuteStringQuery(CInt(Dbi.ExecuteScalar())))
                    End If
                    rwpanel.Visible = False
                    kundenpanel.Visible = True
                    If Me.kdstammdatenpage.Visible Then
                        Me.KryptonNavigator1.SelectedPage = Me.kdstammdatenpage
                    End If
                    Me.verlagspanel.ValuesSecondary.Heading = ""
                    Me.kundenpanel.ValuesPrimary.Heading = ""
                    FormDataLoader.LoadFormLists()
                    ' PositionId must be set before ShowCustomerInvoices, which receives it as its
                    ' argument.
                    PositionId = CInt(DbvarLong)
                    FormDataLoader.ShowCustomerInvoices(PositionId)
                    Dbverbindung.Close()
                Catch ex As Exception
                    FormDataLoader.ReportError(ex)
                End Try
            End If
        End If
    End Sub

End Class
