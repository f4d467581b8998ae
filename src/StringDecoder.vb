''' <summary>
''' Rebuilds a string character by character, XORing each character's low byte with its distance
''' from the string's end and its high byte with its index, then returns the interned result.
''' </summary>
Public Class StringDecoder


    Public Shared Function Decode(ByVal playText As String) As String
        Dim textLength As Integer = playText.Length
        ' An empty input gives a zero-length array, so the loop is skipped.
        Dim charOut(textLength - 1) As Char
        For byteIn As Integer = 0 To charOut.Length - 1
            Dim inChar As Integer = AscW(playText(byteIn))

            ' For a 3-character input at index 0, &H0141 becomes low &H41 Xor 3 = &H42 and high
            ' &H01 Xor 0 = &H01, giving &H0142.
            Dim first As Byte = CByte((inChar Xor (textLength - byteIn)) And &HFF)
            Dim second As Byte = CByte(((inChar >> 8) Xor byteIn) And &HFF)

            charOut(byteIn) = ChrW((CInt(second) << 8) Or first)
        Next byteIn
        Dim playReturn As New [String](charOut)


        ' Interning makes equal decoded results share one instance.
        Return String.Intern(playReturn)
    End Function
End Class
