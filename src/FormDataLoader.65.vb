' Routines of FormDataLoader that the main form calls and no file held.
Partial Module FormDataLoader

    ' Best-customers chart (FormDataLoader.53).
    Private Const sqlstr_kundenschnittbetrag As String = ""
    Private Const sqlstr_kundenumsatz As String = ""
    Private Const sqlstr_rangliste As String = ""
    Private Const sqlstr_rangliste2 As String = ""
    Private Const sqlstr_rangliste3 As String = ""
    Private Const sqlstr_manuell1 As String = ""
    Private Const sqlstr_manuell21 As String = ""
    Private Const sqlstr_manuell22 As String = ""
    Private Const feldname_zeile_umsatz2 As String = ""

    Public Sub LoadFormDefaults()
    End Sub

    Public Sub LoadInfoPage()
    End Sub

    Public Sub RefreshArticleGallery()
    End Sub

    Public Function Txt(ByVal code As String) As String
        Return code
    End Function
End Module
