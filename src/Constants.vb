' Table, column and SQL names that the settings, order and article code reads qualified.
Public NotInheritable Class c
    Public Shared bg As String = ""
    Public Shared bh As String = ""
    Public Shared bi As String = ""
    Public Shared bj As String = ""
    Public Shared bk As String = ""
    Public Shared bl As String = ""
    Public Shared bm As String = ""
    Public Shared bn As String = ""
    Public Shared bo As String = ""
    Public Shared bp As String = ""
    Public Shared bq As String = ""
    Public Shared ds As String = ""
    Public Shared dt As String = ""
End Class

Public NotInheritable Class impex
    Public Shared aa As String = "skontotage"
    Public Shared ao As String = "preis"
    Public Shared ar As String = "rabatt1"
    Public Shared at As String = "rabatt2"
    Public Shared av As String = "rabatt3"
    Public Shared ax As String = "mwst"
    Public Shared bd As String = "SELECT COUNT(*) FROM zefa_anfragetext WHERE lsnr IS NOT NULL AND anr = "
    Public Shared be As String = "SELECT COUNT(*) FROM zefa_anfragetext WHERE rgnr IS NOT NULL AND anr = "
    Public Shared bs As String = "SELECT * FROM Kunden WHERE kundennummer = '"
    Public Shared c As String = "SELECT * FROM zefa_auftragsicht WHERE anr = "
    Public Shared d As String = "nr"
    Public Shared f As String = "VORNAME"
    Public Shared g As String = "strasse"
    Public Shared h As String = "abtim"
    Public Shared i As String = "bemerkung"
    Public Shared z As String = "skontoprozent"
End Class

Public NotInheritable Class App2
    Public Shared dateinummer As String = "artikelnummer"
    Public Shared dateiartikelgruppe As String = "artikelgruppe"
End Class
