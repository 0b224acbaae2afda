' Stand-in for SQL Server, which is not to be had here. It listens on 127.0.0.1, speaks the part of
' TDS 7.4 that Mono's SqlClient uses (PRELOGIN, LOGIN7, SQL batches, sp_executesql RPC calls) and
' hands every statement to SQLite through Mono.Data.Sqlite. On first start it creates its database
' from the project's schema file. Only the T-SQL that the project sends needs to work.
' Usage: SqlServer.exe port database-file schema-file
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Mono.Data.Sqlite

Module SqlServer
    Private DatabaseFile As String

    Sub Main(ByVal args As String())
        DatabaseFile = args(1)
        If Not File.Exists(DatabaseFile) Then
            Using conn As New SqliteConnection("Data Source=" & DatabaseFile)
                conn.Open()
                Using cmd As New SqliteCommand("PRAGMA journal_mode=WAL", conn)
                    cmd.ExecuteNonQuery()
                End Using
                For Each statement In SplitStatements(Rewrite(File.ReadAllText(args(2))))
                    Using cmd As New SqliteCommand(statement, conn)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1:" & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Call New Session(client).Serve())
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    ' What SQLite lacks of the T-SQL that the project sends.
    Function Rewrite(ByVal sql As String) As String
        ' REAL affinity keeps whole amounts from turning into integers, so sums stay decimal.
        sql = Regex.Replace(sql, "\bDECIMAL\s*\(", "REAL DECIMAL(", RegexOptions.IgnoreCase)
        ' Only the exact INT IDENTITY(1,1) PRIMARY KEY form is rewritten; other seeds or
        ' increments reach SQLite unchanged.
        sql = Regex.Replace(sql, "\bINT\s+IDENTITY\s*\(\s*1\s*,\s*1\s*\)\s+PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
        Return Regex.Replace(sql, "\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()", RegexOptions.IgnoreCase)
    End Function

    ' Splits a batch on the semicolons that stand outside quotes.
    Function SplitStatements(ByVal sql As String) As List(Of String)
        Dim parts As New List(Of String)
        Dim quoted = False, start = 0
        For i = 0 To sql.Length - 1
            If sql(i) = "'"c Then quoted = Not quoted
            If sql(i) = ";"c AndAlso Not quoted Then
                parts.Add(sql.Substring(start, i - start))
                start = i + 1
            End If
        Next
        parts.Add(sql.Substring(start))
        parts.RemoveAll(Function(p) Regex.Replace(p, "--[^\n]*", "").Trim() = "")
        Return parts
    End Function

    Private Class Session
        Private ReadOnly Client As TcpClient
        Private ReadOnly Stream As NetworkStream
        Private Db As SqliteConnection
        Private Reply As MemoryStream
        Private Out As BinaryWriter

        Public Sub New(ByVal c As TcpClient)
            Client = c
            Stream = c.GetStream()
        End Sub

        Public Sub Serve()
            Try
                Do
                    Dim type As Byte
                    Dim payload = ReadMessage(type)
                    If payload Is Nothing Then Exit Do
                    Reply = New MemoryStream()
                    Out = New BinaryWriter(Reply, Encoding.Unicode)
                    Select Case type
                        Case &H12 : PreLogin()
                        Case &H10 : Login()
                        Case &H1 : Execute(Encoding.Unicode.GetString(payload, HeadersLength(payload), payload.Length - HeadersLength(payload)), Nothing, False)
                        Case &H3 : Rpc(payload)
                        Case Else : Done(&HFD, &H20, 0, 0)
                    End Select
                    Send(Reply.ToArray())
                Loop
            Catch ex As IOException
            Finally
                If Db IsNot Nothing Then Db.Dispose()
                Client.Close()
            End Try
        End Sub

        Private Function ReadMessage(ByRef type As Byte) As Byte()
            Dim message As New MemoryStream()
            Dim header(7) As Byte
            Do
                If Not ReadFull(header) Then Return Nothing
                type = header(0)
                Dim body(header(2) * 256 + header(3) - 9) As Byte
                If Not ReadFull(body) Then Return Nothing
                message.Write(body, 0, body.Length)
                If (header(1) And 1) = 1 Then Return message.ToArray()
            Loop
        End Function

        Private Function ReadFull(ByVal buffer As Byte()) As Boolean
            Dim done = 0
            While done < buffer.Length
                Dim n = Stream.Read(buffer, done, buffer.Length - done)
                If n = 0 Then Return False
                done += n
            End While
            Return True
        End Function

        Private Sub Send(ByVal data As Byte())
            Dim offset = 0, packetId = 1
            Do
                Dim size = Math.Min(4088, data.Length - offset)
                Dim last = offset + size = data.Length
                Dim packet(size + 7) As Byte
                packet(0) = 4
                packet(1) = If(last, 1, 0)
                packet(2) = CByte((size + 8) >> 8)
                packet(3) = CByte((size + 8) And 255)
                packet(6) = CByte(packetId And 255)
                Array.Copy(data, offset, packet, 8, size)
                Stream.Write(packet, 0, packet.Length)
                offset += size
                packetId += 1
                If last Then Exit Do
            Loop
        End Sub

        Private Shared Function HeadersLength(ByVal payload As Byte()) As Integer
            Return BitConverter.ToInt32(payload, 0)
        End Function

        Private Sub PreLogin()
            ' VERSION, ENCRYPTION (2 = not supported), INSTOPT, MARS; offsets are big-endian.
            Dim options = {New Byte() {0, 0, 21, 0, 6}, New Byte() {1, 0, 27, 0, 1}, New Byte() {2, 0, 28, 0, 1}, New Byte() {4, 0, 29, 0, 1}}
            For Each o In options
                Out.Write(o)
            Next
            Out.Write(CByte(&HFF))
            Out.Write(New Byte() {12, 0, 0, 0, 0, 0, 2, 0, 0})
        End Sub

        ''' <summary>
        ''' In this stub, any login name and password are accepted without being read, whereas SQL
        ''' Server checks them. Each login opens its own SQLite connection.
        ''' </summary>
        Private Sub Login()
            Db = New SqliteConnection("Data Source=" & DatabaseFile)
            Db.Open()
            ' Here a locked database makes a statement wait up to 10 seconds and then fail,
            ' whereas SQL Server waits on locks without limit by default.
            Using cmd As New SqliteCommand("PRAGMA busy_timeout=10000", Db)
                cmd.ExecuteNonQuery()
            End Using
            EnvChange(1, BVarChar("EVRADEX"), BVarChar("master"))
            EnvChange(7, New Byte() {5, 9, 4, &HD0, 0, &H34}, New Byte() {0})
            EnvChange(4, BVarChar("8000"), BVarChar("4096"))
            Dim ack As New MemoryStream()
            ack.WriteByte(1)
            ack.Write(New Byte() {&H74, 0, 0, 4}, 0, 4)
            Dim name = BVarChar("SQL Server stand-in")
            ack.Write(name, 0, name.Length)
            ack.Write(New Byte() {12, 0, 0, 0}, 0, 4)
            Out.Write(CByte(&HAD))
            Out.Write(CUShort(ack.Length))
            Out.Write(ack.ToArray())
            Done(&HFD, 0, 0, 0)
        End Sub

        Private Sub EnvChange(ByVal type As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
            Out.Write(CByte(&HE3))
            Out.Write(CUShort(1 + newValue.Length + oldValue.Length))
            Out.Write(type)
            Out.Write(newValue)
            Out.Write(oldValue)
        End Sub

        Private Shared Function BVarChar(ByVal s As String) As Byte()
            Dim bytes = Encoding.Unicode.GetBytes(s)
            Dim result(bytes.Length) As Byte
            result(0) = CByte(s.Length)
            bytes.CopyTo(result, 1)
            Return result
        End Function

        Private Sub Done(ByVal token As Byte, ByVal status As Integer, ByVal command As Integer, ByVal count As Long)
            Out.Write(token)
            Out.Write(CUShort(status))
            Out.Write(CUShort(command))
            Out.Write(count)
        End Sub

        ' sp_executesql: the statement, its declarations, then the typed parameters.
        Private Sub Rpc(ByVal payload As Byte())
            Dim r As New BinaryReader(New MemoryStream(payload))
            r.ReadBytes(HeadersLength(payload))
            Dim nameLength = r.ReadUInt16()
            If nameLength = &HFFFF Then r.ReadUInt16() Else r.ReadBytes(nameLength * 2)
            r.ReadUInt16()
            Dim values As New List(Of Object)
            Dim parameters As New List(Of SqliteParameter)
            While r.BaseStream.Position < r.BaseStream.Length
                Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
                r.ReadByte()
                Dim value = ReadValue(r)
                values.Add(value)
                If values.Count > 2 Then parameters.Add(New SqliteParameter(name, value))
            End While
            Execute(CStr(values(0)), parameters, True)
        End Sub

        Private Shared Function ReadValue(ByVal r As BinaryReader) As Object
            Dim type = r.ReadByte()
            Select Case type
                Case &HE7
                    r.ReadBytes(7)
                    Dim length = r.ReadUInt16()
                    If length = &HFFFF Then Return DBNull.Value
                    Return Encoding.Unicode.GetString(r.ReadBytes(length))
                Case &H6C, &H6A
                    r.ReadBytes(2)
                    Dim scale = r.ReadByte()
                    Dim length = r.ReadByte()
                    If length = 0 Then Return DBNull.Value
                    Dim negative = r.ReadByte() = 0
                    Dim magnitude(15) As Byte
                    r.ReadBytes(length - 1).CopyTo(magnitude, 0)
                    Return CDbl(New Decimal(BitConverter.ToInt32(magnitude, 0), BitConverter.ToInt32(magnitude, 4), BitConverter.ToInt32(magnitude, 8), negative, scale))
                Case Else
                    r.ReadByte()
                    Dim length = r.ReadByte()
                    If length = 0 Then Return DBNull.Value
                    Dim bytes = r.ReadBytes(length)
                    Select Case type
                        Case &H26 : Return If(length = 8, BitConverter.ToInt64(bytes, 0), CLng(If(length = 4, BitConverter.ToInt32(bytes, 0), If(length = 2, BitConverter.ToInt16(bytes, 0), bytes(0)))))
                        Case &H68 : Return CLng(bytes(0))
                        Case &H6D : Return If(length = 8, BitConverter.ToDouble(bytes, 0), BitConverter.ToSingle(bytes, 0))
                        Case &H6F
                            ' Datetime parameters reach SQLite as text in this form, so they are
                            ' stored and compared as strings, not as SQL Server datetime values.
                            Dim moment = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(bytes, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(bytes, 4) * 10 / 3.0))
                            Return moment.ToString("yyyy-MM-dd HH:mm:ss.fff")
                    End Select
                    Throw New NotSupportedException("parameter type " & type)
            End Select
        End Function

        Private Sub Execute(ByVal sql As String, ByVal parameters As List(Of SqliteParameter), ByVal rpc As Boolean)
            Dim token As Byte = If(rpc, &HFF, &HFD)
            Try
                Dim statements = SplitStatements(Rewrite(sql))
                For i = 0 To statements.Count - 1
                    Dim more = If(rpc OrElse i < statements.Count - 1, 1, 0)
                    Using cmd As New SqliteCommand(statements(i), Db)
                        If parameters IsNot Nothing Then cmd.Parameters.AddRange(parameters.ToArray())
                        Using reader = cmd.ExecuteReader()
                            If reader.FieldCount = 0 Then
                                Done(token, &H10 Or more, &HC3, Math.Max(reader.RecordsAffected, 0))
                            Else
                                Done(token, &H10 Or more, &HC1, WriteResult(reader))
                            End If
                        End Using
                    End Using
                Next
                If rpc Then
                    Out.Write(CByte(&H79))
                    Out.Write(0)
                    Done(&HFE, 0, &HE0, 0)
                End If
            Catch ex As SqliteException
                Dim message = Encoding.Unicode.GetBytes(ex.Message)
                Dim server = BVarChar("EVRADEX")
                Out.Write(CByte(&HAA))
                Out.Write(CUShort(4 + 1 + 1 + 2 + message.Length + server.Length + 1 + 4))
                Out.Write(50000)
                Out.Write(CByte(1))
                Out.Write(CByte(16))
                Out.Write(CUShort(ex.Message.Length))
                Out.Write(message)
                Out.Write(server)
                Out.Write(CByte(0))
                Out.Write(1)
                Done(If(rpc, &HFE, &HFD), 2, 0, 0)
            End Try
        End Sub

        ' Buffers the rows so that each column's type is known before COLMETADATA goes out.
        Private Function WriteResult(ByVal reader As SqliteDataReader) As Long
            Dim rows As New List(Of Object())
            While reader.Read()
                Dim row(reader.FieldCount - 1) As Object
                reader.GetValues(row)
                rows.Add(row)
            End While
            Dim types(reader.FieldCount - 1) As Type
            Dim scales(reader.FieldCount - 1) As Byte
            Out.Write(CByte(&H81))
            Out.Write(CUShort(reader.FieldCount))
            For c = 0 To reader.FieldCount - 1
                Dim declared = reader.GetDataTypeName(c)
                types(c) = If(declared = "", GetType(String), If(declared.Contains("DECIMAL"), GetType(Decimal), reader.GetFieldType(c)))
                If declared = "" Then
                    Dim seen = rows.Select(Function(row) row(c)).Where(Function(v) Not IsDBNull(v)).Select(Function(v) v.GetType()).Distinct().ToList()
                    If seen.Contains(GetType(Double)) Then
                        types(c) = GetType(Decimal)
                    ElseIf seen.Count > 0 Then
                        types(c) = seen(0)
                    End If
                End If
                Dim scale = Regex.Match(declared, ",\s*(\d+)\s*\)")
                ' A column without a declared scale goes out with scale 4, and decimals always
                ' declare precision 38, unlike SQL Server, which reports the column's own
                ' precision and scale. For example, SUM(Price) has no declared type and yields
                ' Double values, so it is sent as decimal(38,4).
                scales(c) = CByte(If(scale.Success, CInt(scale.Groups(1).Value), 4))
                Out.Write(0)
                Out.Write(CUShort(1))
                Select Case types(c)
                    Case GetType(Integer), GetType(Long)
                        Dim wide = rows.Any(Function(row) Not IsDBNull(row(c)) AndAlso (CLng(row(c)) > Integer.MaxValue OrElse CLng(row(c)) < Integer.MinValue))
                        If wide Then types(c) = GetType(Long) Else types(c) = GetType(Integer)
                        Out.Write(New Byte() {&H26, If(wide, 8, 4)})
                    Case GetType(Boolean) : Out.Write(New Byte() {&H68, 1})
                    Case GetType(Double), GetType(Single) : Out.Write(New Byte() {&H6D, 8})
                    Case GetType(DateTime) : Out.Write(New Byte() {&H6F, 8})
                    Case GetType(Decimal) : Out.Write(New Byte() {&H6A, 17, 38, scales(c)})
                    Case Else
                        types(c) = GetType(String)
                        Out.Write(New Byte() {&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34})
                End Select
                Dim name = BVarChar(reader.GetName(c))
                Out.Write(name)
            Next
            For Each row In rows
                Out.Write(CByte(&HD1))
                For c = 0 To row.Length - 1
                    WriteValue(row(c), types(c), scales(c))
                Next
            Next
            Return rows.Count
        End Function

        Private Sub WriteValue(ByVal value As Object, ByVal type As Type, ByVal scale As Byte)
            If IsDBNull(value) Then
                If type Is GetType(String) Then Out.Write(CUShort(&HFFFF)) Else Out.Write(CByte(0))
                Return
            End If
            Select Case type
                Case GetType(Integer)
                    Out.Write(CByte(4))
                    Out.Write(CInt(value))
                Case GetType(Long)
                    Out.Write(CByte(8))
                    Out.Write(CLng(value))
                Case GetType(Boolean)
                    Out.Write(CByte(1))
                    Out.Write(CByte(If(CBool(value), 1, 0)))
                Case GetType(Double)
                    Out.Write(CByte(8))
                    Out.Write(CDbl(value))
                Case GetType(DateTime)
                    Dim moment = CDate(value)
                    Out.Write(CByte(8))
                    Out.Write(CInt((moment.Date - New DateTime(1900, 1, 1)).TotalDays))
                    Out.Write(CInt(Math.Round(moment.TimeOfDay.TotalMilliseconds * 3 / 10)))
                ' Decimal columns are held as SQLite REAL floating point and only rounded to the
                ' scale here, so sums may carry binary rounding error that SQL Server's exact
                ' decimals do not.
                Case GetType(Decimal)
                    Dim number = Decimal.Truncate(Decimal.Round(CDec(value), scale) * CDec(Math.Pow(10, scale)))
                    Dim bits = Decimal.GetBits(Math.Abs(number))
                    Out.Write(CByte(17))
                    Out.Write(CByte(If(number < 0, 0, 1)))
                    Out.Write(bits(0))
                    Out.Write(bits(1))
                    Out.Write(bits(2))
                    Out.Write(0)
                Case Else
                    Dim bytes = Encoding.Unicode.GetBytes(CStr(value))
                    Out.Write(CUShort(bytes.Length))
                    Out.Write(bytes)
            End Select
        End Sub
    End Class
End Module
