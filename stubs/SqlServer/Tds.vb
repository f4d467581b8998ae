' Stand-in for SQL Server, not the real thing: the server side of TDS 7.4 (MS-TDS) for one client
' connection: PRELOGIN, LOGIN7, SQL batches, RPC sp_executesql, attention.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Public Class TdsConnection
    Private ReadOnly client As TcpClient
    Private ReadOnly net As NetworkStream
    Private ReadOnly sess As New Session()
    Private packetSize As Integer = 4096

    Public Sub New(c As TcpClient)
        client = c
        net = c.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                Select Case type
                    Case &H12 : Send(Prelogin())
                    Case &H10 : Send(Login(msg))
                    Case &H1, &H3 : Send(Request(type, msg, status))
                    Case &H6 ' attention: nothing is running any more, acknowledge it
                        Dim w = Writer()
                        Done(w, &HFD, &H20, 0, 0)
                        Send(w)
                    Case Else : Exit Do
                End Select
            Loop
        Catch ex As Exception ' the client went away, or sent what this stand-in can't read: drop the connection
        Finally
            sess.Close()
            client.Close()
        End Try
    End Sub

    ' ---------------------------------------------------------------- packets
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim body As New MemoryStream()
        Dim first = True
        Do
            Dim h = ReadExactly(8)
            If h Is Nothing Then Return Nothing
            Dim len = (CInt(h(2)) << 8) Or h(3)
            If first Then type = h(0) : status = h(1) : first = False
            Dim p = ReadExactly(len - 8)
            If p Is Nothing Then Return Nothing
            body.Write(p, 0, p.Length)
            If (h(1) And 1) <> 0 Then Return body.ToArray()
        Loop
    End Function

    Private Function ReadExactly(n As Integer) As Byte()
        Dim b(n - 1) As Byte, got = 0
        While got < n
            Dim r = net.Read(b, got, n - got)
            If r <= 0 Then Return Nothing
            got += r
        End While
        Return b
    End Function

    Private Shared Function Writer() As BinaryWriter
        Return New BinaryWriter(New MemoryStream(), Encoding.Unicode)
    End Function

    Private Sub Send(w As BinaryWriter)
        Dim data = CType(w.BaseStream, MemoryStream).ToArray()
        Dim chunk = Math.Min(packetSize, 32767) - 8, off = 0, id As Byte = 1
        Do
            Dim n = Math.Min(chunk, data.Length - off)
            Dim last = off + n >= data.Length
            Dim h As Byte() = {4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, id, 0}
            net.Write(h, 0, 8)
            net.Write(data, off, n)
            off += n : id = CByte((id + 1) And 255)
            If last Then Exit Do
        Loop
        net.Flush()
    End Sub

    ' ---------------------------------------------------------------- login
    Private Function Prelogin() As BinaryWriter
        Dim w = Writer()
        ' option table: VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS; then their data
        Dim opts As Byte()() = {New Byte() {15, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim off = opts.Length * 5 + 1
        For i = 0 To opts.Length - 1
            w.Write(CByte(i)) : WriteBE(w, off) : WriteBE(w, opts(i).Length)
            off += opts(i).Length
        Next
        w.Write(CByte(&HFF))
        For Each o In opts
            w.Write(o)
        Next
        Return w
    End Function

    Private Shared Sub WriteBE(w As BinaryWriter, v As Integer)
        w.Write(CByte(v >> 8)) : w.Write(CByte(v And 255))
    End Sub

    Private Function Login(m As Byte()) As BinaryWriter
        Dim w = Writer()
        Dim str = Function(at As Integer) Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, at), BitConverter.ToUInt16(m, at + 2) * 2)
        Dim size = BitConverter.ToInt32(m, 8)
        ' The password is never read, so any user name logs in as long as the database opens,
        ' unlike SQL Server, which authenticates the login.
        Dim user = str(40), db = str(68)
        If db = "" Then db = "master"
        Try
            sess.Open(db)
        Catch ex As SqlError
            ErrorToken(w, 4060, 11, "Cannot open database """ & db & """ requested by the login. The login failed.")
            ErrorToken(w, 18456, 14, "Login failed for user '" & user & "'.")
            Done(w, &HFD, 2, 0, 0)
            Return w
        End Try
        sess.LoginDatabase = sess.Database
        EnvChange(w, 1, sess.Database, "master")
        EnvCollation(w)
        w.Write(CByte(&HAD)) ' LOGINACK
        Dim prog = "Microsoft SQL Server"
        w.Write(CUShort(1 + 4 + 1 + prog.Length * 2 + 4))
        w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, 4})
        BVarChar(w, prog)
        w.Write(New Byte() {15, 0, 7, &HD0})
        If size >= 512 AndAlso size <= 32767 Then EnvChange(w, 4, size.ToString(), packetSize.ToString()) : packetSize = size
        Done(w, &HFD, 0, 0, 0)
        Return w
    End Function

    ' ---------------------------------------------------------------- requests
    Private Function Request(type As Byte, m As Byte(), status As Byte) As BinaryWriter
        Dim w = Writer()
        Dim pos = BitConverter.ToInt32(m, 0) ' skip ALL_HEADERS
        Dim results As New List(Of StmtResult)
        Dim rpc = type = 3
        Try
            If (status And &H18) <> 0 Then ' the pool hands the connection on: start afresh
                ' Only NOCOUNT and the current database are reset, whereas SQL Server's connection
                ' reset also drops temporary tables and restores the other SET options.
                sess.NoCount = False
                sess.Open(sess.LoginDatabase)
                w.Write(CByte(&HE3)) : w.Write(CUShort(3)) : w.Write(CByte(18)) : w.Write(CByte(0)) : w.Write(CByte(0))
            End If
            If rpc Then
                Dim r As New BinaryReader(New MemoryStream(m, pos, m.Length - pos), Encoding.Unicode)
                Dim nameLen = r.ReadUInt16()
                Dim proc = If(nameLen = &HFFFF, If(r.ReadUInt16() = 10, "sp_executesql", "?"), Encoding.Unicode.GetString(r.ReadBytes(nameLen * 2)))
                r.ReadUInt16() ' option flags
                ' Procedure IDs other than 10 arrive as '?', so sp_prepexec, sp_execute and every
                ' other procedure that SQL Server provides are rejected here.
                If Not proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then Throw New SqlError(2812, "Could not find stored procedure '" & proc & "'.")
                Dim sql As String = Nothing
                Dim ps As New Dictionary(Of String, Object)
                Dim n = 0
                While r.BaseStream.Position < r.BaseStream.Length
                    Dim pname = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
                    ' The output flag is ignored and no RETURNVALUE token is ever written, so
                    ' output parameters come back unchanged, unlike SQL Server.
                    r.ReadByte() ' status flags
                    Dim v = TdsValues.ReadParam(r)
                    If n = 0 Then sql = CStr(v)
                    If n >= 2 Then ps(pname.ToLowerInvariant()) = v ' 0: the statement, 1: the parameter declarations
                    n += 1
                End While
                sess.ExecuteBatch(sql, ps, results)
            Else
                sess.ExecuteBatch(Encoding.Unicode.GetString(m, pos, m.Length - pos), Nothing, results)
            End If
            WriteResults(w, results, rpc, False)
        Catch ex As Exception
            w = Writer()
            WriteResults(w, results, rpc, True)
            ErrorToken(w, If(TypeOf ex Is SqlError, CType(ex, SqlError).Number, 50000), 16, ex.Message)
            If rpc Then
                w.Write(CByte(&H79)) : w.Write(0)
                Done(w, &HFE, 2, 0, 0)
            Else
                Done(w, &HFD, 2, 0, 0)
            End If
        End Try
        Return w
    End Function

    Private Sub WriteResults(w As BinaryWriter, results As List(Of StmtResult), rpc As Boolean, failed As Boolean)
        For k = 0 To results.Count - 1
            Dim r = results(k)
            If r.NewDatabase IsNot Nothing Then EnvChange(w, 1, r.NewDatabase, r.OldDatabase)
            If r.Columns IsNot Nothing Then
                Dim max = r.Columns.Select(Function(c, i) TdsValues.NeedsMax(c, r.Rows, i)).ToArray()
                ColMetadata(w, r.Columns, max)
                For Each row In r.Rows
                    w.Write(CByte(&HD1))
                    For i = 0 To r.Columns.Count - 1
                        TdsValues.WriteValue(w, r.Columns(i), max(i), row(i))
                    Next
                Next
            End If
            Dim more = rpc OrElse failed OrElse k < results.Count - 1
            Dim counted = r.Count >= 0 AndAlso Not sess.NoCount
            Done(w, If(rpc, &HFFS, &HFDS), CUShort(If(more, 1, 0) Or If(counted, &H10, 0)), r.CurCmd, Math.Max(0, r.Count))
        Next
        If failed Then Return
        If rpc Then
            w.Write(CByte(&H79)) : w.Write(0) ' RETURNSTATUS
            ' The return status is always 0.
            Done(w, &HFE, 0, &HE0, 0)
        ElseIf results.Count = 0 Then
            Done(w, &HFD, 0, 0, 0)
        End If
    End Sub

    ' ---------------------------------------------------------------- tokens
    Private Shared Sub Done(w As BinaryWriter, token As Short, status As UShort, cmd As UShort, count As Long)
        w.Write(CByte(token)) : w.Write(status) : w.Write(cmd) : w.Write(count)
    End Sub

    Private Shared Sub BVarChar(w As BinaryWriter, s As String)
        If s.Length > 255 Then s = s.Substring(0, 255)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Shared Sub EnvChange(w As BinaryWriter, type As Byte, newValue As String, oldValue As String)
        w.Write(CByte(&HE3)) : w.Write(CUShort(3 + 2 * (newValue.Length + oldValue.Length)))
        w.Write(type) : BVarChar(w, newValue) : BVarChar(w, oldValue)
    End Sub

    Private Shared Sub EnvCollation(w As BinaryWriter)
        w.Write(CByte(&HE3)) : w.Write(CUShort(3 + Collation.Length))
        w.Write(CByte(7)) : w.Write(CByte(Collation.Length)) : w.Write(Collation) : w.Write(CByte(0))
    End Sub

    Private Shared Sub ErrorToken(w As BinaryWriter, number As Integer, cls As Byte, msg As String)
        If msg.Length > 4000 Then msg = msg.Substring(0, 4000)
        Dim server = "127.0.0.1"
        w.Write(CByte(&HAA))
        w.Write(CUShort(4 + 1 + 1 + 2 + msg.Length * 2 + 1 + server.Length * 2 + 1 + 4))
        w.Write(number) : w.Write(CByte(1)) : w.Write(cls)
        w.Write(CUShort(msg.Length)) : w.Write(Encoding.Unicode.GetBytes(msg))
        BVarChar(w, server) : w.Write(CByte(0)) : w.Write(1)
    End Sub

    Private Shared Sub ColMetadata(w As BinaryWriter, cols As List(Of ColDesc), max As Boolean())
        w.Write(CByte(&H81)) : w.Write(CUShort(cols.Count))
        For i = 0 To cols.Count - 1
            ' Every column is declared nullable, whatever the table says, whereas SQL Server
            ' reports each column's real nullability.
            w.Write(0UI) : w.Write(CUShort(1)) ' user type, flags: nullable
            TdsValues.WriteTypeInfo(w, cols(i), max(i))
            BVarChar(w, cols(i).Name)
        Next
    End Sub
End Class
