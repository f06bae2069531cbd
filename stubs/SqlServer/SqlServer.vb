' Stand-in for Microsoft SQL Server, which can't be installed here. It listens on 127.0.0.1:1433,
' loads the .sql files named on its command line into an in-memory SQLite database, and answers
' what Mono's SqlClient sends for sys_ConData's commands over TDS 7.4: PRELOGIN, LOGIN7 and RPC
' sp_executesql with NVARCHAR parameters. Every column comes back as NVARCHAR; an SQL error comes
' back as an ERROR token. No batches, TLS or transactions.
Module SqlServer

    ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Dim db As New SqliteConnection("Data Source=:memory:")

    Sub Main(ByVal args As String())
        db.Open()
        For Each f In args
            ' SQL Server reads N'…' as a Unicode string literal, but SQLite has no such prefix, so
            ' this stub strips it from the loaded scripts, which then run as SQLite SQL rather
            ' than T-SQL.
            Using cmd As New SqliteCommand(Regex.Replace(File.ReadAllText(f), "(?<![\w'])N'", "'"), db)
                cmd.ExecuteNonQuery()
            End Using
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Do
            Dim client = listener.AcceptTcpClient()
            Call New Threading.Thread(Sub() Serve(client)).Start()
        Loop
    End Sub

    Sub Serve(ByVal client As TcpClient)
        Using s = client.GetStream()
            Dim type As Byte, msg As Byte() = Nothing
            Do While ReadMessage(s, type, msg)
                Dim reply As New MemoryStream
                Select Case type
                    Case &H12 ' PRELOGIN: ENCRYPTION is not supported
                        reply.Write({&H1, 0, 6, 0, 1, &HFF, 2}, 0, 7)
                    Case &H10 ' LOGIN7: collation, LOGINACK, DONE
                        reply.Write({&HE3, 8, 0, 7, 5}, 0, 5)
                        reply.Write(Collation, 0, 5)
                        reply.Write({0, &HAD, 10, 0, 1, &H74, 0, 0, 4, 0, 15, 0, 0, 0}, 0, 14)
                        Done(reply, 0, 0)
                    Case &H3
                        Execute(msg, reply)
                    Case Else
                        ' Any other message type, such as a SQL batch, gets no reply at all here,
                        ' whereas SQL Server answers it.
                        Continue Do
                End Select
                Send(s, reply.ToArray())
            Loop
        End Using
        client.Close()
    End Sub

    ' Reads one message, packet by packet, until the packet whose status ends it.
    Function ReadMessage(ByVal s As Stream, ByRef type As Byte, ByRef msg As Byte()) As Boolean
        Dim body As New MemoryStream, header(7) As Byte
        Do
            If Not Fill(s, header) Then Return False
            Dim data((header(2) * 256 + header(3)) - 9) As Byte
            If Not Fill(s, data) Then Return False
            body.Write(data, 0, data.Length)
            type = header(0)
        Loop Until (header(1) And 1) = 1
        msg = body.ToArray()
        Return True
    End Function

    Function Fill(ByVal s As Stream, ByVal buf As Byte()) As Boolean
        Dim n = 0
        Do While n < buf.Length
            Dim r = s.Read(buf, n, buf.Length - n)
            If r = 0 Then Return False
            n += r
        Loop
        Return True
    End Function

    Sub Send(ByVal s As Stream, ByVal body As Byte())
        Dim pos = 0, id As Byte = 1
        Do
            Dim n = Math.Min(4088, body.Length - pos)
            Dim last = pos + n = body.Length
            s.Write({4, If(last, 1, 0), (n + 8) \ 256, (n + 8) Mod 256, 0, 0, id, 0}, 0, 8)
            s.Write(body, pos, n)
            pos += n : id += 1
        Loop Until pos = body.Length
    End Sub

    ' RPC sp_executesql: the statement, its declarations, then the NVARCHAR parameters.
    Sub Execute(ByVal msg As Byte(), ByVal reply As MemoryStream)
        Dim p = BitConverter.ToInt32(msg, 0) + 6
        Dim values As New List(Of KeyValuePair(Of String, String))
        Do While p < msg.Length
            Dim name = Encoding.Unicode.GetString(msg, p + 1, msg(p) * 2)
            p += 1 + msg(p) * 2 + 2 + 2 + 5 ' name, status, E7 and max length, collation
            Dim len = BitConverter.ToUInt16(msg, p)
            values.Add(New KeyValuePair(Of String, String)(name, If(len = &HFFFF, Nothing, Encoding.Unicode.GetString(msg, p + 2, len))))
            p += 2 + If(len = &HFFFF, 0, len)
        Loop
        Dim w As New BinaryWriter(reply, Encoding.Unicode)
        Try
            SyncLock db
                Using cmd As New SqliteCommand(ToSqlite(values(0).Value), db)
                    ' The second parameter, the declaration list, is skipped, so the declared
                    ' types never reach SQLite as they would on SQL Server.
                    For Each v In values.Skip(2)
                        cmd.Parameters.AddWithValue(v.Key, v.Value)
                    Next
                    Using r = cmd.ExecuteReader()
                        w.Write(CByte(&H81)) : w.Write(CShort(r.FieldCount))
                        For i = 0 To r.FieldCount - 1
                            w.Write(0) : w.Write(CShort(1)) : w.Write(CByte(&HE7)) : w.Write(CShort(8000))
                            w.Write(Collation) : w.Write(CByte(r.GetName(i).Length)) : w.Write(r.GetName(i).ToCharArray())
                        Next
                        Dim rows = 0
                        Do While r.Read()
                            w.Write(CByte(&HD1))
                            For i = 0 To r.FieldCount - 1
                                If r.IsDBNull(i) Then
                                    w.Write(CShort(-1))
                                Else
                                    Dim text = Convert.ToString(r.GetValue(i))
                                    w.Write(CShort(text.Length * 2)) : w.Write(text.ToCharArray())
                                End If
                            Next
                            rows += 1
                        Loop
                        Done(reply, &H10, rows)
                    End Using
                End Using
            End SyncLock
        Catch ex As SqliteException
            reply.SetLength(0)
            Dim text = ex.Message
            w.Write(CByte(&HAA)) : w.Write(CShort(4 + 1 + 1 + 2 + text.Length * 2 + 1 + 1 + 4))
            w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16))
            w.Write(CShort(text.Length)) : w.Write(text.ToCharArray()) : w.Write(CShort(0)) : w.Write(0)
            Done(reply, 2, 0)
        End Try
    End Sub

    Sub Done(ByVal reply As Stream, ByVal status As Short, ByVal rows As Long)
        Dim w As New BinaryWriter(reply)
        w.Write(CByte(&HFD)) : w.Write(status) : w.Write(CShort(0)) : w.Write(rows)
    End Sub

    ' T-SQL's "alias = expr" select items become SQLite's "expr AS alias".
    Function ToSqlite(ByVal sql As String) As String
        Dim m = Regex.Match(sql, "^\s*select\s+(.*?)\s+from\s", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If Not m.Success Then Return sql
        ' Only the first select list is rewritten, so an "alias = expr" item in a subquery or a
        ' later SELECT reaches SQLite unchanged, although SQL Server accepts it there.
        Dim items = Regex.Split(m.Groups(1).Value, ",(?![^(]*\))").Select(Function(i) Regex.Replace(i, "^\s*(\w+)\s*=\s*(.+)$", "$2 AS $1", RegexOptions.Singleline))
        Return sql.Substring(0, m.Groups(1).Index) & String.Join(", ", items) & sql.Substring(m.Groups(1).Index + m.Groups(1).Length)
    End Function

End Module
