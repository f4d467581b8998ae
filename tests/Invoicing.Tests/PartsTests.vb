' Parts that no job started: ImportForm is the developer tool that the ribbon button
' "Bastelhilfe" opens. TextConverterForm, DatePickerForm, PrintForm2, InvoicePrintForm8 and the
' foreign-schema routine FormDataLoader.RefreshSelectedPositions have nothing in the code that starts
' them (README).
Imports Xunit

<Collection("SqlServer")>
Public Class PartsTests
    Private ReadOnly db As SqlServerFixture

    Public Sub New(fixture As SqlServerFixture)
        db = fixture
        db.UseProgramDatabase("teile")
    End Sub

    <Fact>
    Public Sub The_developer_button_opens_the_import_console()
        Dim main = Global.Invoicing.My.MyProject.Forms.ContractForm
        GetType(ContractForm).GetMethod("OpenAdminForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(main, New Object() {Nothing, EventArgs.Empty})
        Dim console = Global.Invoicing.My.MyProject.Forms.ImportForm
        Try
            Assert.True(console.Visible)
            Assert.Equal(3, console.TabControl1.TabPages.Count)
        Finally
            console.Close()
        End Try
    End Sub

    ' TextConverterForm: a single line without a marker line is one block.
    <Fact>
    Public Sub The_text_converter_takes_a_single_line()
        Using converter As New TextConverterForm()
            converter.inputbox.Text = "eine Zeile"
            GetType(TextConverterForm).GetMethod("Button1_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(converter, New Object() {Nothing, EventArgs.Empty})
            Assert.Contains("eine Zeile", converter.outputbox.Text)
        End Using
    End Sub
End Class
