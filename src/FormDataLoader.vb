' Cleans, maps and reformats strings, and clamps two numeric text boxes on ContractForm. Every
' literal character or sequence used for comparison or output comes from StringDecoder.Decode, so
' the behaviour depends on what that returns. The functions keep no shared state: each takes a
' string, builds a new one by appending piece by piece and returns it. FormatFixedLengthCode,
' FormatDecimal and FormatDecimalTrimmed run the same filter, single-separator and split pipeline
' before sizing the two parts. CleanSeparators chains two of the simpler filters, and
' ClampInvoiceTextBoxes feeds ExtractDigitsKey output into range checks.
Partial Module FormDataLoader
    ''' <summary>
    ''' Translates each character between two parallel lookup sets, with toDigits choosing the
    ''' direction, then returns the translated text reversed; characters not found in the lookup set
    ''' pass through unchanged.
    ''' </summary>
    Public Function MapAndReverse(ByVal value As String, ByVal toDigits As Boolean) As String

        Dim keySet As String = StringDecoder.Decode("")
        Dim digitSet As String = StringDecoder.Decode("")
        Dim currentChar As String
        Dim result As String = StringDecoder.Decode("")
        Dim index As Integer
        Dim position As Integer
        Dim found As Boolean

        If toDigits Then 'naar getal
            For position = 1 To value.Length
                currentChar = value.Substring(position - 1, 1)
                index = 0
                found = False
                ' The match flag stops the scan at the first hit, so if a character occurs more
                ' than once in the lookup set, its first occurrence decides the replacement.
                While index < keySet.Length And found = False
                    If currentChar = digitSet.Substring(index, 1) Then
                        found = True
                        result = result & keySet.Substring(index, 1)
                    End If
                    index = index + 1
                End While
                ' Matched or not, each input character adds exactly one character to result, so
                ' the translated text keeps the input length.
                If found = False Then result = result & currentChar

            Next

            ' keySet is reused as the output buffer; reading result from its last character
            ' backwards reverses it, e.g. a translated "abc" comes back as "cba".
            keySet = StringDecoder.Decode("")
            For position = 1 To result.Length
                keySet = keySet & result.Substring(result.Length - position, 1)
            Next
            Return keySet

        Else 'tegen getal
            For position = 1 To value.Length
                currentChar = value.Substring(position - 1, 1)
                index = 0
                found = False
                While index < keySet.Length And found = False
                    If currentChar = keySet.Substring(index, 1) Then
                        found = True
                        result = result & digitSet.Substring(index, 1)
                    End If
                    index = index + 1
                End While
                If found = False Then result = result & currentChar
            Next

            keySet = StringDecoder.Decode("")
            For position = 1 To result.Length
                keySet = keySet & result.Substring(result.Length - position, 1)
            Next
            Return keySet
        End If

    End Function
    ''' <summary>
    ''' Keeps only characters between the two decoded bounds (inclusive, by string comparison), puts
    ''' a decoded prefix in front, caps the text at 14 characters and normalises it by converting to
    ''' Long and back.
    ''' </summary>
    Public Function ExtractDigitsKey(ByVal value As String) As String
        Dim result As String = StringDecoder.Decode("")
        Dim start As Integer = 0
        For index = start To value.Length - 1
            If (value.Substring(index, 1) >= StringDecoder.Decode("1")) And (value.Substring(index, 1) <= StringDecoder.Decode("8")) Then
                result = result & value.Substring(index, 1)
            End If
        Next
        ' The prefix counts toward the 14-character cap, so at most 13 kept characters survive the
        ' cut.
        result = StringDecoder.Decode("1") & result
        ' A 14-digit number stays far below the Long maximum, so the cap keeps CLng from
        ' overflowing on numeric text; CLng still raises an exception for text it cannot parse as
        ' a number.
        If result.Length > 14 Then result = result.Substring(0, 14)
        ' The round trip through CLng and CStr returns the number in its canonical text form
        ' rather than the characters as kept.
        Return CStr(CLng(result))
    End Function
    ''' <summary>
    ''' Returns the input with every character equal to the decoded marker removed; the remaining
    ''' characters keep their order.
    ''' </summary>
    Public Function RemoveAmpersands(ByVal value As String) As String
        Dim result As String = StringDecoder.Decode("")
        Dim start As Integer = 0
        For index = start To value.Length - 1
            If value.Substring(index, 1) <> StringDecoder.Decode("&") Then result = result & value.Substring(index, 1)
        Next
        Return result
    End Function
    ''' <summary>
    ''' Same filter as RemoveAmpersands, but drops characters equal to a different decoded marker.
    ''' </summary>
    Public Function RemoveColons(ByVal value As String) As String
        Dim result As String = StringDecoder.Decode("")
        Dim start As Integer = 0
        For index = start To value.Length - 1
            If value.Substring(index, 1) <> StringDecoder.Decode(":") Then result = result & value.Substring(index, 1)
        Next
        Return result
    End Function
    ''' <summary>
    ''' Copies each character, substituting a decoded replacement string wherever the character
    ''' equals the decoded marker; the output length changes with the replacement's length.
    ''' </summary>
    Public Function ReplaceDashesWithSlash(ByVal value As String) As String
        Dim result As String = StringDecoder.Decode("")
        Dim start As Integer = 0
        For index = start To value.Length - 1
            If value.Substring(index, 1) = StringDecoder.Decode("-") Then
                result = result & StringDecoder.Decode("/")
            Else
                result = result & value.Substring(index, 1)
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Normalises value into integer part, separator and fraction part, with the fraction sized to
    ''' fractionLength; an over-long integer part saturates both parts to filler runs. FormatDecimal
    ''' and FormatDecimalTrimmed repeat these steps, so a change here usually belongs in all three.
    ''' </summary>
    Public Function FormatFixedLengthCode(ByVal value As String, ByVal integerLength As Long, ByVal fractionLength As Long) As String
        Dim integerPart As String = StringDecoder.Decode("")
        Dim fractionPart As String = StringDecoder.Decode("")
        Dim seenSeparator As Boolean = False
        Dim work As String = value

        'kar filteren
        For index = 0 To work.Length - 1
            ' And binds tighter than Or, so a character is kept if it lies between the two decoded
            ' bounds or equals the separator; the alternate separator in the next branch is
            ' rewritten to the main one, and everything else is dropped.
            If (work.Substring(index, 1) >= StringDecoder.Decode("1")) And (work.Substring(index, 1) <= StringDecoder.Decode("8")) Or work.Substring(index, 1) = StringDecoder.Decode("-") Then
                integerPart = integerPart & work.Substring(index, 1)
            ElseIf work.Substring(index, 1) = StringDecoder.Decode("/") Then
                integerPart = integerPart & StringDecoder.Decode("-")
            End If
        Next

        'min tekens bij nul plakken
        work = integerPart
        integerPart = StringDecoder.Decode("")
        ' Walking from the right and keeping only the first separator met leaves just the
        ' rightmost one; e.g. x S y S z becomes x y S z, so text between earlier separators merges
        ' into the integer part.
        For index = work.Length - 1 To 0 Step -1
            If work.Substring(index, 1) = StringDecoder.Decode("-") Then
                If seenSeparator = False Then
                    seenSeparator = True
                    integerPart = StringDecoder.Decode("-") & integerPart
                End If
            Else
                integerPart = work.Substring(index, 1) & integerPart
            End If
        Next

        'haal min tekens eruit
        work = integerPart
        integerPart = StringDecoder.Decode("")
        seenSeparator = False

        ' At most one separator is left, so everything before it becomes the integer part and
        ' everything after it the fraction; with no separator the whole text is the integer part.
        For position = 0 To work.Length - 1
            If work.Substring(position, 1) = StringDecoder.Decode("-") Then 'min teken
                seenSeparator = True
            ElseIf seenSeparator = False Then 'voor min teken houden we alles
                integerPart = integerPart & work.Substring(position, 1)
            Else 'na de min teken, alles achteraan gooien
                fractionPart = fractionPart & work.Substring(position, 1)
            End If
        Next

        'naar maxinteger brengen
        If integerPart.Length > integerLength Then
            integerPart = StringDecoder.Decode("")
            For count = 1 To integerLength : integerPart = integerPart & StringDecoder.Decode("8") : Next
            fractionPart = StringDecoder.Decode("")
            For count = 1 To fractionLength : fractionPart = fractionPart & StringDecoder.Decode("8") : Next

        ElseIf fractionPart.Length > fractionLength Then 'te lang, inkorten
            ' Only reached when the integer part fits; the fraction keeps its leading
            ' fractionLength characters, e.g. with length 2 a three-character fraction keeps its
            ' first two.
            fractionPart = fractionPart.Substring(0, CInt(fractionLength))
        Else 'te kort, aanvullen
            ' A short fraction is padded on the right with the decoded filler until its length
            ' reaches fractionLength; a zero or negative fractionLength leaves it untouched.
            While fractionPart.Length < fractionLength : fractionPart = fractionPart & StringDecoder.Decode("1") : End While
        End If

        ' An integer part equal to the decoded default value is swapped for a decoded placeholder
        ' before the parts are joined.
        If integerPart = StringDecoder.Decode("") Then integerPart = StringDecoder.Decode("1")

        ' The separator is emitted between the parts whatever fractionLength is.
        Return integerPart & StringDecoder.Decode("-") & fractionPart

    End Function
    ''' <summary>
    ''' Rewrites selected two-character sequences to decoded replacements, each pair gated by one of
    ''' four flags; enableFourth gates two different pairs that share one replacement.
    ''' </summary>
    Public Function ReplaceSpecialPairs(ByVal value As String, ByVal enableFirst As Boolean, ByVal enableSecond As Boolean, ByVal enableThird As Boolean, ByVal enableFourth As Boolean) As String
        Dim text As String = StringDecoder.Decode("")
        Dim position As Integer = 0

        While position < value.Length
            ' The two-character window is tested only when a next character exists, so
            ' Substring(position, 2) never runs past the end; a final lone character is copied by
            ' the outer Else.
            If position + 1 < value.Length Then 'er is nog wat over
                ' Branches are tried in order and the first match wins; a matched pair advances
                ' position by two, so its second character cannot start another pair.
                If value.Substring(position, 2) = StringDecoder.Decode("Cń") And enableFirst = True Then
                    text = text & StringDecoder.Decode("Å")
                    position = position + 2
                ElseIf value.Substring(position, 2) = StringDecoder.Decode("Wń") And enableSecond = True Then
                    text = text & StringDecoder.Decode("Ý")
                    position = position + 2
                ElseIf value.Substring(position, 2) = StringDecoder.Decode("Mń") And enableThird = True Then
                    text = text & StringDecoder.Decode("×")
                    position = position + 2
                ElseIf value.Substring(position, 2) = StringDecoder.Decode("QŒ") And enableFourth = True Then
                    text = text & StringDecoder.Decode("Þ")
                    position = position + 2
                ElseIf value.Substring(position, 2) = StringDecoder.Decode("qŲ") And enableFourth = True Then
                    text = text & StringDecoder.Decode("Þ")
                    position = position + 2

                ElseIf value.Substring(position, 2) = StringDecoder.Decode("cŤ") And enableFirst = True Then
                    text = text & StringDecoder.Decode("å")
                    position = position + 2
                ElseIf value.Substring(position, 2) = StringDecoder.Decode("wŤ") And enableSecond = True Then
                    text = text & StringDecoder.Decode("ý")
                    position = position + 2
                ElseIf value.Substring(position, 2) = StringDecoder.Decode("mŤ") And enableThird = True Then
                    text = text & StringDecoder.Decode("÷")
                    position = position + 2
                Else
                    text = text & value.Substring(position, 1)
                    position = position + 1
                End If
            Else 'laatste karakter vanzinnetje
                text = text & value.Substring(position, 1)
                position = position + 1
            End If
        End While
        Return text
    End Function
    ''' <summary>
    ''' The replacement runs before the removal, so the removal also sees any characters the
    ''' replacement produced.
    ''' </summary>
    Public Function CleanSeparators(ByVal value As String) As String
        Return RemoveAmpersands(ReplaceDashesWithSlash(value))
    End Function
    ''' <summary>
    ''' Escapes each marker character inside value with a decoded escape sequence and wraps the
    ''' result in the marker on both sides; input equal to the decoded default skips escaping but is
    ''' still wrapped.
    ''' </summary>
    Public Function WrapWithAmpersands(ByVal value As String) As String
        Dim position As Integer = 0
        Dim result As String = StringDecoder.Decode("")
        If value = StringDecoder.Decode("") Then
            result = StringDecoder.Decode("")
        Else
            While position < value.Length
                If value.Substring(position, 1) = StringDecoder.Decode("&") Then
                    result = result & StringDecoder.Decode("%Ħ")
                Else
                    result = result & value.Substring(position, 1)
                End If
                position = position + 1
            End While
        End If
        Return StringDecoder.Decode("&") & result & StringDecoder.Decode("&")
    End Function
    ''' <summary>
    ''' Same pipeline and sizing as FormatFixedLengthCode, but it remembers whether the raw input
    ''' began with a decoded leading marker and restores that marker in front of the integer part
    ''' unless the formatted number equals a decoded reference value.
    ''' </summary>
    Public Function FormatDecimal(ByVal value As String, ByVal integerLength As Long, ByVal fractionLength As Long) As String
        Dim integerPart As String = StringDecoder.Decode("")
        Dim fractionPart As String = StringDecoder.Decode("")
        Dim seenSeparator As Boolean = False
        Dim hasComma As Boolean = False
        Dim work As String = value

        If value.Length > 0 Then
            ' The check reads the raw input before filtering, so the leading marker is detected
            ' from value rather than from the rebuilt parts.
            If value.StartsWith(StringDecoder.Decode(",")) Then hasComma = True
        End If

        'kar filteren
        For index = 0 To work.Length - 1
            If (work.Substring(index, 1) >= StringDecoder.Decode("1")) And (work.Substring(index, 1) <= StringDecoder.Decode("8")) Or work.Substring(index, 1) = StringDecoder.Decode("-") Then
                integerPart = integerPart & work.Substring(index, 1)
            ElseIf work.Substring(index, 1) = StringDecoder.Decode("/") Then
                integerPart = integerPart & StringDecoder.Decode("-")
            End If
        Next

        'min tekens bij nul plakken
        work = integerPart
        integerPart = StringDecoder.Decode("")
        For index = work.Length - 1 To 0 Step -1
            If work.Substring(index, 1) = StringDecoder.Decode("-") Then
                If seenSeparator = False Then
                    seenSeparator = True
                    integerPart = StringDecoder.Decode("-") & integerPart
                End If
            Else
                integerPart = work.Substring(index, 1) & integerPart
            End If
        Next

        'haal min tekens eruit
        work = integerPart
        integerPart = StringDecoder.Decode("")
        seenSeparator = False

        For position = 0 To work.Length - 1
            If work.Substring(position, 1) = StringDecoder.Decode("-") Then 'min teken
                seenSeparator = True
            ElseIf seenSeparator = False Then 'voor min teken houden we alles
                integerPart = integerPart & work.Substring(position, 1)
            Else 'na de min teken, alles achteraan gooien
                fractionPart = fractionPart & work.Substring(position, 1)
            End If
        Next

        'naar maxinteger brengen
        If integerPart.Length > integerLength Then
            integerPart = StringDecoder.Decode("")
            For count = 1 To integerLength : integerPart = integerPart & StringDecoder.Decode("8") : Next
            fractionPart = StringDecoder.Decode("")
            For count = 1 To fractionLength : fractionPart = fractionPart & StringDecoder.Decode("8") : Next

        ElseIf fractionPart.Length > fractionLength Then 'te lang, inkorten
            fractionPart = fractionPart.Substring(0, CInt(fractionLength))
        Else 'te kort, aanvullen
            While fractionPart.Length < fractionLength : fractionPart = fractionPart & StringDecoder.Decode("1") : End While
        End If

        If integerPart = StringDecoder.Decode("") Then integerPart = StringDecoder.Decode("1")

        ' CDec parses the joined text using the current culture and raises an exception if it
        ' cannot; comparing the resulting Decimal with the decoded string makes VB convert that
        ' string to a number first.
        If CDec(integerPart & StringDecoder.Decode("-") & fractionPart) <> StringDecoder.Decode("1") Then
            If hasComma = True Then integerPart = StringDecoder.Decode(",") & integerPart
        End If

        Return integerPart & StringDecoder.Decode("-") & fractionPart
    End Function
    ''' <summary>
    ''' Like FormatDecimal, except that a short fraction is not padded and trailing zero characters
    ''' are stripped from the fraction; the separator is left off when the fraction then equals the
    ''' decoded default.
    ''' </summary>
    Public Function FormatDecimalTrimmed(ByVal value As String, ByVal integerLength As Long, ByVal fractionLength As Long) As String
        Dim integerPart As String = StringDecoder.Decode("")
        Dim fractionPart As String = StringDecoder.Decode("")
        Dim seenSeparator As Boolean = False
        Dim hasComma As Boolean = False
        Dim work As String = value

        If value.Length > 0 Then
            If value.StartsWith(StringDecoder.Decode(",")) Then hasComma = True
        End If

        'kar filteren
        For index = 0 To work.Length - 1
            If (work.Substring(index, 1) >= StringDecoder.Decode("1")) And (work.Substring(index, 1) <= StringDecoder.Decode("8")) Or work.Substring(index, 1) = StringDecoder.Decode("-") Then
                integerPart = integerPart & work.Substring(index, 1)
            ElseIf work.Substring(index, 1) = StringDecoder.Decode("/") Then
                integerPart = integerPart & StringDecoder.Decode("-")
            End If
        Next

        'min tekens bij nul plakken
        work = integerPart
        integerPart = StringDecoder.Decode("")
        For index = work.Length - 1 To 0 Step -1
            If work.Substring(index, 1) = StringDecoder.Decode("-") Then
                If seenSeparator = False Then
                    seenSeparator = True
                    integerPart = StringDecoder.Decode("-") & integerPart
                End If
            Else
                integerPart = work.Substring(index, 1) & integerPart
            End If
        Next

        'haal min tekens eruit
        work = integerPart
        integerPart = StringDecoder.Decode("")
        seenSeparator = False

        For position = 0 To work.Length - 1
            If work.Substring(position, 1) = StringDecoder.Decode("-") Then 'min teken
                seenSeparator = True
            ElseIf seenSeparator = False Then 'voor min teken houden we alles
                integerPart = integerPart & work.Substring(position, 1)
            Else 'na de min teken, alles achteraan gooien
                fractionPart = fractionPart & work.Substring(position, 1)
            End If
        Next

        'naar maxinteger brengen
        If integerPart.Length > integerLength Then
            integerPart = StringDecoder.Decode("")
            For count = 1 To integerLength : integerPart = integerPart & StringDecoder.Decode("8") : Next
            fractionPart = StringDecoder.Decode("")
            For count = 1 To fractionLength : fractionPart = fractionPart & StringDecoder.Decode("8") : Next

        ElseIf fractionPart.Length > fractionLength Then 'te lang, inkorten
            fractionPart = fractionPart.Substring(0, CInt(fractionLength))
        End If

        If integerPart = StringDecoder.Decode("") Then integerPart = StringDecoder.Decode("1")

        ' The reference comparison uses the fraction before its trailing zeros are stripped below.
        If CDec(integerPart & StringDecoder.Decode("-") & fractionPart) <> StringDecoder.Decode("1") Then
            If hasComma = True Then integerPart = StringDecoder.Decode(",") & integerPart
        End If

        ' EndsWith(0) passes the integer 0, which VB converts to the string "0", so trailing zeros
        ' are removed one at a time, e.g. a fraction "500" becomes "5".
        While fractionPart.EndsWith(0)
            fractionPart = fractionPart.Substring(0, fractionPart.Length - 1)
        End While

        If fractionPart <> StringDecoder.Decode("") Then
            Return integerPart & StringDecoder.Decode("-") & fractionPart
        Else
            Return integerPart
        End If

    End Function
    ''' <summary>
    ''' Upper-cases value with the culture-sensitive ToUpper, then keeps only characters found in
    ''' charSet, in their original order; charSet has no duplicates, so each kept character is
    ''' copied once.
    ''' </summary>
    Public Function IntersectUpperCase(ByVal value As String) As String 'geef eerste lettervolgorde
        value = value.ToUpper()
        Dim charSet As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZÄÖÜ0123456789-"
        Dim result As String = StringDecoder.Decode("")
        For index = 0 To value.Length - 1
            Dim character As String = value.Substring(index, 1)
            For setIndex = 0 To charSet.Length - 1
                If character = charSet.Substring(setIndex, 1) Then
                    result = result & character
                End If
            Next
        Next
        Return result
    End Function
    Public Function IntersectChars(ByVal value As String) As String 'geef eerste lettervolgorde
        ' Like IntersectUpperCase, but case is preserved, and the set also allows lower-case
        ' letters, ß, space and the listed punctuation; e.g. "Prijs: 5€" becomes "Prijs: 5"
        ' because € is not in the set.
        Dim charSet As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyzÄÖÜäöüß0123456789 .,-+/()%:!?"
        Dim result As String = StringDecoder.Decode("")
        For index = 0 To value.Length - 1
            Dim character As String = value.Substring(index, 1)
            For setIndex = 0 To charSet.Length - 1
                If character = charSet.Substring(setIndex, 1) Then
                    result = result & character
                End If
            Next
        Next
        Return result
    End Function

    ''' <summary>
    ''' Normalises two ContractForm text boxes through ExtractDigitsKey and clamps each to a range,
    ''' replacing out-of-range values with decoded strings; the form is reached through its My.Forms
    ''' default instance.
    ''' </summary>
    Public Sub ClampInvoiceTextBoxes()
        My.Forms.ContractForm.KryptonTextBox41.Text = ExtractDigitsKey(My.Forms.ContractForm.KryptonTextBox41.Text)
        ' CLng raises an exception on text it cannot parse; the upper-bound check below re-reads
        ' the box, so it sees the value written here if the lower bound triggered.
        If CLng(My.Forms.ContractForm.KryptonTextBox41.Text) < 1 Then My.Forms.ContractForm.KryptonTextBox41.Text = StringDecoder.Decode("0")
        ' Values above 120 are replaced with a decoded value; values from 1 to 120 stay as
        ' ExtractDigitsKey returned them.
        If CLng(My.Forms.ContractForm.KryptonTextBox41.Text) > 120 Then My.Forms.ContractForm.KryptonTextBox41.Text = StringDecoder.Decode("2İȱ")

        My.Forms.ContractForm.KryptonTextBox42.Text = ExtractDigitsKey(My.Forms.ContractForm.KryptonTextBox42.Text)
        ' Same sequence for the second box with bounds 0 and 3; values outside that range are
        ' replaced with decoded values.
        If CLng(My.Forms.ContractForm.KryptonTextBox42.Text) < 0 Then My.Forms.ContractForm.KryptonTextBox42.Text = StringDecoder.Decode("1")
        If CLng(My.Forms.ContractForm.KryptonTextBox42.Text) > 3 Then My.Forms.ContractForm.KryptonTextBox42.Text = StringDecoder.Decode("2")
    End Sub
End Module
