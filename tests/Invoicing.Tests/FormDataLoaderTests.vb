' Tests of the text helpers of FormDataLoader that the saving and loading of data rests on.
Imports Xunit

Public Class FormDataLoaderTests

    ' Database passwords are stored in the registry through MapAndReverse(…, True) and read back through MapAndReverse(…, False).
    <Fact>
    Public Sub A_stored_password_reads_back_unchanged()
        For Each pw In {"geheim", "Pa55-wort&x", ""}
            Assert.Equal(pw, FormDataLoader.MapAndReverse(FormDataLoader.MapAndReverse(pw, True), False))
        Next
    End Sub
End Class
