' Stands in for SQL Server: a TDS server on 127.0.0.1 that runs each SQL batch or sp_executesql call on SQLite.
Public Module SqlServer
    Private Db As SqliteConnection
    Private ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    ' Run on its own: mono SqlServer.exe
    Sub Main()
        Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:14330")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ' Loads the schema and seed file (SAFEdb.sql beside the program) into a new in-memory database and serves it on
    ' 127.0.0.1:14330 from a background thread.
    Public Sub Start()
        ' Kept only in memory and rebuilt from SAFEdb.sql at each start, so nothing written
        ' survives a restart, unlike SQL Server.
        Db = New SqliteConnection("Data Source=:memory:")
        Db.Open()
        Using c = Db.CreateCommand()
            c.CommandText = IO.File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SAFEdb.sql"))
            c.ExecuteNonQuery()
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, 14330)
        listener.Start()
        Call New Thread(Sub()
                            Do
                                Dim client = listener.AcceptTcpClient()
                                Call New Thread(Sub() Serve(client)) With {.IsBackground = True}.Start()
                            Loop
                        End Sub) With {.IsBackground = True}.Start()
    End Sub

    Private Sub Serve(client As TcpClient)
        Using client
            Dim s = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim msg = ReadMessage(s, type)
                    If msg Is Nothing Then Exit Do
                    Select Case type
                        Case &H12 : Send(s, PreLogin())
                        ' Any LOGIN7 message is acknowledged without its credentials or database
                        ' being read; SQL Server checks them, while this always reports SAFEdb.
                        Case &H10 : Send(s, LoginAck())
                        Case &H1
                            Dim h = BitConverter.ToInt32(msg, 0)
                            ' The batch goes to SQLite unchanged, so T-SQL that SQLite lacks fails
                            ' here though SQL Server would run it.
                            Send(s, Execute(Encoding.Unicode.GetString(msg, h, msg.Length - h), New Dictionary(Of String, Object), False))
                        Case &H3 : Send(s, Rpc(msg))
                        Case &H6 : Send(s, Tokens(Sub(w) Done(w, &H20, 0, 0, &HFD)))
                        Case Else : Send(s, Tokens(Sub(w) Failure(w, "Unsupported TDS request " & type, &HFD)))
                    End Select
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Private Function ReadMessage(s As Stream, ByRef type As Byte) As Byte()
        Dim ms As New MemoryStream, h(7) As Byte
        Do
            If Not ReadAll(s, h) Then Return Nothing
            type = h(0)
            Dim body(h(2) * 256 + h(3) - 9) As Byte
            If Not ReadAll(s, body) Then Return Nothing
            ms.Write(body, 0, body.Length)
        Loop Until (h(1) And 1) = 1
        Return ms.ToArray()
    End Function

    Private Function ReadAll(s As Stream, b As Byte()) As Boolean
        Dim o = 0
        While o < b.Length
            Dim r = s.Read(b, o, b.Length - o)
            If r <= 0 Then Return False
            o += r
        End While
        Return True
    End Function

    Private Sub Send(s As Stream, data As Byte())
        Dim o = 0, id = 1
        Do
            Dim n = Math.Min(4088, data.Length - o)
            Dim p(n + 7) As Byte
            p(0) = 4 : p(1) = If(o + n >= data.Length, 1, 0) : p(2) = (n + 8) >> 8 : p(3) = (n + 8) And 255 : p(6) = id And 255
            Array.Copy(data, o, p, 8, n)
            s.Write(p, 0, p.Length)
            o += n : id += 1
        Loop Until o >= data.Length
    End Sub

    Private Function Tokens(write As Action(Of BinaryWriter)) As Byte()
        Dim ms As New MemoryStream
        write(New BinaryWriter(ms))
        Return ms.ToArray()
    End Function

    ' PRELOGIN answer: version, encryption not supported, instance ok, no thread id, no MARS.
    Private Function PreLogin() As Byte()
        Dim data As Byte()() = {New Byte() {11, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim ms As New MemoryStream, off = data.Length * 5 + 1
        For i = 0 To data.Length - 1
            ms.Write(New Byte() {i, off >> 8, off And 255, 0, data(i).Length}, 0, 5)
            off += data(i).Length
        Next
        ms.WriteByte(&HFF)
        For Each d In data : ms.Write(d, 0, d.Length) : Next
        Return ms.ToArray()
    End Function

    Private Function LoginAck() As Byte()
        Return Tokens(Sub(w)
                          Dim db = "SAFEdb", name = "Microsoft SQL Server"
                          w.Write(CByte(&HE3)) : w.Write(CUShort(3 + db.Length * 2 + 12)) : w.Write(CByte(1)) : BVarChar(w, db) : BVarChar(w, "master")
                          w.Write(New Byte() {&HE3, 8, 0, 7, 5}) : w.Write(Collation) : w.Write(CByte(0))
                          w.Write(CByte(&HAD)) : w.Write(CUShort(10 + name.Length * 2)) : w.Write(CByte(1))
                          w.Write(New Byte() {&H74, 0, 0, 4}) : BVarChar(w, name) : w.Write(New Byte() {11, 0, 0, 0})
                          Done(w, 0, 0, 0, &HFD)
                      End Sub)
    End Function

    Private Sub BVarChar(w As BinaryWriter, s As String)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub Done(w As BinaryWriter, status As Integer, cmd As Integer, count As Long, token As Byte)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(cmd)) : w.Write(count)
    End Sub

    Private Sub Failure(w As BinaryWriter, msg As String, token As Byte)
        msg = Left(msg, 2000)
        w.Write(CByte(&HAA)) : w.Write(CUShort(27 + msg.Length * 2))
        ' Every failure is reported as error 50000, state 1, severity 16, whereas SQL Server gives
        ' each error its own number.
        w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16)) : w.Write(CUShort(msg.Length)) : w.Write(Encoding.Unicode.GetBytes(msg))
        BVarChar(w, "SAFEdb") : BVarChar(w, "") : w.Write(1)
        Done(w, 2, 0, 0, token)
    End Sub

    ' RPC: only sp_executesql (procedure id 10 or by name); parameter 0 is the statement, 1 the declarations, the rest values.
    Private Function Rpc(msg As Byte()) As Byte()
        Dim r As New BinaryReader(New MemoryStream(msg))
        r.ReadBytes(r.ReadInt32() - 4)
        Dim nameLen = r.ReadUInt16()
        Dim proc = If(nameLen = &HFFFF, CStr(r.ReadUInt16()), Encoding.Unicode.GetString(r.ReadBytes(nameLen * 2)))
        r.ReadUInt16()
        Dim names As New List(Of String), values As New List(Of Object)
        Try
            While r.BaseStream.Position < r.BaseStream.Length
                names.Add(Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2)))
                r.ReadByte()
                values.Add(ReadValue(r))
            End While
        Catch ex As Exception
            Return Tokens(Sub(w) Failure(w, ex.Message, &HFE))
        End Try
        If proc <> "10" AndAlso LCase(proc) <> "sp_executesql" Then Return Tokens(Sub(w) Failure(w, "Unsupported procedure " & proc, &HFE))
        Dim p As New Dictionary(Of String, Object)
        ' Parameter 1's declarations are not read: values reach SQLite with the types they arrived
        ' in, not converted to the declared types as SQL Server does.
        For i = 2 To values.Count - 1 : p(names(i)) = values(i) : Next
        Return Execute(CStr(values(0)), p, True)
    End Function

    ' The parameter types the add-in's values arrive in: integers and (n)varchar text.
    Private Function ReadValue(r As BinaryReader) As Object
        Dim t = r.ReadByte(), n As Integer
        Select Case t
            Case &H30 : n = 1
            Case &H34 : n = 2
            Case &H38 : n = 4
            Case &H7F : n = 8
            Case &H26
                r.ReadByte() : n = r.ReadByte()
                If n = 0 Then Return DBNull.Value
            Case &HE7, &HEF, &HA7, &HAF
                Dim max = r.ReadUInt16()
                r.ReadBytes(5)
                Dim b As Byte()
                If max = &HFFFF Then
                    If r.ReadUInt64() = UInt64.MaxValue Then Return DBNull.Value
                    Dim ms As New MemoryStream, c = r.ReadInt32()
                    While c > 0 : ms.Write(r.ReadBytes(c), 0, c) : c = r.ReadInt32() : End While
                    b = ms.ToArray()
                Else
                    n = r.ReadUInt16()
                    If n = &HFFFF Then Return DBNull.Value
                    b = r.ReadBytes(n)
                End If
                Return If(t = &HE7 OrElse t = &HEF, Encoding.Unicode.GetString(b), Encoding.GetEncoding(1252).GetString(b))
            Case Else : Throw New NotSupportedException("Unsupported parameter type " & t)
        End Select
        Dim v = r.ReadBytes(n)
        Select Case n
            Case 1 : Return v(0)
            Case 2 : Return BitConverter.ToInt16(v, 0)
            Case 4 : Return BitConverter.ToInt32(v, 0)
            Case Else : Return BitConverter.ToInt64(v, 0)
        End Select
    End Function

    Private Function Execute(sql As String, p As Dictionary(Of String, Object), rpc As Boolean) As Byte()
        Dim token As Byte = If(rpc, &HFF, &HFD)
        ' All clients share one SQLite connection and run one request at a time, so transactions
        ' are not kept per session as in SQL Server.
        SyncLock Db
            Try
                Return Tokens(Sub(w)
                                  Using c = Db.CreateCommand()
                                      c.CommandText = sql
                                      For Each kv In p : c.Parameters.AddWithValue(kv.Key, kv.Value) : Next
                                      Using rd = c.ExecuteReader()
                                          Dim sets = 0
                                          Do
                                              If rd.FieldCount > 0 Then WriteResult(w, rd, token) : sets += 1
                                          Loop While rd.NextResult()
                                          ' A reader without result sets ends in one DONE with the
                                          ' total affected count, whereas SQL Server sends one
                                          ' DONE per statement.
                                          If sets = 0 Then Done(w, &H11, &HC5, Math.Max(rd.RecordsAffected, 0), token)
                                      End Using
                                  End Using
                                  If rpc Then
                                      w.Write(CByte(&H79)) : w.Write(0)
                                      Done(w, 0, 0, 0, &HFE)
                                  Else
                                      Done(w, 0, 0, 0, &HFD)
                                  End If
                              End Sub)
            Catch ex As Exception
                Return Tokens(Sub(w) Failure(w, ex.Message, If(rpc, &HFE, &HFD)))
            End Try
        End SyncLock
    End Function

    ' COLMETADATA, ROWs and DONE: integers, floats and nvarchar text (the column types of SAFEdb.sql).
    Private Sub WriteResult(w As BinaryWriter, rd As SqliteDataReader, token As Byte)
        Dim n = rd.FieldCount, types(n - 1) As Type, rows As New List(Of Object())
        For i = 0 To n - 1
            Try
                types(i) = rd.GetFieldType(i)
            Catch
                types(i) = GetType(Object)
            End Try
        Next
        While rd.Read()
            Dim v(n - 1) As Object
            rd.GetValues(v)
            rows.Add(v)
        End While
        Dim kinds(n - 1) As Char
        w.Write(CByte(&H81)) : w.Write(CUShort(n))
        For i = 0 To n - 1
            Dim t = types(i)
            If t Is GetType(Object) Then t = If(rows.Select(Function(v) v(i)).FirstOrDefault(Function(x) Not IsDBNull(x))?.GetType(), GetType(String))
            w.Write(0) : w.Write(CUShort(1))
            Select Case Type.GetTypeCode(t)
                ' Columns are described only as int, bigint, float or nvarchar(max), so values of
                ' other declared types such as decimal or date arrive as one of these.
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32 : kinds(i) = "i"c : w.Write(New Byte() {&H26, 4})
                Case TypeCode.Int64, TypeCode.UInt32, TypeCode.UInt64 : kinds(i) = "l"c : w.Write(New Byte() {&H26, 8})
                Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal : kinds(i) = "f"c : w.Write(New Byte() {&H6D, 8})
                Case Else : kinds(i) = "s"c : w.Write(CByte(&HE7)) : w.Write(CUShort(&HFFFF)) : w.Write(Collation)
            End Select
            BVarChar(w, rd.GetName(i))
        Next
        For Each v In rows
            w.Write(CByte(&HD1))
            For i = 0 To n - 1
                Dim x = v(i)
                If IsDBNull(x) OrElse x Is Nothing Then
                    If kinds(i) = "s"c Then w.Write(UInt64.MaxValue) Else w.Write(CByte(0))
                    Continue For
                End If
                Select Case kinds(i)
                    Case "i"c : w.Write(CByte(4)) : w.Write(CInt(x))
                    Case "l"c : w.Write(CByte(8)) : w.Write(CLng(x))
                    Case "f"c : w.Write(CByte(8)) : w.Write(Val2(x))
                    Case Else
                        Dim b = Encoding.Unicode.GetBytes(CStr(x))
                        w.Write(CULng(b.Length))
                        If b.Length > 0 Then w.Write(b.Length) : w.Write(b)
                        w.Write(0)
                End Select
            Next
        Next
        Done(w, &H11, &HC1, rows.Count, token)
    End Sub

    Private Function Val2(x As Object) As Double
        Dim d As Double
        If TypeOf x Is String Then Return If(Double.TryParse(CStr(x), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d), d, 0)
        Return CDbl(x)
    End Function
End Module
