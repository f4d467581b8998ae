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

    ' Texts of the error report (ErrorReportForm) by their code.
    Public Function Txt(ByVal code As String) As String
        Select Case code
            Case "02522" : Return "Bitte beschreiben Sie hier, was Sie zuletzt getan haben."
            Case "02523" : Return "Fehlerbericht Version "
            Case "02524" : Return "Fehlermeldung:"
            Case "02525" : Return "Beschreibung des Anwenders:"
            Case "02526" : Return "Der Fehlerbericht wurde gesendet."
            Case "02527" : Return "Fehlerbericht"
            Case "02528" : Return "Der Fehlerbericht konnte nicht gesendet werden."
        End Select
        Return code
    End Function
End Module
