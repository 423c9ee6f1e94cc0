' Part of the SQL Server stand-in (see Program.vb): reads T-SQL into tokens and statements, and
' writes a DML/DDL statement as PostgreSQL. Unquoted and [bracketed] names are case-insensitive
' and become lower-case quoted names; a column alias written after AS keeps its case.
Imports System.Text

Friend Enum TK
    Word
    Quoted
    Var
    Str
    Num
    Op
End Enum

Friend Class Token
    Public Kind As TK
    Public Text As String
    Public Pos As Integer

    Public Sub New(ByVal kind As TK, ByVal text As String, ByVal pos As Integer)
        Me.Kind = kind : Me.Text = text : Me.Pos = pos
    End Sub

    Public Function IsW(ByVal ParamArray words() As String) As Boolean
        If Kind <> TK.Word Then Return False
        For Each w In words
            If String.Equals(Text, w, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Public Function IsOp(ByVal s As String) As Boolean
        Return Kind = TK.Op AndAlso Text = s
    End Function

    Public ReadOnly Property IsName As Boolean
        Get
            Return Kind = TK.Quoted OrElse (Kind = TK.Word AndAlso Not TSql.Keywords.Contains(Text))
        End Get
    End Property
End Class

''' <summary>A statement: SIMPLE (Toks), BLOCK (Children), IF/WHILE (Cond, Body, ElseBody) or PROC.</summary>
Friend Class Stmt
    Public Kind As String = "SIMPLE"
    Public Toks As List(Of Token)
    Public Cond As List(Of Token)
    Public Body, ElseBody As Stmt
    Public Children As List(Of Stmt)
    Public Source As String
End Class

''' <summary>A T-SQL type such as varchar(20), decimal(5,1) or a table type's name.</summary>
Friend Class SqlType
    Public Name As String
    Public Length As Integer = -1
    Public Scale As Integer

    Public Shared Function Parse(ByVal toks As List(Of Token), ByRef i As Integer) As SqlType
        Dim t As New SqlType With {.Name = toks(i).Text.ToLowerInvariant}
        i += 1
        If i < toks.Count AndAlso toks(i).IsOp("(") Then
            If toks(i + 1).Kind = TK.Num Then t.Length = CInt(toks(i + 1).Text)
            i += 2
            If toks(i).IsOp(",") Then t.Scale = CInt(toks(i + 1).Text) : i += 2
            i += 1
        End If
        Return t
    End Function
End Class

Friend Module TSql
    Public ReadOnly Keywords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "FROM", "WHERE", "AND", "OR", "NOT", "NULL", "IS", "IN", "LIKE", "AS", "ON", "GROUP", "BY",
        "ORDER", "DESC", "ASC", "HAVING", "UNION", "ALL", "DISTINCT", "CASE", "WHEN", "THEN", "ELSE", "END",
        "JOIN", "INNER", "LEFT", "RIGHT", "OUTER", "CROSS", "FULL", "INTO", "VALUES", "SET", "UPDATE",
        "INSERT", "DELETE", "MERGE", "USING", "MATCHED", "EXISTS", "BETWEEN", "CREATE", "TABLE", "PRIMARY",
        "KEY", "ALTER", "ADD", "DROP", "COLUMN", "CONSTRAINT", "UNIQUE", "DEFAULT", "REFERENCES", "FOREIGN",
        "CHECK", "INDEX", "LIMIT", "TRUNCATE", "CAST", "ESCAPE", "EXCEPT", "INTERSECT", "TOP", "PERCENT"}

    ''' <summary>T-SQL types and the PostgreSQL type each is kept as.</summary>
    Private ReadOnly PgTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"int", "integer"}, {"integer", "integer"}, {"smallint", "smallint"}, {"tinyint", "smallint"},
        {"bigint", "bigint"}, {"bit", "boolean"}, {"float", "double precision"}, {"real", "real"},
        {"decimal", "numeric"}, {"numeric", "numeric"}, {"money", "numeric(19,4)"}, {"date", "date"},
        {"datetime", "timestamp(3)"}, {"datetime2", "timestamp"}, {"smalldatetime", "timestamp(0)"},
        {"varchar", "varchar"}, {"nvarchar", "varchar"}, {"char", "char"}, {"nchar", "char"},
        {"text", "text"}, {"ntext", "text"}, {"varbinary", "bytea"}, {"binary", "bytea"}, {"image", "bytea"},
        {"sysname", "varchar(128)"}, {"uniqueidentifier", "uuid"}}

    Private ReadOnly StartWords As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "SELECT", "INSERT", "UPDATE", "DELETE", "MERGE", "DECLARE", "SET", "EXEC", "EXECUTE", "IF", "WHILE",
        "BEGIN", "END", "CREATE", "DROP", "ALTER", "USE", "RETURN", "PRINT", "TRUNCATE", "ELSE", "COMMIT"}

    ''' <summary>
    ''' Types missing from PgTypes, among them time, datetimeoffset, smallmoney and xml, are not
    ''' types here, so ToPostgres writes them as quoted names where SQL Server takes them as types.
    ''' </summary>
    Public Function IsType(ByVal word As String) As Boolean
        Return PgTypes.ContainsKey(word)
    End Function

#Region "Tokens"
    Private Function IsWordChar(ByVal c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "#"c OrElse c = "$"c
    End Function

    Public Function Tokenize(ByVal sql As String) As List(Of Token)
        Dim r As New List(Of Token)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            Dim start = i
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2)
                i = If(e < 0, n, e + 2)
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                r.Add(New Token(TK.Quoted, ReadQuoted(sql, i, close), start))
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                r.Add(New Token(TK.Str, ReadQuoted(sql, i, "'"c), start))
            ElseIf c = "@"c Then
                i += 1
                While i < n AndAlso (IsWordChar(sql(i)) OrElse sql(i) = "@"c) : i += 1 : End While
                r.Add(New Token(TK.Var, sql.Substring(start, i - start), start))
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                While i < n AndAlso (Char.IsDigit(sql(i)) OrElse sql(i) = "."c) : i += 1 : End While
                If i < n AndAlso (sql(i) = "e"c OrElse sql(i) = "E"c) Then
                    i += 1
                    If i < n AndAlso (sql(i) = "+"c OrElse sql(i) = "-"c) Then i += 1
                    While i < n AndAlso Char.IsDigit(sql(i)) : i += 1 : End While
                End If
                r.Add(New Token(TK.Num, sql.Substring(start, i - start), start))
            ElseIf IsWordChar(c) Then
                While i < n AndAlso IsWordChar(sql(i)) : i += 1 : End While
                r.Add(New Token(TK.Word, sql.Substring(start, i - start), start))
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" Then
                    r.Add(New Token(TK.Op, two, start)) : i += 2
                Else
                    r.Add(New Token(TK.Op, c.ToString, start)) : i += 1
                End If
            End If
        End While
        Return r
    End Function

    ''' <summary>Reads from the opening quote at i to its closing one; a doubled closing quote stands for itself.</summary>
    Private Function ReadQuoted(ByVal sql As String, ByRef i As Integer, ByVal close As Char) As String
        Dim sb As New StringBuilder
        i += 1
        While i < sql.Length
            If sql(i) = close Then
                If i + 1 < sql.Length AndAlso sql(i + 1) = close Then
                    sb.Append(close) : i += 2 : Continue While
                End If
                Exit While
            End If
            sb.Append(sql(i)) : i += 1
        End While
        i += 1
        Return sb.ToString
    End Function
#End Region

#Region "Statements"
    Public Function ParseBatch(ByVal sql As String) As List(Of Stmt)
        Dim toks = Tokenize(sql)
        Dim r As New List(Of Stmt)
        Dim i = 0
        While i < toks.Count
            If toks(i).IsOp(";") Then
                i += 1
            Else
                r.Add(ParseStmt(toks, i, sql))
            End If
        End While
        Return r
    End Function

    Private Function ParseStmt(ByVal toks As List(Of Token), ByRef i As Integer, ByVal sql As String) As Stmt
        While toks(i).IsOp(";") : i += 1 : End While
        Dim t = toks(i)
        If t.IsW("BEGIN") AndAlso Not (i + 1 < toks.Count AndAlso toks(i + 1).IsW("TRAN", "TRANSACTION")) Then
            Dim b As New Stmt With {.Kind = "BLOCK", .Children = New List(Of Stmt)}
            i += 1
            While i < toks.Count AndAlso Not toks(i).IsW("END")
                If toks(i).IsOp(";") Then i += 1 Else b.Children.Add(ParseStmt(toks, i, sql))
            End While
            i += 1
            Return b
        End If
        If t.IsW("IF", "WHILE") Then
            i += 1
            Dim s As New Stmt With {.Kind = t.Text.ToUpperInvariant, .Cond = ReadStatement(toks, i, "")}
            s.Body = ParseStmt(toks, i, sql)
            While i < toks.Count AndAlso toks(i).IsOp(";") : i += 1 : End While
            If s.Kind = "IF" AndAlso i < toks.Count AndAlso toks(i).IsW("ELSE") Then
                i += 1
                s.ElseBody = ParseStmt(toks, i, sql)
            End If
            Return s
        End If
        If t.IsW("CREATE") AndAlso i + 1 < toks.Count AndAlso toks(i + 1).IsW("PROC", "PROCEDURE") Then
            Dim p As New Stmt With {.Kind = "PROC", .Toks = toks.GetRange(i, toks.Count - i), .Source = sql}
            i = toks.Count
            Return p
        End If
        i += 1
        Dim st As New Stmt With {.Toks = New List(Of Token) From {t}}
        st.Toks.AddRange(ReadStatement(toks, i, t.Text.ToUpperInvariant))
        Return st
    End Function

    ''' <summary>
    ''' Reads tokens up to where the next statement starts at depth 0 (T-SQL needs no semicolons).
    ''' kind is the statement's first word, or "" for the condition of IF/WHILE.
    ''' </summary>
    Private Function ReadStatement(ByVal toks As List(Of Token), ByRef i As Integer, ByVal kind As String) As List(Of Token)
        Dim r As New List(Of Token)
        Dim depth = 0, caseDepth = 0
        Dim sawValues = False, sawSelect = False
        While i < toks.Count
            Dim t = toks(i)
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If t.IsW("CASE") Then caseDepth += 1
            If depth = 0 Then
                If t.IsOp(";") Then
                    If kind <> "" Then i += 1
                    Exit While
                End If
                If t.IsW("VALUES") Then sawValues = True
                If t.IsW("END", "ELSE") AndAlso caseDepth > 0 Then
                    If t.IsW("END") Then caseDepth -= 1
                ElseIf t.Kind = TK.Word AndAlso StartWords.Contains(t.Text) Then
                    Dim prev = If(r.Count > 0, r(r.Count - 1), Nothing)
                    Dim goesOn As Boolean
                    If t.IsW("SELECT") Then
                        goesOn = (prev IsNot Nothing AndAlso prev.IsW("UNION", "ALL", "EXCEPT", "INTERSECT")) OrElse
                                 (kind = "INSERT" AndAlso Not sawValues AndAlso Not sawSelect)
                        sawSelect = sawSelect OrElse goesOn
                    ElseIf t.IsW("SET") Then
                        goesOn = (kind = "UPDATE" OrElse kind = "MERGE")
                    ElseIf t.IsW("UPDATE", "INSERT", "DELETE") Then
                        goesOn = (kind = "MERGE")
                    End If
                    If Not goesOn Then Exit While
                End If
            ElseIf t.IsW("END") AndAlso caseDepth > 0 Then
                caseDepth -= 1
            End If
            r.Add(t)
            i += 1
        End While
        Return r
    End Function

    ''' <summary>Index of the ")" that closes the "(" at open.</summary>
    Public Function FindClose(ByVal toks As List(Of Token), ByVal open As Integer) As Integer
        Dim depth = 0
        For k = open To toks.Count - 1
            If toks(k).IsOp("(") Then depth += 1
            If toks(k).IsOp(")") Then
                depth -= 1
                If depth = 0 Then Return k
            End If
        Next
        Return toks.Count - 1
    End Function

    ''' <summary>Splits toks(from..upto-1) at the commas of depth 0.</summary>
    Public Function SplitCommas(ByVal toks As List(Of Token), ByVal from As Integer, ByVal upto As Integer) As List(Of List(Of Token))
        Dim r As New List(Of List(Of Token)) From {New List(Of Token)}
        Dim depth = 0
        For k = from To upto - 1
            Dim t = toks(k)
            If t.IsOp("(") Then depth += 1
            If t.IsOp(")") Then depth -= 1
            If depth = 0 AndAlso t.IsOp(",") Then
                r.Add(New List(Of Token))
            Else
                r(r.Count - 1).Add(t)
            End If
        Next
        Return r
    End Function

    ''' <summary>The last part of a name such as [dbo].[ImportsCJ], and the index after it.</summary>
    Public Function ReadName(ByVal toks As List(Of Token), ByRef i As Integer) As String
        Dim name = toks(i).Text
        i += 1
        While i + 1 < toks.Count AndAlso toks(i).IsOp(".")
            name = toks(i + 1).Text
            i += 2
        End While
        Return name
    End Function
#End Region

#Region "Translation to PostgreSQL"
    ''' <summary>
    ''' Writes a T-SQL statement as PostgreSQL. varSql gives the text for a variable: a parameter
    ''' such as $1, or the temporary table that holds a table variable.
    ''' </summary>
    Public Function ToPostgres(ByVal source As List(Of Token), ByVal varSql As Func(Of String, String)) As String
        Dim toks As New List(Of Token)(source)
        RewriteConvert(toks)
        RewriteTop(toks)
        For k = toks.Count - 3 To 0 Step -1
            If toks(k).IsW("MATCHED") AndAlso toks(k + 1).IsW("BY") AndAlso toks(k + 2).IsW("TARGET") Then toks.RemoveRange(k + 1, 2)
        Next

        Dim sb As New StringBuilder
        Dim selList As New List(Of Boolean) From {False}
        Dim depth = 0, setDepth = -1
        Dim aliasNext = False, assignStart = False
        Dim k2 = 0
        While k2 < toks.Count
            Dim t = toks(k2)
            Dim prev = If(k2 > 0, toks(k2 - 1), Nothing)
            Dim nxt = If(k2 + 1 < toks.Count, toks(k2 + 1), Nothing)
            Dim keepCase = aliasNext
            aliasNext = False
            Dim outText As String
            Select Case t.Kind
                Case TK.Op
                    outText = If(t.Text = "!=", "<>", t.Text)
                    If t.Text = "(" Then
                        depth += 1
                        If selList.Count <= depth Then selList.Add(False) Else selList(depth) = False
                    ElseIf t.Text = ")" Then
                        depth -= 1
                    ElseIf t.Text = "," AndAlso depth = setDepth Then
                        assignStart = True
                    End If
                Case TK.Str
                    outText = "'" & t.Text.Replace("'", "''") & "'"
                Case TK.Num
                    outText = t.Text
                Case TK.Var
                    outText = varSql(t.Text)
                Case Else
                    If t.IsName AndAlso nxt IsNot Nothing AndAlso nxt.IsOp(".") AndAlso
                       (t.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase) OrElse
                        (assignStart AndAlso k2 + 3 < toks.Count AndAlso toks(k2 + 3).IsOp("="))) Then
                        k2 += 2
                        Continue While
                    End If
                    assignStart = False
                    If t.Kind = TK.Word AndAlso IsType(t.Text) Then
                        outText = PgType(toks, k2)
                    ElseIf t.Kind = TK.Word AndAlso Keywords.Contains(t.Text) Then
                        Dim kw = t.Text.ToLowerInvariant
                        outText = kw
                        Select Case kw
                            Case "select" : selList(depth) = True
                            Case "from", "where", "group", "order", "having", "union", "except", "intersect", "into", "limit"
                                selList(depth) = False
                                If kw = "where" OrElse kw = "from" Then setDepth = -1
                            Case "set" : setDepth = depth : assignStart = True
                            Case "when" : setDepth = -1
                            ' Only an alias introduced by AS keeps its case; one written without
                            ' AS, as in SELECT x Total, is lower-cased here, while SQL Server
                            ' returns any alias as written.
                            Case "as" : aliasNext = selList(depth)
                            ' The bracket wildcards [abc] and [^abc] that T-SQL LIKE supports are
                            ' passed on unchanged and do not act as wildcards in ilike.
                            Case "like" : outText = "ilike"
                        End Select
                    ElseIf t.Kind = TK.Word AndAlso nxt IsNot Nothing AndAlso nxt.IsOp("(") AndAlso
                           Not (prev IsNot Nothing AndAlso prev.IsW("INTO", "TABLE", "FROM", "JOIN", "UPDATE", "USING", "MERGE")) Then
                        outText = FuncName(t.Text)
                    Else
                        outText = """" & If(keepCase, t.Text, t.Text.ToLowerInvariant).Replace("""", """""") & """"
                    End If
            End Select
            If Not (t.IsOp(".") OrElse (prev IsNot Nothing AndAlso prev.IsOp("."))) Then sb.Append(" ")
            sb.Append(outText)
            k2 += 1
        End While
        Return sb.ToString.Trim
    End Function

    Private Function FuncName(ByVal name As String) As String
        Select Case name.ToLowerInvariant
            ' coalesce takes the widest type of its arguments, whereas SQL Server's ISNULL gives
            ' the type of its first argument, so a longer replacement is not truncated here.
            Case "isnull" : Return "coalesce"
            Case "stdev" : Return "stddev_samp"
            Case "stdevp" : Return "stddev_pop"
            ' octet_length counts the bytes as PostgreSQL stores the text, so nvarchar values do
            ' not give SQL Server's two bytes per character.
            Case "datalength" : Return "octet_length"
            Case Else : Return name.ToLowerInvariant
        End Select
    End Function

    ''' <summary>The PostgreSQL type for the T-SQL type at toks(k); k moves past its arguments.</summary>
    Public Function PgType(ByVal toks As List(Of Token), ByRef k As Integer) As String
        Dim i = k
        Dim t = SqlType.Parse(toks, i)
        ' tinyint kept as smallint accepts negative and over-255 values SQL Server rejects, and
        ' datetime as timestamp(3) keeps whole milliseconds instead of SQL Server's steps of 1/300
        ' second.
        Dim pg = PgTypes(t.Name)
        ' A varchar or nvarchar without a length becomes unbounded varchar, while SQL Server takes
        ' length 1 in a declaration and 30 in CAST or CONVERT; decimal or numeric without
        ' precision stays unbounded numeric instead of SQL Server's (18,0).
        If (t.Name = "varchar" OrElse t.Name = "nvarchar" OrElse t.Name = "char" OrElse t.Name = "nchar") AndAlso t.Length > 0 Then
            pg &= "(" & t.Length & ")"
        ElseIf (t.Name = "varchar" OrElse t.Name = "nvarchar") AndAlso i > k + 1 Then
            pg = "text"
        ElseIf (t.Name = "decimal" OrElse t.Name = "numeric") AndAlso t.Length > 0 Then
            pg &= "(" & t.Length & "," & t.Scale & ")"
        End If
        k = i - 1
        Return pg
    End Function

    ''' <summary>CONVERT(type, x[, style]) becomes CAST, or to_char for the date styles 120/121/23/112.</summary>
    Private Sub RewriteConvert(ByVal toks As List(Of Token))
        For k = toks.Count - 2 To 0 Step -1
            If Not (toks(k).IsW("CONVERT") AndAlso toks(k + 1).IsOp("(")) Then Continue For
            Dim close = FindClose(toks, k + 1)
            Dim args = SplitCommas(toks, k + 2, close)
            Dim rep As New List(Of Token)
            Dim fmt As String = Nothing
            If args.Count > 2 Then
                Select Case args(2)(0).Text
                    ' Styles 121 and 21 drop the milliseconds SQL Server's styles include, and
                    ' every other style is ignored and becomes a plain CAST.
                    Case "120", "121", "20", "21" : fmt = "YYYY-MM-DD HH24:MI:SS"
                    Case "23" : fmt = "YYYY-MM-DD"
                    Case "112" : fmt = "YYYYMMDD"
                End Select
            End If
            ' With a known style the target type in args(0), length included, is ignored:
            ' CONVERT(varchar(10), d, 120) gives the full date and time where SQL Server cuts it
            ' to 10 characters, and a string meant for a date type goes to to_char instead of
            ' being parsed.
            If fmt IsNot Nothing Then
                rep.AddRange(Tokenize("to_char(("))
                rep.AddRange(args(1))
                rep.AddRange(Tokenize("), '" & fmt & "')"))
            Else
                rep.AddRange(Tokenize("CAST(("))
                rep.AddRange(args(1))
                rep.AddRange(Tokenize(") AS"))
                rep.AddRange(args(0))
                rep.Add(New Token(TK.Op, ")", 0))
            End If
            toks.RemoveRange(k, close - k + 1)
            toks.InsertRange(k, rep)
        Next
    End Sub

    ''' <summary>
    ''' SELECT TOP n becomes LIMIT n at the end of that SELECT; TOP n PERCENT becomes a LIMIT of
    ''' n percent of its rows, rounded up, as SQL Server does.
    ''' </summary>
    Private Sub RewriteTop(ByVal toks As List(Of Token))
        Dim s = -1
        While s + 1 < toks.Count
            s += 1
            If Not toks(s).IsW("SELECT") Then Continue While
            Dim j = s + 1
            If j < toks.Count AndAlso toks(j).IsW("DISTINCT", "ALL") Then j += 1
            If Not (j < toks.Count AndAlso toks(j).IsW("TOP")) Then Continue While
            Dim count As List(Of Token), last As Integer
            If toks(j + 1).IsOp("(") Then
                last = FindClose(toks, j + 1)
                count = toks.GetRange(j + 1, last - j)
            Else
                last = j + 1
                count = New List(Of Token) From {toks(j + 1)}
            End If
            Dim percent = last + 1 < toks.Count AndAlso toks(last + 1).IsW("PERCENT")
            If percent Then last += 1
            toks.RemoveRange(j, last - j + 1)
            Dim depth = 0, e = s + 1, fromAt = -1, orderAt = -1
            While e < toks.Count
                Dim t = toks(e)
                If t.IsOp("(") Then depth += 1
                If t.IsOp(")") Then
                    If depth = 0 Then Exit While
                    depth -= 1
                End If
                If depth = 0 Then
                    If t.IsOp(";") OrElse t.IsW("UNION", "EXCEPT", "INTERSECT") Then Exit While
                    If t.IsW("FROM") AndAlso fromAt < 0 Then fromAt = e
                    If t.IsW("ORDER") Then orderAt = e
                End If
                e += 1
            End While
            Dim limit = Tokenize("LIMIT (")
            If percent Then
                limit.AddRange(Tokenize("SELECT CAST(CEILING(COUNT(*) * ("))
                limit.AddRange(count)
                limit.AddRange(Tokenize(") / 100.0) AS bigint) FROM (SELECT 1"))
                If fromAt >= 0 Then limit.AddRange(toks.GetRange(fromAt, If(orderAt < 0, e, orderAt) - fromAt))
                limit.AddRange(Tokenize(") AS top_percent"))
            Else
                limit.AddRange(count)
            End If
            limit.Add(New Token(TK.Op, ")", 0))
            toks.InsertRange(e, limit)
        End While
    End Sub
#End Region
End Module
