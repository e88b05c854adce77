' SQL Server の代役 (stand-in for SQL Server): no part of the product, no SQL Server can be had here.
' It speaks enough TDS 7.4 for System.Data.SqlClient on 127.0.0.1 and runs the statements on SQLite.
' 使い方: dotnet run --project stubs/SqlServer -- <port> <script.sql>...
Module SqlServer
    ' 照合順序 (collation), sent at login and with every NVARCHAR
    Private ReadOnly Collation As Byte() = {&H11, &H4, &HD0, 0, 0}
    ''' <summary>
    ''' Every connection shares this one in-memory database, and Execute locks it, so statements
    ''' from different connections run one at a time and all data is gone when the process exits;
    ''' SQL Server runs sessions side by side and keeps its databases.
    ''' </summary>
    Private db As SqliteConnection

    Sub Main(ByVal args() As String)
        db = New SqliteConnection("Data Source=:memory:")
        db.Open()
        For Each script In args.Skip(1)
            Using cmd As New SqliteCommand(File.ReadAllText(script), db)
                cmd.ExecuteNonQuery()
            End Using
        Next

        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("listening on 127.0.0.1," & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client))
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    ''' <summary>
    ''' 1接続分の要求を順に処理する
    ''' </summary>
    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim s As NetworkStream = client.GetStream()
            Do
                Dim type As Byte
                Dim msg As Byte() = ReadMessage(s, type)
                If msg Is Nothing Then Exit Do

                Dim reply As New MemoryStream()
                Dim w As New BinaryWriter(reply)
                Try
                    Select Case type
                        Case &H12 ' PRELOGIN: encryption not supported, so no TLS
                            w.Write(New Byte() {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF,
                                                15, 0, 7, &HD0, 0, 0, 2, 0, 0})
                        Case &H10 ' LOGIN7: any login is taken
                            w.Write(New Byte() {&HE3, 8, 0, 7, 5})
                            w.Write(Collation)
                            w.Write(CByte(0))
                            Dim name As Byte() = Encoding.Unicode.GetBytes("SqlServer stand-in")
                            w.Write(CByte(&HAD))
                            w.Write(CShort(10 + name.Length))
                            w.Write(New Byte() {1, &H74, 0, 0, 4, CByte(name.Length \ 2)})
                            w.Write(name)
                            w.Write(New Byte() {15, 0, 7, &HD0})
                            Done(w, 0, 0)
                        Case 1 ' SQL batch: ALL_HEADERS, then the text
                            Dim start As Integer = BitConverter.ToInt32(msg, 0)
                            Execute(Encoding.Unicode.GetString(msg, start, msg.Length - start), New List(Of KeyValuePair(Of String, Object)), w)
                        Case 3 ' RPC sp_executesql: statement, declarations, then the values
                            Dim params As List(Of KeyValuePair(Of String, Object)) = ReadParameters(msg, BitConverter.ToInt32(msg, 0) + 6)
                            Execute(CStr(params(0).Value), params.Skip(2).ToList(), w)
                        Case Else
                            ' Any other message type gets no reply and the loop just reads the
                            ' next one; SQL Server answers an attention (cancel) message with a
                            ' DONE token, so a client that cancels here gets no acknowledgement.
                            Continue Do
                    End Select
                Catch ex As Exception
                    reply.SetLength(0)
                    ErrorToken(w, ex.Message)
                End Try
                w.Flush()
                Send(s, reply.ToArray())
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' パケットをEOMまで読み、本体をつなげて返す。接続が閉じられた時はNothing
    ''' </summary>
    Private Function ReadMessage(ByVal s As Stream, ByRef type As Byte) As Byte()
        Dim body As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadExact(s, header) Then Return Nothing
            type = header(0)
            Dim data((header(2) * 256 + header(3)) - 9) As Byte
            If Not ReadExact(s, data) Then Return Nothing
            body.Write(data, 0, data.Length)
        Loop Until (header(1) And 1) = 1
        Return body.ToArray()
    End Function

    Private Function ReadExact(ByVal s As Stream, ByVal buffer As Byte()) As Boolean
        Dim got As Integer = 0
        Try
            While got < buffer.Length
                Dim n As Integer = s.Read(buffer, got, buffer.Length - got)
                If n = 0 Then Return False
                got += n
            End While
        Catch ex As IOException
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 応答を4096バイト以下のパケットに分けて送る
    ''' </summary>
    Private Sub Send(ByVal s As Stream, ByVal payload As Byte())
        Dim pos As Integer = 0
        Dim id As Byte = 1
        Do
            Dim size As Integer = Math.Min(4088, payload.Length - pos)
            Dim last As Boolean = pos + size = payload.Length
            s.Write(New Byte() {4, If(last, CByte(1), CByte(0)), CByte((size + 8) >> 8), CByte((size + 8) And 255), 0, 0, id, 0}, 0, 8)
            s.Write(payload, pos, size)
            pos += size
            id = CByte((id + 1) And 255)
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' RPCのパラメータ(名前と値)を読む: INTN, NVARCHAR, NTEXT
    ''' </summary>
    Private Function ReadParameters(ByVal msg As Byte(), ByVal pos As Integer) As List(Of KeyValuePair(Of String, Object))
        Dim params As New List(Of KeyValuePair(Of String, Object))
        While pos < msg.Length
            Dim name As String = Encoding.Unicode.GetString(msg, pos + 1, msg(pos) * 2)
            pos += 1 + msg(pos) * 2 + 1
            Dim type As Byte = msg(pos)
            Dim value As Object = Nothing
            Dim size As Integer
            Select Case type
                Case &H26 ' INTN
                    size = msg(pos + 2)
                    pos += 3
                    Select Case size
                        Case 1 : value = msg(pos)
                        Case 2 : value = BitConverter.ToInt16(msg, pos)
                        Case 4 : value = BitConverter.ToInt32(msg, pos)
                        Case 8 : value = BitConverter.ToInt64(msg, pos)
                    End Select
                Case &HE7 ' NVARCHAR
                    size = BitConverter.ToUInt16(msg, pos + 8)
                    pos += 10
                    If size = &HFFFF Then size = 0 Else value = Encoding.Unicode.GetString(msg, pos, size)
                Case &H63 ' NTEXT
                    size = BitConverter.ToInt32(msg, pos + 10)
                    pos += 14
                    If size = -1 Then size = 0 Else value = Encoding.Unicode.GetString(msg, pos, size)
                Case Else
                    Throw New NotSupportedException("parameter type " & type)
            End Select
            pos += size
            params.Add(New KeyValuePair(Of String, Object)(name, value))
        End While
        Return params
    End Function

    ''' <summary>
    ''' SQLiteで実行し、列情報・行・DONEを書く。ISNULL( だけを IFNULL( に置き換える
    ''' </summary>
    Private Sub Execute(ByVal sql As String, ByVal params As List(Of KeyValuePair(Of String, Object)), ByVal w As BinaryWriter)
        SyncLock db
            ' The replacement is case-sensitive and exact, so isnull( or ISNULL ( with a space
            ' reaches SQLite unchanged.
            Using cmd As New SqliteCommand(sql.Replace("ISNULL(", "IFNULL("), db)
                For Each p In params
                    cmd.Parameters.AddWithValue(p.Key, If(p.Value, DBNull.Value))
                Next
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    Dim rows As New List(Of Object())
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        rows.Add(row)
                    End While
                    If r.FieldCount = 0 Then
                        Done(w, &H10, r.RecordsAffected)
                        Return
                    End If

                    ' 列の型は値から決める: 整数はINTN、それ以外はNVARCHAR
                    Dim isInt(r.FieldCount - 1) As Boolean
                    w.Write(CByte(&H81))
                    w.Write(CShort(r.FieldCount))
                    For i As Integer = 0 To r.FieldCount - 1
                        Dim col As Integer = i
                        ' A column that has no rows, or only NULLs, is described as NVARCHAR, and
                        ' decimal or date values go out as text; SQL Server describes each column
                        ' by its declared type, whatever the values.
                        isInt(i) = TypeOf rows.Select(Function(x) x(col)).FirstOrDefault(Function(v) Not IsDBNull(v)) Is Long
                        w.Write(0)
                        w.Write(CShort(1))
                        If isInt(i) Then
                            w.Write(New Byte() {&H26, 8})
                        Else
                            w.Write(CByte(&HE7))
                            w.Write(CShort(8000))
                            w.Write(Collation)
                        End If
                        w.Write(CByte(r.GetName(i).Length))
                        w.Write(Encoding.Unicode.GetBytes(r.GetName(i)))
                    Next

                    For Each row In rows
                        w.Write(CByte(&HD1))
                        For i As Integer = 0 To row.Length - 1
                            If IsDBNull(row(i)) Then
                                If isInt(i) Then w.Write(CByte(0)) Else w.Write(UShort.MaxValue)
                            ElseIf isInt(i) Then
                                w.Write(CByte(8))
                                w.Write(CLng(row(i)))
                            Else
                                Dim text As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(row(i)))
                                w.Write(CUShort(text.Length))
                                w.Write(text)
                            End If
                        Next
                    Next
                    Done(w, &H10, rows.Count)
                End Using
            End Using
        End SyncLock
    End Sub

    Private Sub Done(ByVal w As BinaryWriter, ByVal status As Short, ByVal count As Long)
        w.Write(CByte(&HFD))
        w.Write(status)
        w.Write(CShort(0))
        w.Write(count)
    End Sub

    ''' <summary>
    ''' エラー(50000, 重大度16)とエラービット付きのDONE: SqlClientはSqlExceptionを投げる
    ''' </summary>
    Private Sub ErrorToken(ByVal w As BinaryWriter, ByVal message As String)
        w.Write(CByte(&HAA))
        w.Write(CShort(14 + message.Length * 2))
        ' Every failure gets this number and the exception text, so code that checks
        ' SqlException.Number sees 50000 here, where SQL Server would send the error's own number.
        w.Write(50000)
        w.Write(New Byte() {1, 16})
        w.Write(CShort(message.Length))
        w.Write(Encoding.Unicode.GetBytes(message))
        w.Write(New Byte() {0, 0})
        w.Write(1)
        Done(w, 2, 0)
    End Sub

End Module
