' Stand-in, for the Mono build only, for OLE DB reading Excel workbooks (Windows' Jet and ACE
' providers), which Mono lacks: its OleDbConnection throws, and its finalizer then ends the
' process. These types stand in the global namespace, so the program's unqualified
' OleDbConnection and OleDbDataAdapter find them before System.Data.OleDb. The workbook is read
' with ExcelDataReader, its first row giving the column names (HDR=Yes); each sheet becomes a table
' named as Jet names it (Sheet1$) in an in-memory SQLite database, and the program's Jet SQL runs
' there, with Jet's + between strings and its left().
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader
Imports Microsoft.Data.Sqlite

Public Class OleDbConnection
    Private ReadOnly file As String
    Private sheets As List(Of KeyValuePair(Of String, List(Of Object())))

    Public Sub New(ByVal connectionString As String)
        file = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
    End Sub

    ''' <summary>Reads the workbook; a missing or unreadable file throws.</summary>
    Public Sub Open()
        sheets = New List(Of KeyValuePair(Of String, List(Of Object())))
        Using s = IO.File.OpenRead(file), r = ExcelReaderFactory.CreateReader(s)
            Do
                Dim rows As New List(Of Object())
                While r.Read()
                    rows.Add(Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetValue(i)).ToArray)
                End While
                sheets.Add(New KeyValuePair(Of String, List(Of Object()))(r.Name & "$", rows))
            Loop While r.NextResult()
        End Using
    End Sub

    Public Sub Close()
        sheets = Nothing
    End Sub

    ''' <summary>The sheets, as OleDbSchemaGuid.Tables lists them: TABLE_NAME such as Sheet1$, TABLE_TYPE TABLE.</summary>
    Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("TABLE_NAME")
        dt.Columns.Add("TABLE_TYPE")
        For Each s In sheets.OrderBy(Function(x) x.Key, StringComparer.Ordinal)
            dt.Rows.Add(s.Key, "TABLE")
        Next
        Return dt
    End Function

    ''' <summary>Runs a Jet SELECT on the workbook, opening it for the time of the query when it is closed.</summary>
    Friend Function Query(ByVal sql As String) As DataTable
        Dim wasClosed = sheets Is Nothing
        If wasClosed Then Open()
        Try
            Using db As New SqliteConnection("Data Source=:memory:")
                db.Open()
                db.CreateFunction("jet_left", Function(s As String, n As Integer) If(s Is Nothing, Nothing, s.Substring(0, Math.Min(n, s.Length))))
                For Each sheet In sheets
                    Load(db, sheet.Key, sheet.Value)
                Next
                Using cmd = db.CreateCommand()
                    sql = Regex.Replace(sql, "\bleft\s*\(", "jet_left(", RegexOptions.IgnoreCase)
                    cmd.CommandText = Regex.Replace(sql, "('(?:[^']|'')*')\s*\+|\+(\s*'(?:[^']|'')*')", "$1||$2")
                    Return Result(cmd.ExecuteReader())
                End Using
            End Using
        Finally
            If wasClosed Then Close()
        End Try
    End Function

    Private Shared Sub Load(ByVal db As SqliteConnection, ByVal name As String, ByVal rows As List(Of Object()))
        If rows.Count = 0 Then Return
        Dim cols = rows(0).Select(Function(v, i) If(v Is Nothing OrElse v.ToString.Trim = "", "F" & (i + 1), v.ToString)).ToArray
        Dim q = Function(s As String) """" & s.Replace("""", """""") & """"
        Using cmd = db.CreateCommand()
            cmd.CommandText = "CREATE TABLE " & q(name) & " (" & String.Join(",", cols.Select(q)) & ")"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO " & q(name) & " VALUES (" & String.Join(",", cols.Select(Function(c, i) "$" & i)) & ")"
            For Each row In rows.Skip(1)
                cmd.Parameters.Clear()
                For i = 0 To cols.Length - 1
                    cmd.Parameters.AddWithValue("$" & i, If(i < row.Length AndAlso row(i) IsNot Nothing, row(i), DBNull.Value))
                Next
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub

    ''' <summary>The rows read, with Jet's column types: whole numbers as Integer, other numbers as Double.</summary>
    Private Shared Function Result(ByVal rd As SqliteDataReader) As DataTable
        Dim rows As New List(Of Object())
        While rd.Read()
            Dim row(rd.FieldCount - 1) As Object
            rd.GetValues(row)
            rows.Add(row)
        End While
        Dim dt As New DataTable
        For i = 0 To rd.FieldCount - 1
            Dim k = i
            Dim vals = rows.Select(Function(r) r(k)).Where(Function(v) Not IsDBNull(v)).ToList
            Dim t = GetType(String)
            If vals.Count > 0 AndAlso vals.All(Function(v) TypeOf v Is Long) Then
                t = GetType(Integer)
            ElseIf vals.Count > 0 AndAlso vals.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
                t = GetType(Double)
            End If
            dt.Columns.Add(rd.GetName(i), t)
        Next
        For Each r In rows
            dt.Rows.Add(r)
        Next
        Return dt
    End Function
End Class

Public Class OleDbDataAdapter
    Private ReadOnly sql As String
    Private ReadOnly connection As OleDbConnection

    Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
        sql = selectCommandText
        connection = selectConnection
    End Sub

    Public Function Fill(ByVal dataTable As DataTable) As Integer
        Dim r = connection.Query(sql)
        dataTable.Load(r.CreateDataReader())
        Return r.Rows.Count
    End Function
End Class
