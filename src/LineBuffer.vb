Imports System.IO
Module LineBuffer
    Public LineCount As Long
    ''' <summary>
    ''' Slot 0 stays unused because LoadLines stores the first line at index 1 and SaveLines starts
    ''' reading at index 1.
    ''' </summary>
    Public Lines(9999999) As String

    Public Sub LoadLines(ByVal path As String)
        Dim reader As New StreamReader(path, System.Text.Encoding.Default)
        Dim line As String : line = reader.ReadLine
        ' Resetting the count lets a reload replace the previous contents.
        LineCount = 0
        Do Until line Is Nothing
            LineCount = LineCount + 1
            Lines(LineCount) = line
            line = reader.ReadLine
        Loop
        reader.Close()
    End Sub

    Public Sub SaveLines(ByVal path As String)
        Dim index As Long
        Dim writer As New StreamWriter(path, False, System.Text.Encoding.Default)
        ' Only the first LineCount entries are written, so leftover lines from a longer earlier
        ' load are never saved.
        For index = 1 To LineCount
            writer.WriteLine(Lines(index))
        Next
        writer.Close()
    End Sub

End Module
