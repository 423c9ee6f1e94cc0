' Part of the SQL Server stand-in (see Program.vb): the TDS 7.4 protocol as SqlClient speaks it,
' without encryption: PRELOGIN, LOGIN7, SQL batches, RPC calls (stored procedures and
' sp_executesql, with scalar and table-valued parameters), and the tokens of the answers.
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text

Friend Class TdsConnection
    Implements ISink

    Private ReadOnly client As TcpClient
    Private ReadOnly io As NetworkStream
    Private ReadOnly pgConn As String
    Private session As Session
    Private database As String = "master"
    Private packetSize As Integer = 4096
    Private ReadOnly outBuf As New MemoryStream
    Private ReadOnly w As New BinaryWriter(outBuf, Encoding.Unicode)

    Public Sub New(ByVal client As TcpClient, ByVal pgConn As String)
        Me.client = client
        io = client.GetStream()
        Me.pgConn = pgConn
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Byte, status As Byte
                Dim msg = ReadMessage(type, status)
                If msg Is Nothing Then Exit Do
                outBuf.SetLength(0)
                Select Case type
                    Case &H12 : Prelogin()
                    Case &H10 : Login(msg)
                    Case 1, 3 : Request(type, msg, status)
                    Case 6 : DoneToken(&HFD, &H20, 0, 0)
                    ' Other message types, such as the transaction manager requests (type 14) that
                    ' SqlTransaction sends, get a bare DONE and are not carried out, where SQL
                    ' Server would begin, commit or roll back the transaction.
                    Case Else : DoneToken(&HFD, 0, 0, 0)
                End Select
                Send()
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Finally
            If session IsNot Nothing Then session.Dispose()
            client.Close()
        End Try
    End Sub

#Region "Packets"
    Private Function ReadMessage(ByRef type As Byte, ByRef status As Byte) As Byte()
        Dim msg As New MemoryStream
        Dim first = True
        Do
            Dim head(7) As Byte
            If Not ReadFull(head) Then Return Nothing
            If first Then type = head(0) : status = head(1) : first = False
            Dim body(((CInt(head(2)) << 8) Or head(3)) - 9) As Byte
            If Not ReadFull(body) Then Return Nothing
            msg.Write(body, 0, body.Length)
            If (head(1) And 1) <> 0 Then Return msg.ToArray
        Loop
    End Function

    Private Function ReadFull(ByVal buf() As Byte) As Boolean
        Dim got = 0
        While got < buf.Length
            Dim n = io.Read(buf, got, buf.Length - got)
            If n = 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Private Sub Send()
        Dim data = outBuf.ToArray
        Dim pos = 0, id As Byte = 1
        Do
            Dim n = Math.Min(packetSize - 8, data.Length - pos)
            Dim last = (pos + n = data.Length)
            ' The SPID field of the header is always 0 here; SQL Server puts the session's id
            ' there.
            Dim head() As Byte = {4, If(last, CByte(1), CByte(0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 0, id, 0}
            io.Write(head, 0, 8)
            io.Write(data, pos, n)
            pos += n : id = CByte((id + 1) Mod 256)
            If last Then Exit Do
        Loop
    End Sub
#End Region

#Region "Login"
    Private Sub Prelogin()
        ' VERSION, ENCRYPTION (not supported: nothing is encrypted), INSTOPT, THREADID, MARS
        Dim data()() As Byte = {New Byte() {15, 0, 7, 208, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim offset = data.Length * 5 + 1
        For k = 0 To data.Length - 1
            w.Write(CByte(k)) : w.Write(CByte(offset >> 8)) : w.Write(CByte(offset And &HFF))
            w.Write(CByte(0)) : w.Write(CByte(data(k).Length))
            offset += data(k).Length
        Next
        w.Write(CByte(&HFF))
        For Each d In data
            w.Write(d)
        Next
    End Sub

    ''' <summary>
    ''' No user name or password is checked: any login succeeds if the database opens, unlike SQL
    ''' Server, which verifies the credentials.
    ''' </summary>
    Private Sub Login(ByVal msg() As Byte)
        packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(msg, 8)))
        Dim dbOffset = BitConverter.ToUInt16(msg, 68), dbLength = BitConverter.ToUInt16(msg, 70)
        Dim wanted = Encoding.Unicode.GetString(msg, dbOffset, dbLength * 2)
        If wanted = "" Then wanted = "master"
        Try
            session = New Session(pgConn)
            session.UseDb(wanted)
        Catch ex As TsqlError
            ErrorToken(4060, 11, "Cannot open database """ & wanted & """ requested by the login. The login failed.")
            DoneToken(&HFD, 2, 0, 0)
            Return
        End Try
        database = session.Db
        EnvChange(1, session.Db, "master")
        w.Write(CByte(&HE3)) : w.Write(CUShort(8)) : w.Write(CByte(7)) : w.Write(CByte(5)) : w.Write(Collation) : w.Write(CByte(0))
        EnvChange(4, packetSize.ToString, "4096")
        Dim prog = "Microsoft SQL Server"
        w.Write(CByte(&HAD)) : w.Write(CUShort(1 + 4 + 1 + prog.Length * 2 + 4))
        w.Write(CByte(1)) : w.Write(New Byte() {&H74, 0, 0, 4})
        BVarchar(prog) : w.Write(New Byte() {15, 0, 7, 208})
        DoneToken(&HFD, 0, 0, 0)
    End Sub

    Private Shared ReadOnly Collation() As Byte = {9, 4, &HD0, 0, &H34}

    Private Sub EnvChange(ByVal type As Byte, ByVal newValue As String, ByVal oldValue As String)
        w.Write(CByte(&HE3)) : w.Write(CUShort(3 + 2 * (newValue.Length + oldValue.Length)))
        w.Write(type) : BVarchar(newValue) : BVarchar(oldValue)
    End Sub
#End Region

#Region "Requests"
    Private Sub Request(ByVal type As Byte, ByVal msg() As Byte, ByVal status As Byte)
        Dim r As New BinaryReader(New MemoryStream(msg), Encoding.Unicode)
        r.ReadBytes(r.ReadInt32() - 4)
        Dim inRpc = (type = 3)
        Try
            If (status And &H18) <> 0 Then
                session.Reset(database)
                w.Write(CByte(&HE3)) : w.Write(CUShort(3)) : w.Write(CByte(18)) : w.Write(CByte(0)) : w.Write(CByte(0))
            End If
            If inRpc Then
                Rpc(r)
                ' The return status is always 0, unlike SQL Server, which sends the value of the
                ' procedure's RETURN.
                w.Write(CByte(&H79)) : w.Write(0)
            Else
                session.RunBatch(Encoding.Unicode.GetString(msg, CInt(r.BaseStream.Position), msg.Length - CInt(r.BaseStream.Position)), Me)
            End If
            DoneToken(If(inRpc, &HFE, &HFD), 0, 0, 0)
        Catch ex As Exception
            Console.Error.WriteLine("Msg " & If(TypeOf ex Is TsqlError, CType(ex, TsqlError).Number, 50000) & ": " & ex.Message)
            ErrorToken(If(TypeOf ex Is TsqlError, CType(ex, TsqlError).Number, 50000), 16, ex.Message)
            DoneToken(If(inRpc, &HFE, &HFD), 2, 0, 0)
        End Try
    End Sub

    Private Sub Rpc(ByVal r As BinaryReader)
        Dim nameLen = r.ReadUInt16()
        ' Of the numbered well-known procedures only 10 (sp_executesql) is recognised; any other,
        ' such as sp_prepare or sp_execute, gets the name "?".
        Dim name = If(nameLen = &HFFFF, If(r.ReadUInt16() = 10, "sp_executesql", "?"), New String(r.ReadChars(nameLen)))
        r.ReadUInt16()
        Dim args As New List(Of Arg)
        While r.BaseStream.Position < r.BaseStream.Length
            Dim a As New Arg With {.Name = New String(r.ReadChars(r.ReadByte()))}
            ' The parameter's status flags are skipped, so an OUTPUT parameter's value is never
            ' sent back, where SQL Server returns it in a RETURNVALUE token.
            r.ReadByte()
            Dim t = ReadTypeInfo(r)
            If t.Code = &HF3 Then a.Rows = ReadValue(r, t) Else a.Value = ReadValue(r, t)
            args.Add(a)
        End While
        If name = "sp_executesql" Then
            session.ExecuteSql(args, Me)
        Else
            session.CallProc(name.Split("."c).Last.Trim("["c, "]"c), args, Me)
        End If
    End Sub

    Private Class TypeInfo
        Public Code As Byte
        Public MaxLen As Integer
        Public Scale As Byte
        Public Cols As List(Of TypeInfo)
        Public ReadOnly Property Plp As Boolean
            Get
                Return MaxLen = &HFFFF OrElse Code = &HF1
            End Get
        End Property
    End Class

    Private Function ReadTypeInfo(ByVal r As BinaryReader) As TypeInfo
        Dim t As New TypeInfo With {.Code = r.ReadByte()}
        Select Case t.Code
            Case &H26, &H68, &H6D, &H6F, &H6E, &H24 : t.MaxLen = r.ReadByte()
            Case &H6A, &H6C : t.MaxLen = r.ReadByte() : r.ReadByte() : t.Scale = r.ReadByte()
            Case &H29, &H2A, &H2B : t.Scale = r.ReadByte()
            Case &HA5, &HAD : t.MaxLen = r.ReadUInt16()
            Case &HA7, &HAF, &HE7, &HEF : t.MaxLen = r.ReadUInt16() : r.ReadBytes(5)
            Case &HF1
                If r.ReadByte() = 1 Then r.ReadChars(r.ReadByte()) : r.ReadChars(r.ReadByte()) : r.ReadChars(r.ReadUInt16())
            Case &HF3
                For k = 1 To 3 : r.ReadChars(r.ReadByte()) : Next
                t.Cols = New List(Of TypeInfo)
                Dim n = r.ReadUInt16()
                If n <> &HFFFF Then
                    For k = 1 To n
                        r.ReadUInt32() : r.ReadUInt16()
                        t.Cols.Add(ReadTypeInfo(r))
                        r.ReadChars(r.ReadByte())
                    Next
                End If
                Do
                    Dim tok = r.ReadByte()
                    If tok = 0 Then Exit Do
                    r.ReadBytes(r.ReadUInt16() * If(tok = &H10, 3, 2))
                Loop
        End Select
        Return t
    End Function

    Private Function ReadValue(ByVal r As BinaryReader, ByVal t As TypeInfo) As Object
        Select Case t.Code
            Case &H30 : Return r.ReadByte()
            Case &H32 : Return r.ReadByte() <> 0
            Case &H34 : Return r.ReadInt16()
            Case &H38 : Return r.ReadInt32()
            Case &H7F : Return r.ReadInt64()
            Case &H3B : Return r.ReadSingle()
            Case &H3E : Return r.ReadDouble()
            Case &H3D : Return OldDateTime(r.ReadInt32(), r.ReadUInt32())
            Case &H1F : Return Nothing
            Case &HF3
                Dim rows As New List(Of Object())
                While r.ReadByte() = 1
                    rows.Add(t.Cols.Select(Function(c) ReadValue(r, c)).ToArray)
                End While
                Return rows
        End Select
        Dim bytes() As Byte
        If t.Plp Then
            bytes = ReadPlp(r)
        ElseIf t.Code = &HA5 OrElse t.Code = &HAD OrElse t.Code = &HA7 OrElse t.Code = &HAF OrElse t.Code = &HE7 OrElse t.Code = &HEF Then
            Dim n = r.ReadUInt16()
            bytes = If(n = &HFFFF, Nothing, r.ReadBytes(n))
        Else
            Dim n = r.ReadByte()
            bytes = If(n = 0, Nothing, r.ReadBytes(n))
        End If
        If bytes Is Nothing Then Return Nothing
        Select Case t.Code
            Case &H26
                Select Case bytes.Length
                    Case 1 : Return bytes(0)
                    Case 2 : Return BitConverter.ToInt16(bytes, 0)
                    Case 4 : Return BitConverter.ToInt32(bytes, 0)
                    Case Else : Return BitConverter.ToInt64(bytes, 0)
                End Select
            Case &H68 : Return bytes(0) <> 0
            Case &H6D : Return If(bytes.Length = 4, CDbl(BitConverter.ToSingle(bytes, 0)), BitConverter.ToDouble(bytes, 0))
            Case &H6E : Return If(bytes.Length = 4, BitConverter.ToInt32(bytes, 0), CDec(BitConverter.ToInt64(bytes, 0))) / 10000D
            Case &H24 : Return New Guid(bytes)
            Case &H6F
                If bytes.Length = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(bytes, 0)).AddMinutes(BitConverter.ToUInt16(bytes, 2))
                Return OldDateTime(BitConverter.ToInt32(bytes, 0), BitConverter.ToUInt32(bytes, 4))
            Case &H6A, &H6C
                Dim mag As New BigInteger(bytes.Skip(1).Concat(New Byte() {0}).ToArray)
                Dim d = CDec(mag) / CDec(Math.Pow(10, t.Scale))
                Return If(bytes(0) = 0, -d, d)
            Case &H28 : Return New DateTime(1, 1, 1).AddDays(bytes(0) Or (CInt(bytes(1)) << 8) Or (CInt(bytes(2)) << 16))
            Case &H2A, &H29, &H2B
                Dim timeLen = If(t.Scale <= 2, 3, If(t.Scale <= 4, 4, 5))
                Dim units As Long = 0
                For k = timeLen - 1 To 0 Step -1 : units = (units << 8) Or bytes(k) : Next
                Dim time = TimeSpan.FromTicks(units * CLng(Math.Pow(10, 7 - t.Scale)))
                If t.Code = &H29 Then Return time
                Dim days = bytes(timeLen) Or (CInt(bytes(timeLen + 1)) << 8) Or (CInt(bytes(timeLen + 2)) << 16)
                Return New DateTime(1, 1, 1).AddDays(days).Add(time)
            Case &HA5, &HAD : Return bytes
            ' varchar and char values are decoded as Latin-1 whatever collation the client sent,
            ' whereas SQL Server uses the code page of the value's collation.
            Case &HA7, &HAF : Return Encoding.Latin1.GetString(bytes)
            Case Else : Return Encoding.Unicode.GetString(bytes)
        End Select
    End Function

    Private Shared Function OldDateTime(ByVal days As Integer, ByVal ticks As UInteger) As DateTime
        Return New DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(ticks * 10.0 / 3)
    End Function

    Private Shared Function ReadPlp(ByVal r As BinaryReader) As Byte()
        If r.ReadUInt64() = ULong.MaxValue Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = r.ReadUInt32()
            If n = 0 Then Exit Do
            ms.Write(r.ReadBytes(CInt(n)), 0, CInt(n))
        Loop
        Return ms.ToArray
    End Function
#End Region

#Region "Answers"
    Private Sub BVarchar(ByVal s As String)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub DoneToken(ByVal token As Byte, ByVal status As Integer, ByVal curCmd As Integer, ByVal count As Long)
        w.Write(token) : w.Write(CUShort(status)) : w.Write(CUShort(curCmd)) : w.Write(count)
    End Sub

    Private Sub ErrorToken(ByVal number As Integer, ByVal severity As Byte, ByVal message As String)
        Dim server = "elviTix"
        ' State and line number are always 1, the procedure name is empty and the server name
        ' fixed, where SQL Server reports the real state, procedure and line of the error.
        w.Write(CByte(&HAA)) : w.Write(CUShort(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4))
        w.Write(number) : w.Write(CByte(1)) : w.Write(severity)
        w.Write(CUShort(message.Length)) : w.Write(Encoding.Unicode.GetBytes(message))
        BVarchar(server) : w.Write(CByte(0)) : w.Write(1)
    End Sub

    Public Sub Done(ByVal curCmd As Integer, ByVal count As Long, ByVal inProc As Boolean) Implements ISink.Done
        DoneToken(If(inProc, &HFF, &HFD), If(count >= 0, &H11, 1), curCmd, Math.Max(count, 0))
    End Sub

    Public Sub Rows(ByVal cols As List(Of Column), ByVal rows As List(Of Object())) Implements ISink.Rows
        ' A column's TDS type follows its .NET type; strings and bytes longer than the short forms
        ' go as MAX types, decimals take the largest scale found in their column.
        Dim scales(cols.Count - 1) As Integer, isMax(cols.Count - 1) As Boolean
        For Each row In rows
            For k = 0 To cols.Count - 1
                Dim v = row(k)
                If TypeOf v Is Decimal Then scales(k) = Math.Max(scales(k), (Decimal.GetBits(CDec(v))(3) >> 16) And &HFF)
                If TypeOf v Is String AndAlso CStr(v).Length > 4000 Then isMax(k) = True
                If TypeOf v Is Byte() AndAlso CType(v, Byte()).Length > 8000 Then isMax(k) = True
            Next
        Next
        w.Write(CByte(&H81)) : w.Write(CUShort(cols.Count))
        For k = 0 To cols.Count - 1
            w.Write(0) : w.Write(CUShort(1))
            Select Case ColumnCode(cols(k))
                Case &H26, &H6D, &H68 : w.Write(ColumnCode(cols(k))) : w.Write(CByte(FixedLength(cols(k).Type)))
                ' Decimal columns are always described with precision 38 and the largest scale
                ' found in the rows, where SQL Server sends the column's declared precision and
                ' scale.
                Case &H6A : w.Write(CByte(&H6A)) : w.Write(CByte(17)) : w.Write(CByte(38)) : w.Write(CByte(scales(k)))
                Case &H28 : w.Write(CByte(&H28))
                Case &H6F : w.Write(CByte(&H6F)) : w.Write(CByte(8))
                Case &HA5 : w.Write(CByte(&HA5)) : w.Write(CUShort(If(isMax(k), &HFFFF, 8000)))
                Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(If(isMax(k), &HFFFF, 8000))) : w.Write(Collation)
            End Select
            BVarchar(cols(k).Name)
        Next
        For Each row In rows
            w.Write(CByte(&HD1))
            For k = 0 To cols.Count - 1
                WriteValue(row(k), cols(k), scales(k), isMax(k))
            Next
        Next
    End Sub

    Private Shared Function ColumnCode(ByVal c As Column) As Byte
        Select Case Type.GetTypeCode(c.Type)
            Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64 : Return &H26
            Case TypeCode.Single, TypeCode.Double : Return &H6D
            Case TypeCode.Boolean : Return &H68
            Case TypeCode.Decimal : Return &H6A
            ' Any DateTime not marked IsDate goes as the old datetime type, so datetime2 values
            ' lose precision below 1/300 second and report as datetime, unlike SQL Server.
            Case TypeCode.DateTime : Return If(c.IsDate, &H28, &H6F)
        End Select
        ' Values of other .NET types, such as TimeSpan or Guid, fall through to nvarchar and go as
        ' text, where SQL Server sends time and uniqueidentifier columns in their own types.
        Return If(c.Type Is GetType(Byte()), &HA5, &HE7)
    End Function

    Private Shared Function FixedLength(ByVal t As Type) As Integer
        Select Case Type.GetTypeCode(t)
            Case TypeCode.Byte, TypeCode.Boolean : Return 1
            Case TypeCode.Int16 : Return 2
            Case TypeCode.Int32, TypeCode.Single : Return 4
            Case Else : Return 8
        End Select
    End Function

    Private Sub WriteValue(ByVal v As Object, ByVal c As Column, ByVal scale As Integer, ByVal isMax As Boolean)
        Dim code = ColumnCode(c)
        If v Is Nothing Then
            If code = &HA5 OrElse code = &HE7 Then
                If isMax Then w.Write(ULong.MaxValue) Else w.Write(CUShort(&HFFFF))
            Else
                w.Write(CByte(0))
            End If
            Return
        End If
        Select Case code
            Case &H26
                Select Case FixedLength(c.Type)
                    Case 1 : w.Write(CByte(1)) : w.Write(CByte(v))
                    Case 2 : w.Write(CByte(2)) : w.Write(CShort(v))
                    Case 4 : w.Write(CByte(4)) : w.Write(CInt(v))
                    Case Else : w.Write(CByte(8)) : w.Write(CLng(v))
                End Select
            Case &H6D
                If FixedLength(c.Type) = 4 Then w.Write(CByte(4)) : w.Write(CSng(v)) Else w.Write(CByte(8)) : w.Write(CDbl(v))
            Case &H68 : w.Write(CByte(1)) : w.Write(CByte(If(CBool(v), 1, 0)))
            Case &H6A
                Dim d = Math.Round(CDec(v), scale)
                Dim mag = BigInteger.Parse(Math.Abs(d).ToString("F" & scale, Globalization.CultureInfo.InvariantCulture).Replace(".", ""))
                Dim b = mag.ToByteArray()
                w.Write(CByte(17)) : w.Write(CByte(If(d < 0, 0, 1)))
                For k = 0 To 15 : w.Write(If(k < b.Length, b(k), CByte(0))) : Next
            Case &H28
                Dim days = CInt((CDate(v).Date - New DateTime(1, 1, 1)).TotalDays)
                w.Write(CByte(3)) : w.Write(CByte(days And &HFF)) : w.Write(CByte((days >> 8) And &HFF)) : w.Write(CByte(days >> 16))
            Case &H6F
                Dim d = CDate(v)
                w.Write(CByte(8)) : w.Write(CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays))
                w.Write(CUInt(Math.Round(d.TimeOfDay.TotalMilliseconds * 3 / 10)))
            Case Else
                Dim bytes = If(code = &HA5, CType(v, Byte()), Encoding.Unicode.GetBytes(If(TypeOf v Is String, CStr(v), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))))
                If isMax Then
                    w.Write(CULng(bytes.Length))
                    If bytes.Length > 0 Then w.Write(bytes.Length) : w.Write(bytes)
                    w.Write(0)
                Else
                    w.Write(CUShort(bytes.Length)) : w.Write(bytes)
                End If
        End Select
    End Sub
#End Region
End Class
