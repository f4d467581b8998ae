' Breeding import jobs (Z1-Z3) through the program's own code: the breeding panel that the ribbon
' button "Zuchtimport" opens (shown when ContractMode is not 0) starts cleared, with the buttons of
' Z2 and Z3 hidden until an import (Z1) has run; Z1 through its file dialog. Z2 and Z3 open a Yes/No box
' first, and the dispatch panel (X1/X2) reports its loader's failure in a message box: no path
' without a modal window.
Imports Xunit

<Collection("SqlServer")>
Public Class ImportJobTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("zucht")
    End Sub

    <Fact>
    Public Sub The_breeding_panel_opens_cleared_with_the_follow_up_buttons_hidden()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        Dim panel = main.zuchtpanel
        Ui.OnScreen(panel, Sub()
                               panel.Visible = False ' as before the ribbon click
                               main.zuchtimportrtb.Text = "alt"
                               main.etikettenzuchtbutton.Visible = True
                               main.rechnungzuchtbutton.Visible = True
                               Click("ShowBreedingPanel")
                               Assert.True(panel.Visible)
                               Assert.Equal("", main.zuchtimportrtb.Text)
                               Assert.False(main.etikettenzuchtbutton.Visible)
                               Assert.False(main.rechnungzuchtbutton.Visible)
                               Assert.True(main.importzuchtbutton.Visible)
                               Click("CloseBreedingPanel")
                               Assert.False(panel.Visible)
                           End Sub)
    End Sub

    ' Z1: each line after the first of a *.hk file (":"-separated, each field in quotes) becomes a label row, a name with an apostrophe included.
    <Fact>
    Public Sub Z1_a_breeding_file_is_imported_as_labels()
        Dim fields = Enumerable.Range(1, 27).Select(Function(i) If(i = 16, "O'Neill", "f" & i)).Select(Function(f) Chr(34) & f & Chr(34))
        Dim file = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "Kopf" & vbLf & String.Join(":", fields) & vbLf)
        Dim before = CInt(db.Query("zucht", "SELECT COUNT(*) FROM pdftable"))
        AnsweringYes(Sub() Click("ImportBreedFile"), file)
        Assert.Equal(before + 1, CInt(db.Query("zucht", "SELECT COUNT(*) FROM pdftable")))
    End Sub
End Class
