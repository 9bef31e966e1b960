' Part of the SQL Server stand-in: one client connection speaking TDS 7.4 (PRELOGIN without encryption, LOGIN7,
' SQL batch, RPC with sp_executesql or a procedure's name and output parameters, ATTENTION), each statement
' run on a MariaDB connection opened with the client's SQL login.
Imports System.Data
Imports System.Net.Sockets
Imports MySqlConnector

''' <summary>
''' Plays the server side of one client connection. Run reads each client message and sends it to
''' login, batch, RPC or attention handling. The handlers write their tokens into the shared output
''' buffer, and Flush sends everything written as one reply. Login has to succeed first, because
''' every later request runs on the MariaDB connection it opens. Statements go through TSql, Execute
''' turns MariaDB's result sets into TDS tokens, and each procedure's parameter list is looked up
''' once per database and kept in a cache that all sessions share.
''' </summary>
Class TdsSession
    Private Const PacketSize As Integer = 4096
    ''' <summary>Cyrillic_General_CI_AS (LCID 0x419, code page 1251): the collation sent for every string.</summary>
    Private Shared ReadOnly Collation As Byte() = {&H19, &H4, &HD0, &H0, &H0}
    ''' <summary>Declared parameters ({name, mode}) of each procedure, by database.procedure.</summary>
    Private Shared ReadOnly Declarations As New Dictionary(Of String, List(Of String()))
    Private Shared ReadOnly Trace As Boolean = Environment.GetEnvironmentVariable("SQLSERVER_TRACE") <> ""

    Private ReadOnly client As TcpClient
    Private ReadOnly net As NetworkStream
    Private ReadOnly outp As New MemoryStream()
    Private ReadOnly w As BinaryWriter
    Private db As MySqlConnection
    Private packetId As Byte

    ''' <summary>How a column or an output value goes back: kind int/bit/dec/flt/dtm/str/bin.</summary>
    Private Class Col
        Public Name As String = "", Kind As String, Size As Integer, Scale As Integer, Max As Boolean
    End Class

    ''' <summary>An RPC parameter as the client sent it.</summary>
    Private Class RpcParam
        Public Name As String, Value As Object, IsOutput As Boolean, Type As Integer, MaxLen As Integer, Scale As Integer
    End Class

    Sub New(c As TcpClient)
        client = c
        net = c.GetStream()
        w = New BinaryWriter(outp)
    End Sub

    Sub Run()
        Try
            Dim type As Integer, data As Byte() = Nothing
            Do While ReadMessage(type, data)
                Select Case type
                    Case 18 : w.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF, 11, 0, 0, 0, 0, 0, 2, 0, 0})
                    Case 16 : If Not Login(data) Then Flush() : Exit Do
                    Case 1 : Batch(data)
                    Case 3 : Rpc(data)
                    Case 6 : Done(&HFD, &H20, 0, 0)
                    Case Else
                        ' Bulk load and transaction manager requests get only this error here,
                        ' unlike SQL Server, which carries them out.
                        ErrorToken(50000, 16, "Request type " & type & " is not supported by the stand-in.")
                        Done(&HFD, 2, 0, 0)
                End Select
                Flush()
            Loop
        Catch ex As Exception
            If Not TypeOf ex Is IOException Then Console.WriteLine(ex)
        Finally
            If db IsNot Nothing Then db.Dispose()
            client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Integer, ByRef data As Byte()) As Boolean
        Dim ms As New MemoryStream(), hdr(7) As Byte
        Do
            If Not ReadFull(hdr) Then Return False
            type = hdr(0)
            Dim body(hdr(2) * 256 + hdr(3) - 9) As Byte
            If Not ReadFull(body) Then Return False
            ms.Write(body, 0, body.Length)
        Loop Until (hdr(1) And 1) = 1
        data = ms.ToArray()
        Return True
    End Function

    Private Function ReadFull(buf As Byte()) As Boolean
        Dim got As Integer = 0
        Do While got < buf.Length
            Dim n As Integer = net.Read(buf, got, buf.Length - got)
            If n <= 0 Then Return False
            got += n
        Loop
        Return True
    End Function

    ''' <summary>Sends what was written as one reply (packet type 4), in packets of at most PacketSize bytes.</summary>
    Private Sub Flush()
        Dim all As Byte() = outp.ToArray()
        outp.SetLength(0)
        Dim pos As Integer = 0
        Do While pos < all.Length
            Dim n As Integer = Math.Min(PacketSize - 8, all.Length - pos)
            Dim last As Boolean = pos + n >= all.Length
            net.Write(New Byte() {4, If(last, 1, 0), (n + 8) >> 8, (n + 8) And 255, 0, 0, packetId, 0}, 0, 8)
            net.Write(all, pos, n)
            packetId = CByte((packetId + 1) And 255)
            pos += n
        Loop
    End Sub

    ' ---- login ----

    Private Function Login(d As Byte()) As Boolean
        Dim user As String = LoginText(d, 40), database As String = LoginText(d, 68)
        Dim pw As Byte() = New Byte(BitConverter.ToUInt16(d, 46) * 2 - 1) {}
        For i As Integer = 0 To pw.Length - 1
            Dim b As Integer = d(BitConverter.ToUInt16(d, 44) + i) Xor &HA5
            pw(i) = CByte(((b << 4) Or (b >> 4)) And 255)
        Next
        Dim cs As New MySqlConnectionStringBuilder With {.Server = MariaHost, .Port = CUInt(MariaPort), .UserID = user,
            .Password = Encoding.Unicode.GetString(pw), .Database = database, .AllowUserVariables = True,
            .ConvertZeroDateTime = True, .CharacterSet = "utf8mb4", .SslMode = MySqlSslMode.None}
        Try
            db = New MySqlConnection(cs.ConnectionString)
            db.Open()
        Catch ex As Exception
            ErrorToken(18456, 14, "Login failed for user '" & user & "'. " & ex.Message)
            Done(&HFD, 2, 0, 0)
            Return False
        End Try
        EnvChange(1, BVarChar(database), BVarChar("master"))
        EnvChange(7, Bytes(Sub(b)
                               b.Write(CByte(5)) : b.Write(Collation)
                           End Sub), New Byte() {0})
        ' The packet size is always reported and used as 4096, whatever size the client asks for
        ' in LOGIN7, unlike SQL Server, which normally grants the requested size.
        EnvChange(4, BVarChar(CStr(PacketSize)), BVarChar(CStr(PacketSize)))
        WriteToken(&HAD, Bytes(Sub(b)
                                   b.Write(New Byte() {1, &H74, 0, 0, 4})
                                   b.Write(BVarChar("Microsoft SQL Server"))
                                   b.Write(New Byte() {11, 0, 0, 0})
                               End Sub))
        Done(&HFD, 0, 0, 0)
        Return True
    End Function

    Private Shared Function LoginText(d As Byte(), at As Integer) As String
        Return Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, at), BitConverter.ToUInt16(d, at + 2) * 2)
    End Function

    ' ---- requests ----

    Private Sub Batch(d As Byte())
        Dim skip As Integer = BitConverter.ToInt32(d, 0)
        RunText(Encoding.Unicode.GetString(d, skip, d.Length - skip), New List(Of RpcParam), False)
    End Sub

    Private Sub Rpc(d As Byte())
        Dim pos As Integer = BitConverter.ToInt32(d, 0)
        Dim proc As String
        Dim nameLen As Integer = BitConverter.ToUInt16(d, pos)
        If nameLen = &HFFFF Then
            proc = If(BitConverter.ToUInt16(d, pos + 2) = 10, "sp_executesql", "#" & BitConverter.ToUInt16(d, pos + 2))
            pos += 4
        Else
            proc = Encoding.Unicode.GetString(d, pos + 2, nameLen * 2)
            pos += 2 + nameLen * 2
        End If
        pos += 2
        Dim pars As New List(Of RpcParam)
        Try
            ' Only the first RPC of a request is run, because reading stops at the batch
            ' separator. SQL Server runs each RPC of a batched request in turn.
            Do While pos < d.Length AndAlso d(pos) <> &HFF AndAlso d(pos) <> &HFE AndAlso d(pos) <> &H80
                pars.Add(ReadParam(d, pos))
            Loop
        Catch ex As Exception
            ErrorToken(50000, 16, ex.Message)
            Done(&HFE, 2, 0, 0)
            Return
        End Try
        If proc = "sp_executesql" Then
            ' The second sp_executesql argument, the parameter definition list, is skipped without
            ' being read, unlike SQL Server, which checks the passed parameters against it.
            RunText(CStr(pars(0).Value), pars.GetRange(Math.Min(2, pars.Count), pars.Count - Math.Min(2, pars.Count)), True)
        Else
            Dim parts() As String = proc.Split("."c)
            RunProc(parts(parts.Length - 1).Trim("["c, "]"c), pars)
        End If
    End Sub

    ''' <summary>Text (a batch or sp_executesql's statement): a procedure call becomes CALL, the rest is translated.</summary>
    Private Sub RunText(sql As String, pars As List(Of RpcParam), isRpc As Boolean)
        Dim cmd As New MySqlCommand(Nothing, db)
        Try
            Dim proc As String = Nothing, args As List(Of String()) = Nothing
            If TSql.ParseExec(sql, proc, args) Then
                cmd.CommandText = TSql.BuildCall(proc, args, Declared(proc))
            Else
                cmd.CommandText = TSql.Translate(sql)
            End If
        Catch ex As Exception
            Fail(ex, sql, isRpc)
            Return
        End Try
        For Each p As RpcParam In pars
            cmd.Parameters.AddWithValue(p.Name, p.Value)
        Next
        Execute(cmd, isRpc, Nothing)
    End Sub

    ''' <summary>CommandType.StoredProcedure: the client's named parameters go to the declared ones; outputs come back.</summary>
    Private Sub RunProc(proc As String, pars As List(Of RpcParam))
        Dim cmd As New MySqlCommand(proc, db) With {.CommandType = CommandType.StoredProcedure}
        Dim outs As New List(Of Object())
        Try
            For Each decl As String() In Declared(proc)
                Dim given As RpcParam = pars.Find(Function(p) TSql.SameName(decl(0), p.Name))
                Dim mp As MySqlParameter = cmd.Parameters.AddWithValue(decl(0), If(given Is Nothing, DBNull.Value, given.Value))
                If decl(1) = "OUT" Then mp.Direction = ParameterDirection.Output
                If decl(1) = "INOUT" Then mp.Direction = ParameterDirection.InputOutput
                If given IsNot Nothing AndAlso given.IsOutput Then outs.Add({pars.IndexOf(given), given, mp})
            Next
            For Each p As RpcParam In pars
                If Not Declared(proc).Exists(Function(decl) TSql.SameName(decl(0), p.Name)) Then
                    Throw New ArgumentException(p.Name & " is not a parameter for procedure " & proc & ".")
                End If
            Next
        Catch ex As Exception
            Fail(ex, proc, True)
            Return
        End Try
        Execute(cmd, True, outs)
    End Sub

    Private Function Declared(proc As String) As List(Of String())
        Dim key As String = (db.Database & "." & proc).ToUpperInvariant()
        SyncLock Declarations
            If Declarations.ContainsKey(key) Then Return Declarations(key)
        End SyncLock
        Dim list As New List(Of String())
        Using cmd As New MySqlCommand("SELECT PARAMETER_NAME, PARAMETER_MODE FROM information_schema.PARAMETERS " &
                "WHERE SPECIFIC_SCHEMA = DATABASE() AND SPECIFIC_NAME = @p AND ROUTINE_TYPE = 'PROCEDURE' " &
                "AND ORDINAL_POSITION > 0 ORDER BY ORDINAL_POSITION", db)
            cmd.Parameters.AddWithValue("@p", proc)
            Using r As MySqlDataReader = cmd.ExecuteReader()
                While r.Read()
                    list.Add({r.GetString(0), r.GetString(1)})
                End While
            End Using
        End Using
        If list.Count > 0 Then
            SyncLock Declarations
                Declarations(key) = list
            End SyncLock
        End If
        Return list
    End Function

    ''' <summary>Runs the command and writes its result sets, output values and the closing DONE/DONEPROC.</summary>
    Private Sub Execute(cmd As MySqlCommand, isRpc As Boolean, outs As List(Of Object()))
        If Trace Then Console.WriteLine(cmd.CommandText)
        Dim affected As Integer = -1
        Try
            Using r As MySqlDataReader = cmd.ExecuteReader()
                Do
                    If r.FieldCount > 0 Then
                        Dim cols As Col() = Describe(r)
                        ColMetadata(cols)
                        Dim n As Long = 0, vals(r.FieldCount - 1) As Object
                        While r.Read()
                            r.GetValues(vals)
                            Dim row As Byte() = Bytes(Sub(b)
                                                          b.Write(CByte(&HD1))
                                                          For i As Integer = 0 To cols.Length - 1
                                                              WriteValue(b, cols(i), vals(i))
                                                          Next
                                                      End Sub)
                            w.Write(row)
                            n += 1
                        End While
                        Done(If(isRpc, &HFF, &HFD), &H11, &HC1, n)
                    End If
                Loop While r.NextResult()
                affected = r.RecordsAffected
            End Using
            If isRpc Then
                If outs IsNot Nothing Then
                    For Each o As Object() In outs
                        Dim p As RpcParam = o(1), c As Col = OutputCol(p)
                        WriteToken(&HAC, Bytes(Sub(b)
                                                   b.Write(CUShort(o(0)))
                                                   b.Write(BVarChar(p.Name))
                                                   b.Write(CByte(1)) : b.Write(0I) : b.Write(CUShort(1))
                                                   WriteTypeInfo(b, c)
                                                   WriteValue(b, c, CType(o(2), MySqlParameter).Value)
                                               End Sub), False)
                    Next
                End If
                ' The RETURNSTATUS token always carries 0, unlike SQL Server, which sends the
                ' value the procedure returned.
                w.Write(CByte(&H79)) : w.Write(0I)
                Done(&HFE, 0, 0, 0)
            Else
                Done(&HFD, If(affected >= 0, &H10, 0), &HC3, Math.Max(affected, 0))
            End If
        Catch ex As Exception
            Fail(ex, cmd.CommandText, isRpc)
        End Try
    End Sub

    Private Sub Fail(ex As Exception, sql As String, isRpc As Boolean)
        Console.WriteLine("ERROR " & ex.Message & " IN " & sql)
        Dim my As MySqlException = TryCast(ex, MySqlException)
        ' Errors carry 50000 plus the MariaDB error number (or plain 50000) and always class 16,
        ' unlike SQL Server, which reports its own message numbers and severities.
        ErrorToken(If(my Is Nothing, 50000, 50000 + my.Number), 16, ex.Message)
        Done(If(isRpc, &HFE, &HFD), 2, 0, 0)
        If db.State <> ConnectionState.Open Then
            Try : db.Open() : Catch : End Try
        End If
    End Sub

    ' ---- parameters from the client ----

    Private Function ReadParam(d As Byte(), ByRef pos As Integer) As RpcParam
        Dim p As New RpcParam
        p.Name = Encoding.Unicode.GetString(d, pos + 1, d(pos) * 2)
        pos += 1 + d(pos) * 2
        p.IsOutput = (d(pos) And 1) = 1
        p.Type = d(pos + 1)
        pos += 2
        Dim n As Integer
        Select Case p.Type
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 ' INTN BITN FLTN MONEYN DATETIMN GUID
                p.MaxLen = d(pos) : n = d(pos + 1) : pos += 2
                If n = 0 Then p.Value = DBNull.Value Else p.Value = FixedValue(p.Type, d, pos, n)
                pos += n
            Case &H6A, &H6C ' DECIMALN NUMERICN
                p.Scale = d(pos + 2) : n = d(pos + 3) : pos += 4
                If n = 0 Then
                    p.Value = DBNull.Value
                Else
                    Dim m(11) As Byte
                    Array.Copy(d, pos + 1, m, 0, Math.Min(12, n - 1))
                    p.Value = New Decimal(BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4), BitConverter.ToInt32(m, 8), d(pos) = 0, CByte(p.Scale))
                End If
                pos += n
            Case &H28 ' DATE
                n = d(pos) : pos += 1
                If n = 0 Then p.Value = DBNull.Value Else p.Value = New DateTime(1, 1, 1).AddDays(d(pos) + d(pos + 1) * 256 + d(pos + 2) * 65536)
                pos += n
            Case &H2A ' DATETIME2
                p.Scale = d(pos) : n = d(pos + 1) : pos += 2
                If n = 0 Then
                    p.Value = DBNull.Value
                Else
                    Dim t(7) As Byte
                    Array.Copy(d, pos, t, 0, n - 3)
                    Dim days As Integer = d(pos + n - 3) + d(pos + n - 2) * 256 + d(pos + n - 1) * 65536
                    p.Value = New DateTime(1, 1, 1).AddDays(days).AddTicks(BitConverter.ToInt64(t, 0) * CLng(10 ^ (7 - p.Scale)))
                End If
                pos += n
            Case &HE7, &HA7, &HEF, &HAF ' NVARCHAR VARCHAR NCHAR CHAR
                p.MaxLen = BitConverter.ToUInt16(d, pos) : pos += 7
                Dim raw As Byte() = ReadVar(d, pos, p.MaxLen = &HFFFF)
                If raw Is Nothing Then
                    p.Value = DBNull.Value
                ElseIf p.Type = &HE7 OrElse p.Type = &HEF Then
                    p.Value = Encoding.Unicode.GetString(raw)
                Else
                    p.Value = Encoding.GetEncoding(1251).GetString(raw)
                End If
            Case &HA5, &HAD ' VARBINARY BINARY
                p.MaxLen = BitConverter.ToUInt16(d, pos) : pos += 2
                Dim raw As Byte() = ReadVar(d, pos, p.MaxLen = &HFFFF)
                p.Value = If(raw Is Nothing, DBNull.Value, CObj(raw))
            Case &H63, &H23, &H22 ' NTEXT TEXT IMAGE
                pos += If(p.Type = &H22, 4, 9)
                n = BitConverter.ToInt32(d, pos) : pos += 4
                If n < 0 Then
                    p.Value = DBNull.Value
                Else
                    p.Value = If(p.Type = &H63, Encoding.Unicode.GetString(d, pos, n), If(p.Type = &H23, Encoding.GetEncoding(1251).GetString(d, pos, n), CObj(CopyOf(d, pos, n))))
                    pos += n
                End If
            Case Else
                ' Parameters of types not handled above, such as TIME, DATETIMEOFFSET or
                ' table-valued ones, fail the request here, unlike SQL Server, which accepts them.
                Throw New NotSupportedException("Parameter " & p.Name & ": TDS type 0x" & Hex(p.Type) & " is not supported by the stand-in.")
        End Select
        Return p
    End Function

    Private Shared Function FixedValue(type As Integer, d As Byte(), pos As Integer, n As Integer) As Object
        Select Case type
            Case &H26
                Select Case n
                    Case 1 : Return d(pos)
                    Case 2 : Return BitConverter.ToInt16(d, pos)
                    Case 4 : Return BitConverter.ToInt32(d, pos)
                    Case Else : Return BitConverter.ToInt64(d, pos)
                End Select
            Case &H68 : Return d(pos) <> 0
            Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(d, pos)), BitConverter.ToDouble(d, pos))
            Case &H6E
                If n = 4 Then Return BitConverter.ToInt32(d, pos) / 10000D
                Return ((CLng(BitConverter.ToInt32(d, pos)) << 32) Or BitConverter.ToUInt32(d, pos + 4)) / 10000D
            Case &H6F
                If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(d, pos)).AddMinutes(BitConverter.ToUInt16(d, pos + 2))
                Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(d, pos)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(d, pos + 4) / 0.3))
            Case Else : Return New Guid(CopyOf(d, pos, 16)).ToString()
        End Select
    End Function

    Private Shared Function ReadVar(d As Byte(), ByRef pos As Integer, plp As Boolean) As Byte()
        If Not plp Then
            Dim n As Integer = BitConverter.ToUInt16(d, pos)
            pos += 2
            If n = &HFFFF Then Return Nothing
            pos += n
            Return CopyOf(d, pos - n, n)
        End If
        Dim total As ULong = BitConverter.ToUInt64(d, pos)
        pos += 8
        If total = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim ms As New MemoryStream()
        Do
            Dim n As Integer = BitConverter.ToInt32(d, pos)
            pos += 4
            If n = 0 Then Exit Do
            ms.Write(d, pos, n)
            pos += n
        Loop
        Return ms.ToArray()
    End Function

    Private Shared Function CopyOf(d As Byte(), pos As Integer, n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(d, pos, r, 0, n)
        Return r
    End Function

    ' ---- results ----

    Private Shared Function Describe(r As MySqlDataReader) As Col()
        Dim schema As DataTable = r.GetSchemaTable()
        Dim cols(r.FieldCount - 1) As Col
        For i As Integer = 0 To r.FieldCount - 1
            Dim c As New Col With {.Name = r.GetName(i)}
            Dim size As Object = schema.Rows(i)("ColumnSize"), scale As Object = schema.Rows(i)("NumericScale")
            Dim t As Type = r.GetFieldType(i)
            ' Column types follow the .NET type MariaDB reports, not the declared SQL type.
            ' Integers go as INTN, decimals always with precision 38, floating values always as 8
            ' bytes, and all date or time values as 8-byte DATETIME. SQL Server instead describes
            ' each column by its own type.
            Select Case Type.GetTypeCode(t)
                Case TypeCode.Boolean : c.Kind = "bit"
                Case TypeCode.SByte, TypeCode.Byte, TypeCode.Int16 : c.Kind = "int" : c.Size = 2
                Case TypeCode.UInt16, TypeCode.Int32 : c.Kind = "int" : c.Size = 4
                Case TypeCode.UInt32, TypeCode.Int64 : c.Kind = "int" : c.Size = 8
                Case TypeCode.UInt64
                    c.Kind = If(r.GetDataTypeName(i).ToUpperInvariant() = "BIT" AndAlso Not IsDBNull(size) AndAlso CInt(size) = 1, "bit", "int")
                    c.Size = 8
                Case TypeCode.Decimal
                    c.Kind = "dec"
                    c.Scale = If(IsDBNull(scale), 4, Math.Min(10, Math.Max(0, CInt(scale))))
                Case TypeCode.Single, TypeCode.Double : c.Kind = "flt"
                Case TypeCode.DateTime : c.Kind = "dtm"
                Case Else
                    c.Kind = If(t Is GetType(Byte()), "bin", "str")
                    c.Max = IsDBNull(size) OrElse CLng(size) > 4000 OrElse CLng(size) <= 0
            End Select
            cols(i) = c
        Next
        Return cols
    End Function

    ''' <summary>The type an output parameter goes back as: the one the client declared it with.</summary>
    Private Shared Function OutputCol(p As RpcParam) As Col
        Select Case p.Type
            Case &H26 : Return New Col With {.Kind = "int", .Size = p.MaxLen}
            Case &H68 : Return New Col With {.Kind = "bit"}
            Case &H6A, &H6C : Return New Col With {.Kind = "dec", .Scale = p.Scale}
            Case &H6D : Return New Col With {.Kind = "flt"}
            Case &H6F, &H28, &H2A : Return New Col With {.Kind = "dtm"}
            Case &HA5, &HAD, &H22 : Return New Col With {.Kind = "bin", .Max = p.MaxLen = &HFFFF}
            Case Else : Return New Col With {.Kind = "str", .Max = p.MaxLen = &HFFFF}
        End Select
    End Function

    Private Sub ColMetadata(cols As Col())
        w.Write(CByte(&H81))
        w.Write(CUShort(cols.Length))
        For Each c As Col In cols
            w.Write(0I)
            w.Write(CUShort(1))
            WriteTypeInfo(w, c)
            w.Write(BVarChar(c.Name))
        Next
    End Sub

    Private Shared Sub WriteTypeInfo(b As BinaryWriter, c As Col)
        Select Case c.Kind
            Case "int" : b.Write(New Byte() {&H26, CByte(c.Size)})
            Case "bit" : b.Write(New Byte() {&H68, 1})
            Case "dec" : b.Write(New Byte() {&H6A, 17, 38, CByte(c.Scale)})
            Case "flt" : b.Write(New Byte() {&H6D, 8})
            Case "dtm" : b.Write(New Byte() {&H6F, 8})
            Case "bin" : b.Write(CByte(&HA5)) : b.Write(CUShort(If(c.Max, &HFFFF, 8000)))
            Case Else : b.Write(CByte(&HE7)) : b.Write(CUShort(If(c.Max, &HFFFF, 8000))) : b.Write(Collation)
        End Select
    End Sub

    Private Shared Sub WriteValue(b As BinaryWriter, c As Col, v As Object)
        If v Is Nothing OrElse IsDBNull(v) Then
            If c.Kind = "str" OrElse c.Kind = "bin" Then
                If c.Max Then b.Write(&HFFFFFFFFFFFFFFFFUL) Else b.Write(CUShort(&HFFFF))
            Else
                b.Write(CByte(0))
            End If
            Return
        End If
        Select Case c.Kind
            Case "int"
                b.Write(CByte(c.Size))
                Select Case c.Size
                    Case 1 : b.Write(Convert.ToByte(v))
                    Case 2 : b.Write(Convert.ToInt16(v))
                    Case 4 : b.Write(Convert.ToInt32(v))
                    Case Else : b.Write(Convert.ToInt64(v))
                End Select
            Case "bit" : b.Write(CByte(1)) : b.Write(CByte(If(Convert.ToBoolean(v), 1, 0)))
            Case "dec"
                Dim x As Decimal = Decimal.Round(Convert.ToDecimal(v), c.Scale), m As Decimal = 1D
                For k As Integer = 1 To c.Scale : m *= 10D : Next
                Dim bits As Integer() = Decimal.GetBits(Decimal.Truncate(Math.Abs(x) * m))
                b.Write(CByte(17)) : b.Write(CByte(If(x < 0, 0, 1)))
                b.Write(bits(0)) : b.Write(bits(1)) : b.Write(bits(2)) : b.Write(0I)
            Case "flt" : b.Write(CByte(8)) : b.Write(Convert.ToDouble(v))
            Case "dtm"
                Dim t As DateTime = Convert.ToDateTime(v)
                b.Write(CByte(8))
                b.Write((t.Date - New DateTime(1900, 1, 1)).Days)
                b.Write(CInt(Math.Min(25919999, Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3))))
            Case Else
                Dim data As Byte() = If(c.Kind = "bin", TryCast(v, Byte()), Nothing)
                If data Is Nothing Then data = Encoding.Unicode.GetBytes(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
                If c.Max Then
                    b.Write(CULng(data.Length))
                    If data.Length > 0 Then b.Write(data.Length) : b.Write(data)
                    b.Write(0I)
                Else
                    If data.Length > 8000 Then ReDim Preserve data(7999)
                    b.Write(CUShort(data.Length)) : b.Write(data)
                End If
        End Select
    End Sub

    ' ---- tokens ----

    Private Sub Done(token As Integer, status As Integer, curCmd As Integer, count As Long)
        w.Write(CByte(token)) : w.Write(CUShort(status)) : w.Write(CUShort(curCmd)) : w.Write(count)
    End Sub

    Private Sub ErrorToken(number As Integer, cls As Integer, message As String)
        WriteToken(&HAA, Bytes(Sub(b)
                                   b.Write(number) : b.Write(CByte(1)) : b.Write(CByte(cls))
                                   b.Write(CUShort(message.Length)) : b.Write(Encoding.Unicode.GetBytes(message))
                                   b.Write(BVarChar("SQLSTANDIN")) : b.Write(BVarChar("")) : b.Write(1I)
                               End Sub))
    End Sub

    Private Sub EnvChange(type As Integer, newValue As Byte(), oldValue As Byte())
        WriteToken(&HE3, Bytes(Sub(b)
                                   b.Write(CByte(type)) : b.Write(newValue) : b.Write(oldValue)
                               End Sub))
    End Sub

    ''' <summary>A token with a 2-byte length before its body (or, withLength False, the body as it is).</summary>
    Private Sub WriteToken(token As Integer, body As Byte(), Optional withLength As Boolean = True)
        w.Write(CByte(token))
        If withLength Then w.Write(CUShort(body.Length))
        w.Write(body)
    End Sub

    Private Shared Function BVarChar(s As String) As Byte()
        Return Bytes(Sub(b)
                         b.Write(CByte(s.Length)) : b.Write(Encoding.Unicode.GetBytes(s))
                     End Sub)
    End Function

    Private Shared Function Bytes(fill As Action(Of BinaryWriter)) As Byte()
        Dim ms As New MemoryStream()
        Dim b As New BinaryWriter(ms)
        fill(b)
        b.Flush()
        Return ms.ToArray()
    End Function
End Class
