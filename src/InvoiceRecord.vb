Public Class InvoiceRecord
Implements IDisposable
Public Reference As String
Public CustomerName As String
Public Street As String
Public City As String
Public PostalCode As String
Public Country As String
Public Notes As String
Public Year As Integer
Public Number As Integer
Public Previous As InvoiceRecord
Public [Next] As InvoiceRecord
'IDisposable
    Private disposedValue As Boolean = False ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
