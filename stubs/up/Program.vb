' Stand-in for the program's updater, which elviTix carries as My.Resources.UP, writes out as
' UP.EXE and starts as up.exe with the argument "<program ID>/<process name>" (MR0204/elviTix).
' The real updater fetches new versions from the maker's server; there is none here, so this
' one takes the argument, says there is no update and exits.
Module Program
    Function Main(ByVal args() As String) As Integer
        If args.Length = 0 OrElse Not args(0).Contains("/") Then
            Console.Error.WriteLine("usage: up <program ID>/<process name>")
            Return 1
        End If
        Console.WriteLine(args(0) & ": no update")
        Return 0
    End Function
End Module
