' The queue rows that the queueing jobs write (A8 quotes, A13 orders, W6 invoice copies, A10/A16 delivery notes) as
' the print-queue panel lists them. The jobs themselves end in (or start with) a message box, so
' the rows are written here by SQL with the column list and values of the jobs' statements.
Imports Xunit

<Collection("SqlServer")>
Public Class QueueTests
    Private ReadOnly db As SqlServerFixture
    Private ReadOnly main As ContractForm = Global.Invoicing.My.MyProject.Forms.ContractForm

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        If db.UseProgramDatabase("queue") Then
            For Each q In {"'Preislisten'", "'Laufzettel'", "'GS3-P und 5-L'", "'Klarsichthüllen'"}
                db.Execute("queue", "INSERT INTO rechnung (geschaeft, versandfertig, bezahlt, bezahltebox, rechnungsnummer, rechnungsjahr, ps, Datum, Kunde) VALUES (" & q & ", 'false', 0, 'Ne', '', '', '', '15.12.2026', 5001)")
            Next
        End If
        FormDataLoader.LoadDocumentGrids()
    End Sub

    ' A8, A13, W6, A10/A16: each queued document is counted and listed only in the tab of its kind.
    <Fact>
    Public Sub Queued_documents_are_counted_in_their_tabs()
        Assert.StartsWith("Preislisten - 1 ", main.KryptonPage62.Text)
        Assert.StartsWith("Laufzettel - 1 ", main.KryptonPage59.Text)
        Assert.StartsWith("GS3-P und 5-L - 1 ", main.KryptonPage47.Text)
        Assert.StartsWith("Klarsichthüllen - 1 ", main.KryptonPage17.Text)
        Assert.Equal("5001", main.agkdruckgrid.Rows.Cast(Of Windows.Forms.DataGridViewRow).Single().Cells(0).Value.ToString())
    End Sub

End Class
