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
    Public Shared aa As String = ""
    Public Shared ao As String = ""
    Public Shared ar As String = ""
    Public Shared at As String = ""
    Public Shared av As String = ""
    Public Shared ax As String = ""
    Public Shared bd As String = ""
    Public Shared be As String = ""
    Public Shared bs As String = ""
    Public Shared c As String = ""
    Public Shared d As String = ""
    Public Shared f As String = ""
    Public Shared g As String = ""
    Public Shared h As String = ""
    Public Shared i As String = ""
    Public Shared z As String = ""
End Class

Public NotInheritable Class App2
    Public Shared dateinummer As String = ""
    Public Shared dateiartikelgruppe As String = ""
End Class
