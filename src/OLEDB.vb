Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
''' <summary>
''' LoadExcel stores the connection string that every query method reuses, so a successful LoadExcel
''' call must come first.
''' </summary>
Public Class OLEDB
    Public Function LoadExcel() As DataTable
        Dim ofd As New OpenFileDialog
        ofd.Title = "打开要导入的Excel文件"
        ofd.Filter = "Excel文件(*.xls;*.xlsx)|*.xls;*.xlsx"
        ' A cancelled dialog leaves FileName empty, and the check below then returns Nothing.
        ofd.ShowDialog()

        Dim strFileName As String
        strFileName = ofd.FileName
        If strFileName = "" Then Return Nothing
        ofd.Dispose()

        'assume filepath is correct 
        Dim arrString() As String = strFileName.Split("."c)
        ' A name without a dot leaves Ext at whatever value an earlier call set.
        If arrString.Length > 1 Then
            Ext = arrString(arrString.Length - 1).ToUpper
        End If
        ' The extension picks the provider: ".xls" uses Jet with Excel 8.0 and ".xlsx" uses ACE
        ' with Excel 12.0. HDR=Yes makes the first sheet row the column names, which is why
        ' queries can refer to columns such as 考号.
        Select Case Ext
            Case "XLS"
                connString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + strFileName + ";Extended Properties='Excel 8.0;HDR=Yes;'"
            Case "XLSX"
                connString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + strFileName + ";Extended Properties='Excel 12.0;HDR=Yes;'"
            Case Else
                connString = ""
        End Select

        If connString = "" Then
            Return Nothing
        Else
            ''获取sheet工作表的名称(Excel下方的各个表名)
            Dim myConn As New OleDbConnection(connString)
            myConn.Open() '打开与excel工作簿的连接
            ' The Tables schema has one row per sheet or named range. Its TABLE_NAME values, such
            ' as "Sheet1$", are what callers pass back as sheetName.
            Dim sheetname As DataTable = myConn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, Nothing)
            myConn.Close() '关闭与excel工作簿的连接
            Return sheetname
        End If
    End Function

    ''' <summary>
    ''' Set only by LoadExcel and read by every query method.
    ''' </summary>
    Private connString As String
    Private FileName As String
    Private FilePath As String
    Private Ext As String

    Public Function GetGroup(ByVal sheetName As String) As DataTable
        Dim connection As New OleDbConnection(connString)

        ' Rows are grouped by DSDM plus the first four characters of 考号. For example, 考号
        ' "12345678" falls in group DSDM+"1234", and 人数 counts that group's rows. Rows with a null
        ' 考号 are excluded.
        Dim sql As String = "select '" + DSDM + "'+left(考号,4) as 单位 ,count(*) as 人数  From [" + sheetName + "] WHERE not(考号 is null) Group by '" + DSDM + "'+left(考号,4)"

        Dim command As New OleDbDataAdapter(String.Format(sql, sheetName), connection)
        Dim dt As New DataTable
        Try
            command.Fill(dt)
            ' The filled table passes through Sql_Command.dmTOmc before it is returned.
            Sql_Command.dmTOmc(dt)
            Return dt
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Public Function Get2rec(ByVal sheetName As String) As DataTable
        Dim connection As New OleDbConnection(connString)
        ' Lists each 考号 that occurs more than once. A 考号 found in three rows gives one row with 人数
        ' 3.
        Dim sql As String = "select '" + DSDM + "'+left(考号,4) as 单位,考号,count(*) as 人数  From [" + sheetName + "] WHERE not(考号 is null) Group by 考号 having count(考号)>1"
        Dim command As New OleDbDataAdapter(String.Format(sql, sheetName), connection)
        Dim dt As New DataTable
        Try
            command.Fill(dt)
            Sql_Command.dmTOmc(dt)
            Return dt
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Public Function GetSheetData(ByVal sheetName As String) As DataTable
        Dim connection As New OleDbConnection(connString)
        ' The 1<>1 condition returns no rows, so Fill gives only the sheet's column structure.
        Dim sql As String = "select *  from [" + sheetName + "] where 1<>1"
        Dim command As New OleDbDataAdapter(String.Format(sql, sheetName), connection)
        Dim dt As New DataTable
        Try
            command.Fill(dt)
            Return dt
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' One output column is emitted for each G3FieldNames entry, in that order, so the result shape
    ''' is the same whatever the sheet contains. Fields absent from Fields become constant 0.
    ''' </summary>
    Public Function GetSheetData(ByVal sheetName As String, ByVal Fields() As String) As DataTable
        Dim connection As New OleDbConnection(connString)

        ' DISTINCT collapses rows that are identical across all the emitted columns.
        Dim sql As String = "select distinct "
        For Each item As String In G3FieldNames
            If Fields.Contains(item) Then
                If item = "考号" Then
                    sql += "'" + DSDM + "'+" & item & " as " & FieldName2(item) + ","
                ElseIf item = "身份证号" Then
                    sql += "TRIM(" & item & ") as " & FieldName2(item) + ","
                ElseIf item = "姓名" Then
                    sql += item & "  as " & FieldName2(item) + ","
                Else
                    ' Other fields are treated as scores: null becomes 0, and multiplying by 1
                    ' forces a number. Text that cannot convert makes Fill fail.
                    sql += " iif(" + item + " is null,0," + item + "*1) as " + FieldName2(item) + ","
                End If
            Else
                sql += "0 as " & FieldName2(item) + ","
            End If
        Next
        Try
            ' Removes the comma left after the last column.
            sql = sql.Trim(","c)
            sql += " from [" + sheetName + "] WHERE not(考号 is null)"
            Dim command As New OleDbDataAdapter(String.Format(sql, sheetName), connection)
            Dim dt As New DataTable
            command.Fill(dt)
            Return dt
        Catch ex As Exception
            ' This same message appears whatever the actual cause of the failure was.
            MsgBox("Excel表中数据有误！" + vbCrLf + vbCrLf + "考号列必须为文本类型，学科成绩列必须为数值类型。")

            Return Nothing
        End Try


    End Function


End Class
