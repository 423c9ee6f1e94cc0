' Stand-in for Microsoft SQL Server, which the program logs into through System.Data.SqlClient.
' It listens on 127.0.0.1:1433, speaks TDS (Tds.vb) and hands the work on to PostgreSQL through
' Npgsql (Engine.vb, TSql.vb): one PostgreSQL schema per SQL Server database, the program's
' T-SQL translated where PostgreSQL lacks it, stored procedures run as written.
'   SqlServer            serve clients until stopped
'   SqlServer -i a.sql   run T-SQL script files like sqlcmd -i: batches split on GO lines, USE db
' The PostgreSQL server is named by the environment variable SQLSERVER_PG (an Npgsql connection
' string); its database (default "sqlserver") is made when missing.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

Module Program
    Function Main(ByVal args() As String) As Integer
        Dim pg = If(Environment.GetEnvironmentVariable("SQLSERVER_PG"), "Host=127.0.0.1;Username=postgres;Password=postgres;Database=sqlserver")
        Session.Prepare(pg)
        If args.Length > 1 AndAlso args(0) = "-i" Then Return RunScripts(args.Skip(1), pg)
        Dim listener As New TcpListener(IPAddress.Loopback, 1433)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:1433")
        Do
            Dim client = listener.AcceptTcpClient()
            Dim conn As New TdsConnection(client, pg)
            Dim t As New Threading.Thread(AddressOf conn.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Function

    Private Function RunScripts(ByVal files As IEnumerable(Of String), ByVal pg As String) As Integer
        Dim failed = 0
        Using s As New Session(pg)
            Dim sink As New ConsoleSink
            For Each f In files
                For Each batch In Regex.Split(File.ReadAllText(f), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If batch.Trim = "" Then Continue For
                    Try
                        s.RunBatch(batch, sink)
                    Catch ex As TsqlError
                        Console.Error.WriteLine("Msg " & ex.Number & ": " & ex.Message)
                        failed += 1
                    End Try
                Next
            Next
        End Using
        Return If(failed = 0, 0, 1)
    End Function

    Private Class ConsoleSink
        Implements ISink

        Public Sub Rows(ByVal cols As List(Of Column), ByVal rows As List(Of Object())) Implements ISink.Rows
            Console.WriteLine(String.Join(vbTab, cols.Select(Function(c) c.Name)))
            For Each r In rows
                Console.WriteLine(String.Join(vbTab, r.Select(Function(v) If(v, "NULL"))))
            Next
        End Sub

        Public Sub Done(ByVal curCmd As Integer, ByVal count As Long, ByVal inProc As Boolean) Implements ISink.Done
            If count >= 0 Then Console.WriteLine("(" & count & " rows affected)")
        End Sub
    End Class
End Module
