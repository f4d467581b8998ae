' Stand-in for SQL Server, not the real thing: TDS data types (MS-TDS 2.2.5): parameter values
' read from RPC requests, column types and values written in results.
Imports System.IO
Imports System.Text

''' <summary>
''' Reads RPC parameter values and writes result column metadata and values for a fixed subset of
''' TDS types; unlike SQL Server, it sends every text column with one fixed collation and fixed
''' maximum lengths rather than the declared ones.
''' </summary>
Public Module TdsValues
    Private ReadOnly Epoch1900 As New Date(1900, 1, 1)
    Public ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H0} ' Latin1_General_CI_AS

    ''' <summary>Reads TYPE_INFO and the value of one RPC parameter; returns a .NET value or DBNull.</summary>
    Public Function ReadParam(r As BinaryReader) As Object
        Dim t = r.ReadByte()
        Select Case t
            Case &H26, &H68, &H6D, &H6F, &H6E, &H24 ' INTN, BITN, FLTN, DATETIMN, MONEYN, GUID
                r.ReadByte()
                Dim len = r.ReadByte()
                If len = 0 Then Return DBNull.Value
                Select Case t
                    Case &H26 : Return If(len = 1, CLng(r.ReadByte()), If(len = 2, CLng(r.ReadInt16()), If(len = 4, CLng(r.ReadInt32()), r.ReadInt64())))
                    Case &H68 : Return r.ReadByte() <> 0
                    Case &H6D : Return If(len = 4, CDbl(r.ReadSingle()), r.ReadDouble())
                    Case &H6F
                        If len = 4 Then Return Epoch1900.AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
                        Return Epoch1900.AddDays(r.ReadInt32()).AddMilliseconds(Math.Round(r.ReadUInt32() * 10 / 3.0))
                    Case &H6E
                        If len = 4 Then Return r.ReadInt32() / 10000D
                        Dim hi = r.ReadInt32(), lo = r.ReadUInt32()
                        Return ((CLng(hi) << 32) Or lo) / 10000D
                    Case Else : Return New Guid(r.ReadBytes(16)).ToString()
                End Select
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                r.ReadByte() : r.ReadByte()
                Dim scale = r.ReadByte(), len = r.ReadByte()
                If len = 0 Then Return DBNull.Value
                Dim positive = r.ReadByte() = 1
                Dim mag(15) As Byte
                r.ReadBytes(len - 1).CopyTo(mag, 0)
                Return New Decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), Not positive, scale)
            Case &H28, &H2A, &H2B ' DATEN, DATETIME2N, DATETIMEOFFSETN
                Dim scale = If(t = &H28, 0, r.ReadByte())
                Dim len = r.ReadByte()
                If len = 0 Then Return DBNull.Value
                Dim timeLen = If(t = &H28, 0, If(scale <= 2, 3, If(scale <= 4, 4, 5)))
                Dim b = r.ReadBytes(len)
                Dim ticks As Long = 0
                For i = timeLen - 1 To 0 Step -1
                    ticks = (ticks << 8) Or b(i)
                Next
                Dim days = b(timeLen) Or (CInt(b(timeLen + 1)) << 8) Or (CInt(b(timeLen + 2)) << 16)
                Return New Date(1, 1, 1).AddDays(days).AddTicks(ticks * CLng(Math.Pow(10, 7 - scale)))
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD ' NVARCHAR, NCHAR, VARCHAR, CHAR, VARBINARY, BINARY
                Dim max = r.ReadUInt16()
                If t <> &HA5 AndAlso t <> &HAD Then r.ReadBytes(5) ' collation
                Dim data As Byte()
                If max = &HFFFF Then
                    data = ReadPlp(r)
                Else
                    Dim len = r.ReadUInt16()
                    data = If(len = &HFFFF, Nothing, r.ReadBytes(len))
                End If
                Return Decode(t, data)
            Case &H63, &H23, &H22 ' NTEXT, TEXT, IMAGE
                r.ReadInt32()
                If t <> &H22 Then r.ReadBytes(5)
                Dim len = r.ReadInt32()
                Return Decode(t, If(len = -1, Nothing, r.ReadBytes(len)))
        End Select
        ' Types outside the cases above, such as time, are rejected here, whereas SQL Server
        ' accepts them as parameters.
        Throw New SqlError(8016, "The incoming parameter has an unsupported TDS data type 0x" & t.ToString("X2") & ".")
    End Function

    Private Function ReadPlp(r As BinaryReader) As Byte()
        If r.ReadUInt64() = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n = r.ReadInt32()
            If n = 0 Then Return ms.ToArray()
            ms.Write(r.ReadBytes(n), 0, n)
        Loop
    End Function

    Private Function Decode(t As Byte, data As Byte()) As Object
        If data Is Nothing Then Return DBNull.Value
        Select Case t
            Case &HE7, &HEF, &H63 : Return Encoding.Unicode.GetString(data)
            ' VARCHAR, CHAR and TEXT bytes are always decoded as Latin-1 and the collation read
            ' with the parameter is ignored, while SQL Server uses the code page of the collation
            ' sent with it.
            Case &HA7, &HAF, &H23 : Return Encoding.Latin1.GetString(data)
            Case Else : Return data
        End Select
    End Function

    ''' <summary>Whether a text/binary column needs the (max) form, i.e. PLP values.</summary>
    Public Function NeedsMax(c As ColDesc, rows As List(Of Object()), i As Integer) As Boolean
        ' The max form is chosen from the lengths of the values in the rows, whereas SQL Server
        ' derives it from the column's declared type.
        If c.Kind = ColKind.NVarChar Then Return rows.Any(Function(r) TypeOf r(i) Is String AndAlso CStr(r(i)).Length > 4000)
        If c.Kind = ColKind.VarBinary Then Return rows.Any(Function(r) TypeOf r(i) Is Byte() AndAlso CType(r(i), Byte()).Length > 8000)
        Return False
    End Function

    Public Sub WriteTypeInfo(w As BinaryWriter, c As ColDesc, max As Boolean)
        Select Case c.Kind
            Case ColKind.Int : w.Write(New Byte() {&H26, 4})
            Case ColKind.BigInt : w.Write(New Byte() {&H26, 8})
            Case ColKind.Bit : w.Write(New Byte() {&H68, 1})
            Case ColKind.Float : w.Write(New Byte() {&H6D, 8})
            Case ColKind.DateTime : w.Write(New Byte() {&H6F, 8})
            ' Length 17 is sent for every precision, where SQL Server sends 5, 9, 13 or 17 bytes
            ' depending on the precision.
            Case ColKind.Dec : w.Write(New Byte() {&H6A, 17, c.Precision, c.Scale})
            Case ColKind.NVarChar
                w.Write(CByte(&HE7)) : w.Write(If(max, &HFFFFUS, 8000US)) : w.Write(Collation)
            Case ColKind.VarBinary
                w.Write(CByte(&HA5)) : w.Write(If(max, &HFFFFUS, 8000US))
        End Select
    End Sub

    Public Sub WriteValue(w As BinaryWriter, c As ColDesc, max As Boolean, v As Object)
        If TypeOf v Is DBNull Then
            If c.Kind = ColKind.NVarChar OrElse c.Kind = ColKind.VarBinary Then
                If max Then w.Write(ULong.MaxValue) Else w.Write(&HFFFFUS)
            Else
                w.Write(CByte(0))
            End If
            Return
        End If
        Select Case c.Kind
            Case ColKind.Int : w.Write(CByte(4)) : w.Write(CInt(v))
            Case ColKind.BigInt : w.Write(CByte(8)) : w.Write(CLng(v))
            Case ColKind.Bit : w.Write(CByte(1)) : w.Write(CByte(If(CBool(v), 1, 0)))
            Case ColKind.Float : w.Write(CByte(8)) : w.Write(CDbl(v))
            Case ColKind.DateTime
                Dim d = CDate(v)
                w.Write(CByte(8)) : w.Write(CInt((d.Date - Epoch1900).TotalDays)) : w.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
            Case ColKind.Dec
                Dim x = CDec(v), m = Math.Abs(x)
                For i = 1 To c.Scale
                    m *= 10D
                Next
                Dim bits = Decimal.GetBits(Decimal.Truncate(m))
                w.Write(CByte(17)) : w.Write(CByte(If(x < 0, 0, 1)))
                w.Write(bits(0)) : w.Write(bits(1)) : w.Write(bits(2)) : w.Write(0)
            Case ColKind.NVarChar, ColKind.VarBinary
                Dim data = If(c.Kind = ColKind.NVarChar, Encoding.Unicode.GetBytes(CStr(v)), CType(v, Byte()))
                If max Then
                    w.Write(CULng(data.Length))
                    If data.Length > 0 Then w.Write(data.Length) : w.Write(data)
                    w.Write(0)
                Else
                    w.Write(CUShort(data.Length)) : w.Write(data)
                End If
        End Select
    End Sub
End Module
