' Table, column and SQL names that the settings, order and article code reads qualified.
Public NotInheritable Class c
    ''' <summary>
    ''' Shared, writable fields rather than constants, so any of them can be reassigned at run time
    ''' and every reader then sees the new value.
    ''' </summary>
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

''' <summary>
''' Column names and SQL prefixes for orders, order positions and customers, judged by the tables
''' and columns they name; as Shared fields they can be reassigned at run time.
''' </summary>
Public NotInheritable Class impex
    Public Shared CashDiscountDaysColumn As String = "skontotage"
    Public Shared PriceColumn As String = "preis"
    Public Shared Discount1Column As String = "rabatt1"
    Public Shared Discount2Column As String = "rabatt2"
    Public Shared Discount3Column As String = "rabatt3"
    Public Shared VatColumn As String = "mwst"
    ''' <summary>
    ''' These four SQL members are only prefixes: the caller must append the order number (anr) to
    ''' get a complete statement.
    ''' </summary>
    Public Shared CountDeliveredPositionsSql As String = "SELECT COUNT(*) FROM zefa_anfragetext WHERE lsnr IS NOT NULL AND anr = "
    Public Shared CountInvoicedPositionsSql As String = "SELECT COUNT(*) FROM zefa_anfragetext WHERE rgnr IS NOT NULL AND anr = "
    ''' <summary>
    ''' This prefix ends inside an opened quote, so the caller must append the customer number and
    ''' also the closing quote.
    ''' </summary>
    Public Shared SelectCustomerSql As String = "SELECT * FROM Kunden WHERE kundennummer = '"
    Public Shared SelectOrderViewSql As String = "SELECT * FROM zefa_auftragsicht WHERE anr = "
    Public Shared CustomerNumberColumn As String = "nr"
    Public Shared FirstNameColumn As String = "VORNAME"
    Public Shared StreetColumn As String = "strasse"
    Public Shared OrderDateColumn As String = "abtim"
    Public Shared RemarkColumn As String = "bemerkung"
    Public Shared CashDiscountPercentColumn As String = "skontoprozent"
End Class

''' <summary>
''' Names of the article number and article group columns, held as writable Shared strings like the
''' fields above.
''' </summary>
Public NotInheritable Class App2
    Public Shared dateinummer As String = "artikelnummer"
    Public Shared dateiartikelgruppe As String = "artikelgruppe"
End Class
