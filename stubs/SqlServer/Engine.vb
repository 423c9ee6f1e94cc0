' Part of the SQL Server stand-in (see Program.vb): a session runs T-SQL on PostgreSQL. Each SQL
' Server database is a PostgreSQL schema; tsql.sysdatabases lists them with their names as
' created. DML and DDL are translated (TSql.vb) and run by PostgreSQL; DECLARE, SET, IF, WHILE,
' EXEC, sp_executesql and the stored procedures (kept in tsql.procs, run when called) are run
' here, with T-SQL's rules: a variable keeps its declared type (a float stored into an int is
' truncated, a string is cut to its length), a string joined with NULL is NULL, and executing a
' NULL string does nothing. Table types are kept in tsql.types; a table variable or table-valued
' parameter is a temporary table.
Imports System.Globalization
Imports Npgsql
Imports NpgsqlTypes

Friend Class TsqlError
    Inherits Exception
    Public ReadOnly Number As Integer

    Public Sub New(ByVal number As Integer, ByVal message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class

Friend Class ReturnSignal
    Inherits Exception
End Class

Friend Class Column
    Public Name As String
    Public Type As Type
    Public IsDate As Boolean
End Class

''' <summary>Where a session's results go: the TDS client, or the console of the script runner.</summary>
Friend Interface ISink
    Sub Rows(ByVal cols As List(Of Column), ByVal rows As List(Of Object()))
    ''' <param name="count">rows affected, or -1 for a statement that counts none</param>
    Sub Done(ByVal curCmd As Integer, ByVal count As Long, ByVal inProc As Boolean)
End Interface

Friend Class SqlVar
    Public Type As SqlType
    Public Value As Object
    ''' <summary>The temporary table of a table variable.</summary>
    Public Table As String
End Class

''' <summary>An argument of EXEC, sp_executesql or an RPC call.</summary>
Friend Class Arg
    Public Name As String
    Public Value As Object
    Public Table As String
    Public Rows As List(Of Object())
    Public OutVar As SqlVar
End Class

Friend Class Scope
    Public ReadOnly Vars As New Dictionary(Of String, SqlVar)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Owned As New List(Of String)
    Public InProc As Boolean
End Class

Friend Class Session
    Implements IDisposable

    Public Const CmdSelect = &HC1, CmdInsert = &HC3, CmdDelete = &HC4, CmdUpdate = &HC5, CmdMerge = &H117
    Private Shared tempSeq As Integer
    Private ReadOnly pg As NpgsqlConnection
    Public Db As String

    Public Sub New(ByVal connString As String)
        pg = New NpgsqlConnection(connString)
        pg.Open()
        UseDb("master")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        pg.Dispose()
    End Sub

    Private Shared Function Ident(ByVal name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    ''' <summary>Makes name the current database; names match whatever their case.</summary>
    Public Sub UseDb(ByVal name As String)
        Dim found = Read("SELECT name::text FROM tsql.sysdatabases WHERE name = $1::tsql.citext", P(name)).Item2
        If found.Count = 0 Then Throw New TsqlError(911, "Database '" & name & "' does not exist. Make sure that the name is entered correctly.")
        Db = CStr(found(0)(0))
        Run("SET search_path TO " & Ident(Db.ToLowerInvariant) & ", tsql")
    End Sub

    ''' <summary>A pooled connection taken again: back to its database, with no temporary tables.</summary>
    Public Sub Reset(ByVal database As String)
        Run("DISCARD TEMP")
        UseDb(database)
    End Sub

#Region "PostgreSQL"
    Private Shared Function P(ByVal value As Object, Optional ByVal type As NpgsqlDbType = NpgsqlDbType.Text) As NpgsqlParameter
        Return New NpgsqlParameter With {.NpgsqlDbType = type, .Value = If(value, DBNull.Value)}
    End Function

    Private Function Run(ByVal sql As String, ByVal ParamArray ps() As NpgsqlParameter) As Integer
        Try
            Using cmd As New NpgsqlCommand(sql, pg)
                cmd.Parameters.AddRange(ps)
                Return cmd.ExecuteNonQuery()
            End Using
        Catch ex As PostgresException
            ' Every PostgreSQL error becomes number 50000 here, with PostgreSQL's message text.
            ' SQL Server raises its own number for each error, such as 208 for an unknown object
            ' or 2627 for a duplicate key.
            Throw New TsqlError(50000, ex.MessageText)
        End Try
    End Function

    Private Function Read(ByVal sql As String, ByVal ParamArray ps() As NpgsqlParameter) As Tuple(Of List(Of Column), List(Of Object()))
        Dim cols As New List(Of Column), rows As New List(Of Object())
        Try
            Using cmd As New NpgsqlCommand(sql, pg)
                cmd.Parameters.AddRange(ps)
                Using rd = cmd.ExecuteReader()
                    For i = 0 To rd.FieldCount - 1
                        Dim name = rd.GetName(i)
                        cols.Add(New Column With {.Name = If(name = "?column?", "", name), .Type = rd.GetFieldType(i), .IsDate = rd.GetDataTypeName(i) = "date"})
                    Next
                    While rd.Read()
                        Dim row(rd.FieldCount - 1) As Object
                        For i = 0 To rd.FieldCount - 1
                            row(i) = If(rd.IsDBNull(i), Nothing, rd.GetValue(i))
                        Next
                        rows.Add(row)
                    End While
                End Using
            End Using
        Catch ex As PostgresException
            Throw New TsqlError(50000, ex.MessageText)
        End Try
        Return Tuple.Create(cols, rows)
    End Function
#End Region

#Region "Types and values"
    Private Shared Function DbType(ByVal t As SqlType) As NpgsqlDbType
        Select Case t.Name
            Case "int", "integer" : Return NpgsqlDbType.Integer
            Case "smallint", "tinyint" : Return NpgsqlDbType.Smallint
            Case "bigint" : Return NpgsqlDbType.Bigint
            Case "bit" : Return NpgsqlDbType.Boolean
            Case "float" : Return NpgsqlDbType.Double
            Case "real" : Return NpgsqlDbType.Real
            Case "decimal", "numeric", "money" : Return NpgsqlDbType.Numeric
            Case "date" : Return NpgsqlDbType.Date
            Case "datetime", "datetime2", "smalldatetime" : Return NpgsqlDbType.Timestamp
            Case "varbinary", "binary", "image" : Return NpgsqlDbType.Bytea
            Case Else : Return NpgsqlDbType.Text
        End Select
    End Function

    ''' <summary>value converted to a T-SQL type, as SQL Server stores it into a variable or column.</summary>
    Public Shared Function Coerce(ByVal v As Object, ByVal t As SqlType) As Object
        If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
        Dim inv = CultureInfo.InvariantCulture
        If TypeOf v Is Boolean AndAlso t.Name <> "bit" Then v = If(CBool(v), 1, 0)
        Select Case t.Name
            ' A string such as '1.5' becomes 1 here. SQL Server will not convert a varchar holding
            ' a decimal point to int and raises a conversion error.
            Case "int", "integer" : Return CInt(Decimal.Truncate(Convert.ToDecimal(v, inv)))
            ' tinyint is held as a 16-bit smallint, so -1 or 300 are accepted here. SQL Server
            ' raises an arithmetic overflow outside 0 to 255.
            Case "smallint", "tinyint" : Return CShort(Decimal.Truncate(Convert.ToDecimal(v, inv)))
            Case "bigint" : Return CLng(Decimal.Truncate(Convert.ToDecimal(v, inv)))
            Case "float" : Return Convert.ToDouble(v, inv)
            Case "real" : Return Convert.ToSingle(v, inv)
            ' Math.Round rounds halves to even here (2.5 gives 2), where SQL Server rounds them
            ' away from zero (2.5 gives 3). Also, decimal or numeric declared with no precision
            ' keeps four places here, while SQL Server's default scale is 0.
            Case "decimal", "numeric", "money" : Return Math.Round(Convert.ToDecimal(v, inv), If(t.Length > 0, t.Scale, 4))
            Case "bit"
                ' Strings other than '1' or 'true' give false here, so '2' is false and 'abc' is
                ' accepted. SQL Server turns '2' into 1 and raises a conversion error for 'abc'.
                If TypeOf v Is String Then Return CStr(v).Trim = "1" OrElse CStr(v).Trim.Equals("true", StringComparison.OrdinalIgnoreCase)
                Return Convert.ToDecimal(v, inv) <> 0
            Case "date" : Return Convert.ToDateTime(v, inv).Date
            ' datetime and smalldatetime keep the full .NET precision here. SQL Server rounds
            ' datetime to steps of 1/300 second and smalldatetime to the minute.
            Case "datetime", "datetime2", "smalldatetime" : Return DateTime.SpecifyKind(Convert.ToDateTime(v, inv), DateTimeKind.Unspecified)
            Case "varbinary", "binary", "image" : Return v
            Case "char", "nchar", "varchar", "nvarchar", "text", "ntext", "sysname"
                ' A date becomes yyyy-MM-dd HH:mm:ss.fff here. SQL Server's default conversion of
                ' datetime to a string uses the 'Mon dd yyyy hh:miAM' style.
                Dim s = If(TypeOf v Is DateTime, CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff", inv), Convert.ToString(v, inv))
                Dim fixedLength = (t.Name = "char" OrElse t.Name = "nchar")
                ' varchar, nvarchar and sysname with no length (t.Length 0) are never cut here.
                ' SQL Server gives a variable declared varchar with no length a length of 1, and
                ' sysname holds at most 128 characters.
                Dim n = If(t.Length > 0, t.Length, If(fixedLength, 1, -1))
                If n > 0 AndAlso s.Length > n Then s = s.Substring(0, n)
                Return If(fixedLength, s.PadRight(n), s)
            Case Else : Return v
        End Select
    End Function

    ''' <summary>The column list, with its parentheses, of a table type of the current database.</summary>
    Private Function TypeDef(ByVal name As String) As List(Of Token)
        Dim r = Read("SELECT cols FROM tsql.types WHERE db = current_schema() AND name = $1", P(name.ToLowerInvariant)).Item2
        Return If(r.Count = 0, Nothing, Tokenize(CStr(r(0)(0))))
    End Function

    ''' <summary>Makes the temporary table of a table variable from its column list.</summary>
    Private Function MakeTable(ByVal cols As List(Of Token), ByVal sc As Scope) As String
        Dim name = "tv_" & Threading.Interlocked.Increment(tempSeq)
        Run("CREATE TEMP TABLE " & Ident(name) & " " & ToPostgres(cols, Function(v) v))
        sc.Owned.Add(name)
        Return name
    End Function

    ''' <summary>Puts rows into a table made from cols, column by column in their order.</summary>
    Private Sub FillTable(ByVal table As String, ByVal cols As List(Of Token), ByVal rows As List(Of Object()))
        Dim types As New List(Of SqlType)
        For Each c In SplitCommas(cols, 1, cols.Count - 1)
            types.Add(SqlType.Parse(c, 1))
        Next
        Dim marks = String.Join(",", Enumerable.Range(1, types.Count).Select(Function(k) "$" & k))
        For Each row In rows
            Dim ps = types.Select(Function(t, k) P(Coerce(row(k), t), DbType(t))).ToArray
            Run("INSERT INTO " & Ident(table) & " VALUES (" & marks & ")", ps)
        Next
    End Sub

    Private Sub DropOwned(ByVal sc As Scope)
        For Each t In sc.Owned
            Run("DROP TABLE IF EXISTS " & Ident(t))
        Next
    End Sub
#End Region

#Region "Running T-SQL"
    Public Sub RunBatch(ByVal text As String, ByVal sink As ISink)
        RunIn(text, New Scope, sink)
    End Sub

    Private Sub RunIn(ByVal text As String, ByVal sc As Scope, ByVal sink As ISink)
        Try
            For Each s In ParseBatch(text)
                Exec(s, sc, sink)
            Next
        Catch r As ReturnSignal
        Finally
            DropOwned(sc)
        End Try
    End Sub

    Private Sub Exec(ByVal s As Stmt, ByVal sc As Scope, ByVal sink As ISink)
        Select Case s.Kind
            Case "BLOCK"
                For Each c In s.Children
                    Exec(c, sc, sink)
                Next
            Case "IF"
                If Cond(s.Cond, sc) Then
                    Exec(s.Body, sc, sink)
                ElseIf s.ElseBody IsNot Nothing Then
                    Exec(s.ElseBody, sc, sink)
                End If
            Case "WHILE"
                While Cond(s.Cond, sc)
                    Exec(s.Body, sc, sink)
                End While
            Case "PROC"
                CreateProc(s)
                sink.Done(0, -1, sc.InProc)
            Case Else
                Simple(s.Toks, sc, sink)
        End Select
    End Sub

    Private Sub Simple(ByVal toks As List(Of Token), ByVal sc As Scope, ByVal sink As ISink)
        Dim t1 = If(toks.Count > 1, toks(1), New Token(TK.Op, "", 0))
        Select Case toks(0).Text.ToUpperInvariant
            Case "DECLARE"
                DeclareVars(toks, sc)
            Case "SET"
                ' A SET whose second token is not a variable, such as SET NOCOUNT ON, is ignored
                ' here, so row counts are still sent. SQL Server applies the option.
                If t1.Kind = TK.Var Then Assign(sc, t1.Text, Eval(toks.GetRange(3, toks.Count - 3), sc))
            Case "EXEC", "EXECUTE"
                ExecStmt(toks, sc, sink)
            Case "USE"
                UseDb(t1.Text)
            Case "RETURN"
                ' A value given to RETURN is not kept here. In SQL Server a procedure hands it
                ' back as its integer status.
                Throw New ReturnSignal
            ' PRINT output is dropped here, where SQL Server sends it to the client as a message.
            ' BEGIN TRANSACTION and COMMIT do nothing as well.
            Case "PRINT", "COMMIT", "BEGIN"
            Case "CREATE", "DROP"
                If t1.IsW("DATABASE", "TYPE", "PROC", "PROCEDURE") Then
                    Catalog(toks)
                    sink.Done(0, -1, sc.InProc)
                Else
                    Change(toks, sc, sink)
                End If
            Case "SELECT"
                If t1.Kind = TK.Var AndAlso toks(2).IsOp("=") Then
                    SelectInto(toks, sc)
                Else
                    Dim ps As New List(Of NpgsqlParameter)
                    Dim r = Read(Translate(toks, sc, ps), ps.ToArray)
                    sink.Rows(r.Item1, r.Item2)
                    sink.Done(CmdSelect, r.Item2.Count, sc.InProc)
                End If
            Case Else
                Change(toks, sc, sink)
        End Select
    End Sub

    ''' <summary>A statement that changes data or tables: rows affected for DML, none for DDL.</summary>
    Private Sub Change(ByVal toks As List(Of Token), ByVal sc As Scope, ByVal sink As ISink)
        Dim ps As New List(Of NpgsqlParameter)
        Dim n = Run(Translate(toks, sc, ps), ps.ToArray)
        Dim cmd = 0
        Select Case toks(0).Text.ToUpperInvariant
            Case "INSERT" : cmd = CmdInsert
            Case "UPDATE" : cmd = CmdUpdate
            Case "DELETE" : cmd = CmdDelete
            Case "MERGE" : cmd = CmdMerge
        End Select
        sink.Done(cmd, If(cmd = 0, -1, n), sc.InProc)
    End Sub

    Private Function Lookup(ByVal sc As Scope, ByVal name As String) As SqlVar
        Dim v As SqlVar = Nothing
        If Not sc.Vars.TryGetValue(name, v) Then Throw New TsqlError(137, "Must declare the scalar variable """ & name & """.")
        Return v
    End Function

    Private Function Translate(ByVal toks As List(Of Token), ByVal sc As Scope, ByVal ps As List(Of NpgsqlParameter)) As String
        Dim names As New List(Of String)
        Return ToPostgres(toks, Function(name)
                                    Dim v = Lookup(sc, name)
                                    If v.Table IsNot Nothing Then Return Ident(v.Table)
                                    Dim k = names.FindIndex(Function(x) String.Equals(x, name, StringComparison.OrdinalIgnoreCase))
                                    If k < 0 Then
                                        names.Add(name)
                                        ps.Add(P(v.Value, DbType(v.Type)))
                                        k = names.Count - 1
                                    End If
                                    Return "$" & (k + 1)
                                End Function)
    End Function

    Private Function Eval(ByVal expr As List(Of Token), ByVal sc As Scope) As Object
        Dim q As New List(Of Token) From {New Token(TK.Word, "SELECT", 0)}
        q.AddRange(expr)
        Dim ps As New List(Of NpgsqlParameter)
        Dim r = Read(Translate(q, sc, ps), ps.ToArray).Item2
        Return If(r.Count = 0, Nothing, r(0)(0))
    End Function

    Private Function Cond(ByVal expr As List(Of Token), ByVal sc As Scope) As Boolean
        Dim q = Tokenize("CASE WHEN")
        q.AddRange(expr)
        q.AddRange(Tokenize("THEN 1 ELSE 0 END"))
        Return CInt(Eval(q, sc)) = 1
    End Function

    Private Sub Assign(ByVal sc As Scope, ByVal name As String, ByVal value As Object)
        Dim v = Lookup(sc, name)
        v.Value = Coerce(value, v.Type)
    End Sub

    ''' <summary>DECLARE @a int = 0, @t SomeTableType: a declaration met again keeps the value, unless it sets one.</summary>
    Private Sub DeclareVars(ByVal toks As List(Of Token), ByVal sc As Scope)
        For Each item In SplitCommas(toks, 1, toks.Count)
            Dim name = item(0).Text
            Dim j = 1
            If item(j).IsW("AS") Then j += 1
            Dim v As SqlVar = Nothing
            If item(j).IsW("TABLE") Then
                If Not sc.Vars.ContainsKey(name) Then sc.Vars(name) = New SqlVar With {.Table = MakeTable(item.GetRange(j + 1, item.Count - j - 1), sc)}
                Continue For
            End If
            Dim type = SqlType.Parse(item, j)
            If Not TSql.IsType(type.Name) Then
                Dim cols = TypeDef(type.Name)
                If cols Is Nothing Then Throw New TsqlError(2715, "Column, parameter, or variable: Cannot find data type " & type.Name & ".")
                If Not sc.Vars.ContainsKey(name) Then sc.Vars(name) = New SqlVar With {.Type = type, .Table = MakeTable(cols, sc)}
                Continue For
            End If
            ' A second DECLARE of the same name in one batch is accepted here. SQL Server rejects
            ' it with error 134.
            If Not sc.Vars.TryGetValue(name, v) Then
                v = New SqlVar With {.Type = type}
                sc.Vars(name) = v
            End If
            If j < item.Count AndAlso item(j).IsOp("=") Then v.Value = Coerce(Eval(item.GetRange(j + 1, item.Count - j - 1), sc), type)
        Next
    End Sub

    ''' <summary>SELECT @a = x, @b = y FROM ...: each row found assigns, so the last one stays.</summary>
    Private Sub SelectInto(ByVal toks As List(Of Token), ByVal sc As Scope)
        Dim fromAt = toks.Count, depth = 0
        For k = 1 To toks.Count - 1
            If toks(k).IsOp("(") Then depth += 1
            If toks(k).IsOp(")") Then depth -= 1
            If depth = 0 AndAlso toks(k).IsW("FROM") Then fromAt = k : Exit For
        Next
        Dim targets As New List(Of String)
        Dim q As New List(Of Token) From {toks(0)}
        For Each item In SplitCommas(toks, 1, fromAt)
            If targets.Count > 0 Then q.Add(New Token(TK.Op, ",", 0))
            targets.Add(item(0).Text)
            q.AddRange(item.Skip(2))
        Next
        q.AddRange(toks.Skip(fromAt))
        Dim ps As New List(Of NpgsqlParameter)
        Dim rows = Read(Translate(q, sc, ps), ps.ToArray).Item2
        If rows.Count = 0 Then Return
        For k = 0 To targets.Count - 1
            Assign(sc, targets(k), rows(rows.Count - 1)(k))
        Next
    End Sub

    ''' <summary>EXEC (@sql), EXEC sp_executesql ... and EXEC proc args.</summary>
    Private Sub ExecStmt(ByVal toks As List(Of Token), ByVal sc As Scope, ByVal sink As ISink)
        If toks(1).IsOp("(") Then
            Dim close = FindClose(toks, 1)
            Dim text = Eval(toks.GetRange(2, close - 2), sc)
            If text IsNot Nothing Then RunIn(CStr(text), New Scope With {.InProc = True}, sink)
            Return
        End If
        Dim i = 1
        Dim name = ReadName(toks, i)
        Dim args As New List(Of Arg)
        If i < toks.Count Then
            For Each part In SplitCommas(toks, i, toks.Count)
                Dim a As New Arg
                If part.Count > 2 AndAlso part(0).Kind = TK.Var AndAlso part(1).IsOp("=") Then
                    a.Name = part(0).Text
                    part = part.GetRange(2, part.Count - 2)
                End If
                Dim isOut = part(part.Count - 1).IsW("OUTPUT", "OUT")
                If isOut Then part.RemoveAt(part.Count - 1)
                If part.Count = 1 AndAlso part(0).Kind = TK.Var Then
                    Dim v = Lookup(sc, part(0).Text)
                    a.Value = v.Value : a.Table = v.Table
                    If isOut Then a.OutVar = v
                ElseIf part.Count = 1 AndAlso part(0).Kind = TK.Word Then
                    a.Value = part(0).Text
                Else
                    a.Value = Eval(part, sc)
                End If
                args.Add(a)
            Next
        End If
        If name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            ExecuteSql(args, sink)
        Else
            CallProc(name, args, sink)
        End If
    End Sub

    ''' <summary>sp_executesql: args(0) the statement, args(1) its parameter list, then their values.</summary>
    Public Sub ExecuteSql(ByVal args As List(Of Arg), ByVal sink As ISink)
        If args.Count = 0 OrElse args(0).Value Is Nothing Then Return
        RunBound(CStr(args(0).Value), If(args.Count > 1, CStr(args(1).Value), ""), args, 2, sink)
    End Sub

    Public Sub CallProc(ByVal name As String, ByVal args As List(Of Arg), ByVal sink As ISink)
        Dim r = Read("SELECT params, body FROM tsql.procs WHERE db = current_schema() AND name = $1", P(name.ToLowerInvariant)).Item2
        If r.Count = 0 Then Throw New TsqlError(2812, "Could not find stored procedure '" & name & "'.")
        RunBound(CStr(r(0)(1)), CStr(r(0)(0)), args, 0, sink)
    End Sub

    ''' <summary>Runs text with its parameters bound to args, then gives the OUTPUT parameters back.</summary>
    Private Sub RunBound(ByVal text As String, ByVal defs As String, ByVal args As List(Of Arg), ByVal first As Integer, ByVal sink As ISink)
        Dim inner As New Scope With {.InProc = True}
        Dim outs = Bind(defs, args, first, inner)
        RunIn(text, inner, sink)
        For Each o In outs
            o.Value.Value = Coerce(inner.Vars(o.Key).Value, o.Value.Type)
        Next
    End Sub

    ''' <summary>
    ''' Declares the parameters of a procedure or of sp_executesql in inner and gives them the
    ''' arguments, by name or else by position from args(first). Returns the OUTPUT parameters
    ''' with the caller's variables they go back to.
    ''' </summary>
    Private Function Bind(ByVal defs As String, ByVal args As List(Of Arg), ByVal first As Integer, ByVal inner As Scope) As List(Of KeyValuePair(Of String, SqlVar))
        Dim outs As New List(Of KeyValuePair(Of String, SqlVar))
        Dim toks = Tokenize(defs)
        If toks.Count = 0 Then Return outs
        If toks(0).IsOp("(") AndAlso FindClose(toks, 0) = toks.Count - 1 Then toks = toks.GetRange(1, toks.Count - 2)
        Dim pos = first
        For Each d In SplitCommas(toks, 0, toks.Count)
            Dim name = d(0).Text
            Dim j = 1
            If d(j).IsW("AS") Then j += 1
            Dim type = SqlType.Parse(d, j)
            ' Arguments that match no parameter, by name or by position, are ignored here. SQL
            ' Server raises an error for an unknown parameter name or for too many arguments.
            Dim a = args.Skip(first).FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
            If a Is Nothing AndAlso pos < args.Count AndAlso String.IsNullOrEmpty(args(pos).Name) Then a = args(pos)
            pos += 1
            Dim v As New SqlVar With {.Type = type}
            If Not TSql.IsType(type.Name) Then
                ' A table-valued parameter shares the caller's temporary table, and READONLY is
                ' not checked. Changes made inside the procedure therefore reach the caller's
                ' table, while SQL Server requires READONLY and forbids such changes.
                If a IsNot Nothing AndAlso a.Table IsNot Nothing Then
                    v.Table = a.Table
                Else
                    Dim cols = TypeDef(type.Name)
                    If cols Is Nothing Then Throw New TsqlError(2715, "Cannot find data type " & type.Name & ".")
                    v.Table = MakeTable(cols, inner)
                    If a IsNot Nothing AndAlso a.Rows IsNot Nothing Then FillTable(v.Table, cols, a.Rows)
                End If
            ElseIf a IsNot Nothing Then
                v.Value = Coerce(a.Value, type)
                ' The value goes back whenever the caller wrote OUTPUT, even if the parameter was
                ' not declared OUTPUT. SQL Server raises error 8162 in that case.
                If a.OutVar IsNot Nothing Then outs.Add(New KeyValuePair(Of String, SqlVar)(name, a.OutVar))
            Else
                Dim eq = d.FindIndex(Function(x) x.IsOp("="))
                If eq < 0 Then Throw New TsqlError(201, "Procedure or function expects parameter '" & name & "', which was not supplied.")
                v.Value = Coerce(Eval(d.GetRange(eq + 1, d.Count - eq - 1).Where(Function(x) Not x.IsW("OUTPUT", "OUT", "READONLY")).ToList, inner), type)
            End If
            inner.Vars(name) = v
        Next
        Return outs
    End Function

    ''' <summary>CREATE/DROP of databases, table types and procedures, which the stand-in keeps.</summary>
    Private Sub Catalog(ByVal toks As List(Of Token))
        Dim i = 2
        Dim name = ReadName(toks, i)
        Dim key = name.ToLowerInvariant
        Select Case toks(0).Text.ToUpperInvariant & " " & toks(1).Text.ToUpperInvariant
            Case "CREATE DATABASE"
                If Read("SELECT 1 FROM tsql.sysdatabases WHERE name = $1::tsql.citext", P(name)).Item2.Count > 0 Then Throw New TsqlError(1801, "Database '" & name & "' already exists. Choose a different database name.")
                Run("CREATE SCHEMA " & Ident(name.ToLowerInvariant))
                Run("INSERT INTO tsql.sysdatabases VALUES ($1)", P(name))
            Case "DROP DATABASE"
                If Read("SELECT 1 FROM tsql.sysdatabases WHERE name = $1::tsql.citext", P(name)).Item2.Count = 0 Then Throw New TsqlError(3701, "Cannot drop the database '" & name & "', because it does not exist or you do not have permission.")
                Run("DROP SCHEMA " & Ident(name.ToLowerInvariant) & " CASCADE")
                Run("DELETE FROM tsql.procs WHERE db = $1", P(key))
                Run("DELETE FROM tsql.types WHERE db = $1", P(key))
                Run("DELETE FROM tsql.sysdatabases WHERE name = $1::tsql.citext", P(name))
            Case "CREATE TYPE"
                If TypeDef(name) IsNot Nothing Then Throw New TsqlError(219, "The type '" & name & "' already exists, or you do not have permission to create it.")
                Dim open = toks.FindIndex(i, Function(x) x.IsOp("("))
                Dim cols = toks.GetRange(open, FindClose(toks, open) - open + 1)
                Run("INSERT INTO tsql.types VALUES (current_schema(), $1, $2)", P(key), P(String.Join(" ", cols.Select(AddressOf RawText))))
            Case "DROP TYPE"
                If Run("DELETE FROM tsql.types WHERE db = current_schema() AND name = $1", P(key)) = 0 Then Throw New TsqlError(218, "Cannot find the type '" & name & "', because it does not exist or you do not have permission.")
            Case Else
                If Run("DELETE FROM tsql.procs WHERE db = current_schema() AND name = $1", P(key)) = 0 Then Throw New TsqlError(3701, "Cannot drop the procedure '" & name & "', because it does not exist or you do not have permission.")
        End Select
    End Sub

    Private Shared Function RawText(ByVal t As Token) As String
        Select Case t.Kind
            Case TK.Quoted : Return "[" & t.Text.Replace("]", "]]") & "]"
            Case TK.Str : Return "'" & t.Text.Replace("'", "''") & "'"
            Case Else : Return t.Text
        End Select
    End Function

    ''' <summary>CREATE PROCEDURE name [(] params [)] AS body: kept as text, run when called.</summary>
    Private Sub CreateProc(ByVal s As Stmt)
        Dim toks = s.Toks
        Dim i = 2
        Dim name = ReadName(toks, i)
        Dim depth = 0, asAt = i
        While asAt < toks.Count AndAlso Not (depth = 0 AndAlso toks(asAt).IsW("AS"))
            If toks(asAt).IsOp("(") Then depth += 1
            If toks(asAt).IsOp(")") Then depth -= 1
            asAt += 1
        End While
        If asAt + 1 >= toks.Count Then Throw New TsqlError(102, "Incorrect syntax near '" & name & "'.")
        Dim params = s.Source.Substring(toks(i).Pos, toks(asAt).Pos - toks(i).Pos)
        Dim key = name.ToLowerInvariant
        If Read("SELECT 1 FROM tsql.procs WHERE db = current_schema() AND name = $1", P(key)).Item2.Count > 0 Then Throw New TsqlError(2714, "There is already an object named '" & name & "' in the database.")
        Run("INSERT INTO tsql.procs VALUES (current_schema(), $1, $2, $3)", P(key), P(params), P(s.Source.Substring(toks(asAt + 1).Pos)))
    End Sub
#End Region

#Region "Setup"
    ''' <summary>What the stand-in keeps in PostgreSQL beside the databases' schemas.</summary>
    Private Const Setup As String = "
CREATE SCHEMA IF NOT EXISTS tsql;
CREATE SCHEMA IF NOT EXISTS sys;
CREATE SCHEMA IF NOT EXISTS master;
CREATE EXTENSION IF NOT EXISTS citext SCHEMA tsql;
CREATE TABLE IF NOT EXISTS tsql.sysdatabases (name tsql.citext PRIMARY KEY);
INSERT INTO tsql.sysdatabases VALUES ('master') ON CONFLICT DO NOTHING;
CREATE TABLE IF NOT EXISTS tsql.procs (db text, name text, params text, body text, PRIMARY KEY (db, name));
CREATE TABLE IF NOT EXISTS tsql.types (db text, name text, cols text, PRIMARY KEY (db, name));
CREATE OR REPLACE VIEW tsql.sysobjects AS
  SELECT c.relname::tsql.citext AS name, 'U'::varchar(2) AS xtype FROM pg_class c JOIN pg_namespace n ON n.oid = c.relnamespace
  WHERE n.nspname = current_schema() AND c.relkind IN ('r', 'p')
  UNION ALL SELECT name::tsql.citext, 'P' FROM tsql.procs WHERE db = current_schema();
CREATE OR REPLACE VIEW sys.objects AS SELECT lower(name) AS object_id, name, xtype AS type FROM tsql.sysobjects;
CREATE OR REPLACE VIEW sys.schemas AS SELECT 1 AS schema_id, 'dbo'::tsql.citext AS name;
CREATE OR REPLACE VIEW sys.types AS SELECT name::tsql.citext AS name, 1 AS schema_id FROM tsql.types WHERE db = current_schema();
CREATE OR REPLACE FUNCTION tsql.object_id(text) RETURNS text LANGUAGE sql STABLE AS
  $$ SELECT object_id FROM sys.objects WHERE object_id = lower(btrim(regexp_replace($1, '^.*\.', ''), '[]""')) $$;
CREATE OR REPLACE FUNCTION tsql.len(text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT length(rtrim($1)) $$;
CREATE OR REPLACE FUNCTION tsql.charindex(text, text) RETURNS integer LANGUAGE sql IMMUTABLE AS $$ SELECT strpos($2, $1) $$;
CREATE OR REPLACE FUNCTION tsql.quotename(text) RETURNS text LANGUAGE sql IMMUTABLE AS $$ SELECT '[' || replace($1, ']', ']]') || ']' $$;
CREATE OR REPLACE FUNCTION tsql.getdate() RETURNS timestamp LANGUAGE sql STABLE AS $$ SELECT localtimestamp(3) $$;
CREATE OR REPLACE FUNCTION tsql.str(float8, integer DEFAULT 10, integer DEFAULT 0) RETURNS varchar LANGUAGE sql IMMUTABLE AS
  $$ SELECT CASE WHEN length(r) > $2 THEN repeat('*', $2) ELSE lpad(r, $2) END
     FROM (SELECT round($1::numeric, greatest(0, least($3, $2 - length(trunc($1)::text) - 1)))::text AS r) s $$;
CREATE OR REPLACE FUNCTION tsql.bit_eq(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT $1 = ($2 <> 0) $$;
CREATE OR REPLACE FUNCTION tsql.bit_ne(boolean, integer) RETURNS boolean LANGUAGE sql IMMUTABLE AS $$ SELECT $1 <> ($2 <> 0) $$;
DROP OPERATOR IF EXISTS tsql.+ (text, text);
CREATE OPERATOR tsql.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
DROP OPERATOR IF EXISTS tsql.= (boolean, integer);
CREATE OPERATOR tsql.= (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tsql.bit_eq);
DROP OPERATOR IF EXISTS tsql.<> (boolean, integer);
CREATE OPERATOR tsql.<> (LEFTARG = boolean, RIGHTARG = integer, FUNCTION = tsql.bit_ne);
UPDATE pg_cast SET castcontext = 'a' WHERE castsource = 'integer'::regtype AND casttarget = 'boolean'::regtype;
"

    ''' <summary>Makes the PostgreSQL database of the stand-in, and what it keeps there, where missing.</summary>
    Public Shared Sub Prepare(ByVal connString As String)
        Dim b As New NpgsqlConnectionStringBuilder(connString)
        Dim dbName = b.Database
        b.Database = "postgres"
        Using c As New NpgsqlConnection(b.ConnectionString)
            c.Open()
            Using cmd As New NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = $1", c)
                cmd.Parameters.Add(P(dbName))
                If cmd.ExecuteScalar() Is Nothing Then
                    Using mk As New NpgsqlCommand("CREATE DATABASE " & Ident(dbName), c)
                        mk.ExecuteNonQuery()
                    End Using
                End If
            End Using
        End Using
        Using c As New NpgsqlConnection(connString)
            c.Open()
            Using cmd As New NpgsqlCommand(Setup, c)
                cmd.ExecuteNonQuery()
            End Using
            c.ReloadTypes()
        End Using
    End Sub
#End Region
End Class
