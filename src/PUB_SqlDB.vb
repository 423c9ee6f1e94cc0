' Wraps SQL Server access for an exam-score system: it creates databases, tables and table types,
' installs two stored procedures, runs queries and updates, and writes file or image bytes into a
' table cell. Every method builds a fresh connection from the server, login and password given to
' the constructor plus a per-call database name, then opens it, runs its commands and closes it,
' so nothing stays open between calls. Reads go through DataTable_Get, which returns Nothing on a
' SqlException, and most writes go through DataTable_Modify, which returns the affected row count
' or 0. The table builders first call ExistsDel, which uses ExistsTable's row count to decide
' whether to go ahead, ask the user to drop the table, or refuse. Several methods show MsgBox
' dialogs, so they expect to run where a message box can appear.
Imports System.Drawing.Imaging

Public Class PUB_SqlDB
    ''' <summary>
    ''' Server, login and password are set only by the constructor and are joined with each call's
    ''' database name in SCSqlConnection.
    ''' </summary>
    Private ServerName As String = ""
    Private SqlUserName As String = ""
    Private SqlUserPassWord As String = ""

    Public Sub New(ByVal ServerName As String, ByVal SqlUserName As String, ByVal SqlUserPassWord As String)
        MyBase.New()
        Me.ServerName = ServerName
        Me.SqlUserName = SqlUserName
        Me.SqlUserPassWord = SqlUserPassWord
    End Sub
    ''' <summary>
    ''' 由Sql指令返回一个数据表，发生更新，修改或删除等操作时，本函数无效
    ''' </summary>
    ''' <param name="sql">SQL语言</param>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <param name="Paras">SQL中的参数</param>
    ''' <returns>返回一个数据表(DATATABLE)</returns>
    ''' <remarks></remarks>
    Public Function DataTable_Get(ByVal sql As String, ByVal DataBaseName As String, ByVal ParamArray Paras() As SqlClient.SqlParameter) As DataTable
        ' A SqlException from connecting or from Fill becomes Nothing, which callers treat as a
        ' network or server error.
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
        ' The table is created before the Try, so a query that matches no rows returns an empty
        ' DataTable rather than Nothing.
        Dim dt As New DataTable
        Using myAdapter As New SqlClient.SqlDataAdapter(sql, cn)
            ' With no ParamArray arguments Paras is an empty array and nothing is added; any names
            ' given must match the @ placeholders in sql.
            myAdapter.SelectCommand.Parameters.AddRange(Paras)
            Try
                ' Opening inside the Try means an unreachable server also ends as Nothing rather
                ' than as an exception thrown to the caller.
                cn.Open()
                myAdapter.Fill(dt)
            Catch ex As SqlClient.SqlException
                dt = Nothing
            End Try
        End Using
        ' The adapter's Using block has already ended here, and the connection is closed and
        ' disposed whether or not Fill succeeded.
        cn.Close()
        cn.Dispose()
        Return dt
    End Function
    ''' <summary>
    ''' 使用SQL修改数据表的内容，如插入，修改，删除，创建表，视图，过程等
    ''' </summary>
    ''' <param name="sql">SQL语句</param>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns>返回更新数据表影响的行数</returns>
    ''' <remarks></remarks>
    Public Function DataTable_Modify(ByVal sql As String, ByVal DataBaseName As String) As Integer
        ' This stays 0 when the command throws a SqlException, and that 0 is the only failure
        ' signal the caller gets.
        Dim SRows As Integer = 0
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
        ' The connection is opened outside the Try, so a connection failure throws to the caller
        ' instead of returning 0.
        cn.Open()
        Dim sqlCmd As New SqlClient.SqlCommand(sql, cn)
        Try
            ' ExecuteNonQuery returns -1 for statements such as CREATE DATABASE, CREATE TYPE or
            ' CREATE PROCEDURE, so callers that test for 0 read -1 as success and 0 as a caught
            ' SqlException.
            SRows = sqlCmd.ExecuteNonQuery()
        Catch ex As SqlClient.SqlException

        End Try

        sql = ""
        sqlCmd.Dispose()
        cn.Close()
        cn.Dispose()
        Return SRows
    End Function
    ''' <summary>
    ''' 使用存储过程将一个表更新到目标表
    ''' </summary>
    ''' <param name="SourceTable">数据源</param>
    ''' <param name="TargetName">目标表</param>
    ''' <param name="ProcName">使用的过程</param>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DataTable_Modify(ByVal SourceTable As DataTable, ByVal TargetName As String, _
                                            ByVal ProcName As String, ByVal DataBaseName As String) As Boolean
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
        Try
            cn.Open()
            Dim cmd As SqlClient.SqlCommand = cn.CreateCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = ProcName
            ' AddWithValue with a DataTable sends it as a table-valued parameter, and its rows are
            ' matched to the procedure's table type by column position, so SourceTable's columns
            ' must follow the type's order (for ImportsCJ, the cj_dt column list). The procedure
            ' must take exactly @dt and @TableName.
            cmd.Parameters.AddWithValue("@dt", SourceTable)
            cmd.Parameters.AddWithValue("@TableName", TargetName)
            ' Any result set or scalar the procedure returns is discarded; only whether it threw
            ' matters.
            cmd.ExecuteScalar()
            cn.Close()
            cn.Dispose()
        Catch ex As Exception
            cn.Dispose()
            MsgBox(ex.ToString)
            Return False
        End Try
        Return True

    End Function

    ''' <summary>
    ''' 将图像导入表
    ''' </summary>
    ''' <param name="ImageFileName">图片文件名称</param>
    ''' <param name="KeyFieldName">关键字段名称</param>
    ''' <param name="KeyFieldValue">关键字值</param>
    ''' <param name="FieldName">照片字段名称</param>
    ''' <param name="TableName">表名称</param>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns>导入是否成功</returns>
    ''' <remarks></remarks>
    Public Function ImageToTable(ByVal ImageFileName As String, ByVal KeyFieldName As String, ByVal KeyFieldValue As Integer, _
                                 ByVal FieldName As String, ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        Dim ms As New System.IO.MemoryStream
        ' Image.FromFile keeps the file locked until the image is disposed, and it throws for a
        ' missing file or an unreadable format; neither case is caught here.
        Dim img As Image = Image.FromFile(ImageFileName)
        ' The image is always re-encoded as JPEG, whatever format the source file had, so the
        ' stored bytes can differ from the file's bytes.
        img.Save(ms, Imaging.ImageFormat.Jpeg)
        img.Dispose()
        ms.Flush()
        Dim Bytes() As Byte = ms.ToArray()
        ' The Integer key selects the BytesToTable overload that writes the key into the SQL text
        ' as digits.
        Return BytesToTable(Bytes, KeyFieldName, KeyFieldValue, FieldName, TableName, DataBaseName)
    End Function
    ''' <summary>
    '''  将图像导入表
    ''' </summary>
    ''' <param name="ImageFileName">图片文件名称</param>
    ''' <param name="KeyFieldName">关键字段名称</param>
    ''' <param name="KeyFieldValue">关键字值</param>
    ''' <param name="FieldName">照片字段名称</param>
    ''' <param name="TableName">表名称</param>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns>导入是否成功</returns>
    ''' <remarks></remarks>
    Public Function ImageToTable(ByVal ImageFileName As String, ByVal KeyFieldName As String, ByVal KeyFieldValue As String, _
                                 ByVal FieldName As String, ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        Dim ms As New System.IO.MemoryStream
        Dim img As Image = Image.FromFile(ImageFileName)
        img.Save(ms, Imaging.ImageFormat.Jpeg)
        img.Dispose()
        ms.Flush()
        Dim Bytes() As Byte = ms.ToArray()
        ' The String key selects the BytesToTable overload that passes the key as the @key
        ' parameter.
        Return BytesToTable(Bytes, KeyFieldName, KeyFieldValue, FieldName, TableName, DataBaseName)
    End Function
    ''' <summary>
    ''' 将文件导入数据库,可以是任何文件
    ''' </summary>
    ''' <param name="FileName">文件名称</param>
    ''' <param name="KeyFieldName">关键字段</param>
    ''' <param name="KeyFieldValue">关键字段值</param>
    ''' <param name="FieldName">文件字段名称</param>
    ''' <param name="TableName">表名</param>
    ''' <param name="DataBaseName">数据库名</param>
    ''' <returns>成功否</returns>
    ''' <remarks></remarks>
    Public Function FileToTable(ByVal FileName As String, ByVal KeyFieldName As String, ByVal KeyFieldValue As String, _
                                 ByVal FieldName As String, ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        ' The file is opened read-only and its raw bytes are stored unchanged; a missing or locked
        ' file throws to the caller.
        Dim MyFileStream As New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim MyFileLen As Long = MyFileStream.Length
        ' The upper bound is length minus one, so a 10-byte file gives indices 0 to 9, and an
        ' empty file gives an empty array and stores zero bytes.
        Dim Bytes(MyFileLen - 1) As Byte
        ' CInt limits a single read to files no larger than Integer.MaxValue bytes; larger lengths
        ' throw OverflowException.
        MyFileStream.Read(Bytes, 0, CInt(MyFileLen))
        MyFileStream.Close()
        Return BytesToTable(Bytes, KeyFieldName, KeyFieldValue, FieldName, TableName, DataBaseName)
    End Function
    ''' <summary>
    ''' 将文件导入数据库,可以是任何文件
    ''' </summary>
    ''' <param name="FileName">文件名称</param>
    ''' <param name="KeyFieldName">关键字段</param>
    ''' <param name="KeyFieldValue">关键字段值</param>
    ''' <param name="FieldName">文件字段名称</param>
    ''' <param name="TableName">表名</param>
    ''' <param name="DataBaseName">数据库名</param>
    ''' <returns>成功否</returns>
    ''' <remarks></remarks>
    Public Function FileToTable(ByVal FileName As String, ByVal KeyFieldName As String, ByVal KeyFieldValue As Integer, _
                                 ByVal FieldName As String, ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        Dim MyFileStream As New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim MyFileLen As Long = MyFileStream.Length
        Dim Bytes(MyFileLen - 1) As Byte
        MyFileStream.Read(Bytes, 0, CInt(MyFileLen))
        MyFileStream.Close()
        Return BytesToTable(Bytes, KeyFieldName, KeyFieldValue, FieldName, TableName, DataBaseName)
    End Function


    ''' <summary>判定数据库中的一个表格是否存在，如果存在则返回记录条数,否则返回 0</summary>
    Public Enum e_Exists
        网络或Sql服务器错误 = -1
        不存在 = 0
        存在 = 1
    End Enum
    ''' <summary>
    ''' Reads every row of the table and returns its count. A missing table makes the SELECT throw a
    ''' SqlException, so it returns -1 just like a server error, while an existing empty table
    ''' returns 0. ExistsDel relies on exactly this mapping.
    ''' </summary>
    Public Function ExistsTable(ByVal TableName As String, ByVal DataBase As String) As e_Exists
        ' QuoteName brackets the whole string as one identifier, so TableName must be a bare name:
        ' "dbo.T" would become [dbo.T], not a schema-qualified name.
        Dim sql As String = "Select * From " & QuoteName(TableName)
        Dim dt As DataTable = DataTable_Get(sql, DataBase)
        If dt Is Nothing Then
            Return e_Exists.网络或Sql服务器错误
        Else
            ' The raw row count becomes the enum value, so a table with 7 rows returns 7 even
            ' though only -1, 0 and 1 have names.
            Return dt.Rows.Count
        End If
    End Function

    ''' <summary> 
    '''  判断数据库中是否已经存在指定名称的数据库
    ''' </summary>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns>存在时提供记录数，否则为0。</returns>
    ''' <remarks></remarks>
    Public Function ExistsDataBase(ByVal DataBaseName As String) As e_Exists
        ' Single quotes in the name are doubled for the literal; because database names are unique
        ' on a server, the count is 0 or 1.
        Dim sql As String = "SELECT * FROM  sysdatabases WHERE  name ='" & Replace(DataBaseName, "'", "''") & "'"
        ' This lookup runs through Init.db rather than Me, against the master database.
        Dim dt As DataTable = Init.db.DataTable_Get(sql, "master")
        If dt Is Nothing Then
            Return e_Exists.网络或Sql服务器错误
        Else
            Return dt.Rows.Count
        End If
    End Function

    ''' <summary>
    ''' 创建成绩表
    ''' </summary>
    ''' <param name="TableName">表名称</param>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns>成功否</returns>
    ''' <remarks></remarks>
    Public Function CreateCJTable(ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        Dim sql As String = ""
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)

        ' ExistsDel returns False when the table has 10 or more rows, when the user declines the
        ' drop, or when the drop reports 0 rows; in those cases nothing is created.
        If Not ExistsDel(TableName, DataBaseName) Then Return False
        ' The columns are the cj_dt import columns plus ZF, which ImportsCJ fills from KSDJ.ZFXK,
        ' and the WLA through ZZA smallint columns, which scABC fills with grade codes. Renaming
        ' any of them breaks those procedures.
        sql = "Create Table " & QuoteName(TableName) & " ("
        sql &= "ID VARCHAR(20) NOT NULL ,"
        sql &= "XM VARCHAR(30) NOT NULL ,"
        sql &= "YW Float ,"
        sql &= "YJ Float ,"
        sql &= "SX Float ,"
        sql &= "SJ Float ,"
        sql &= "YY Float ,"
        sql &= "WL Float ,"
        sql &= "HX Float ,"
        sql &= "SW Float ,"
        sql &= "LS Float ,"
        sql &= "DL Float ,"
        sql &= "ZZ Float ,"
        sql &= "ZF Float ,"
        sql &= "TY bit ,"
        sql &= "WJ bit ,"
        sql &= "WLA smallint ,"
        sql &= "HXA smallint ,"
        sql &= "SWA smallint ,"
        sql &= "LSA smallint ,"
        sql &= "DLA smallint ,"
        sql &= "ZZA smallint ,"
        sql &= "SFZH VARCHAR(24) )"
        ' The connection is opened outside the Try, so a connection failure throws instead of
        ' returning False.
        cn.Open()
        Dim cm As New SqlClient.SqlCommand
        cm.CommandText = sql
        cm.Connection = cn
        Dim RSt As Boolean = False
        Try
            cm.ExecuteScalar()

            ' The primary key is added as a second statement; if CREATE succeeds and ALTER fails,
            ' the table is left without a key and False is returned.
            sql = "Alter Table " & QuoteName(TableName) & " Add primary Key(ID)"
            cm.CommandText = sql
            cm.ExecuteScalar()
            RSt = True
        Catch ex As Exception
            RSt = False
        End Try
        cm.Dispose()
        cn.Close()
        cn.Dispose()

        Return RSt
    End Function

    ''' <summary>
    ''' 从头开始建立一个新数据库（包括数据库，KSDJ，stuInfo表，考试表，一批存储过程。）
    ''' </summary>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDB_TABLE_PROC(ByVal DataBaseName As String) As Boolean
        ' AndAlso stops at the first failure: stuInfo is built only if the database was created,
        ' and KSDJ only if stuInfo succeeded.
        If CreateDataBase(DataBaseName) _
            AndAlso CreateStuInfoTable(DataBaseName) _
            AndAlso CreateKSXMTable(DataBaseName) Then
            '创建一批存储过程
            CreateProcABC(DataBaseName)
            ' The Boolean results of both procedure builders are ignored, so this method returns
            ' True once the three earlier steps succeed, even if a procedure was not created.
            CreateProcTableToSql(DataBaseName)

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 建立一个数据库
    ''' </summary>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns>创建成功否</returns>
    ''' <remarks></remarks>
    Private Function CreateDataBase(ByVal DataBaseName As String) As Boolean
        ' This repeats ExistsDataBase's sysdatabases check, but it reports a network failure or an
        ' existing database to the user instead of returning a code.
        Dim sql As String = "SELECT * FROM  sysdatabases WHERE  name ='" & Replace(DataBaseName, "'", "''") & "'"
        Dim dt As DataTable = Init.db.DataTable_Get(sql, "master")
        If dt Is Nothing Then
            MsgBox("网络或Sql服务器问题，暂时不能操作。")
            Return False
        End If
        If dt.Rows.Count = 0 Then

            sql = ""
            ' The data and log files go in fixed folders on the SQL Server machine, named after
            ' the database. The data file starts at 5 MB, grows by 15% and is capped at 100 MB;
            ' the log starts at 2 MB and grows by 1 MB.
            sql &= "CREATE DATABASE " & QuoteName(DataBaseName) & " "
            sql &= "ON  PRIMARY ("
            sql &= " NAME= " & QuoteName(DataBaseName) & " ,"
            sql &= "FILENAME='E:\sql\DATA\" & Replace(DataBaseName, "'", "''") & ".mdf',"
            sql &= "SIZE=5mb, "
            sql &= "MAXSIZE=100mb, "
            sql &= "FILEGROWTH = 15%)"
            sql &= "LOG ON ("
            sql &= "NAME='" & Replace(DataBaseName, "'", "''") & "_log',"
            sql &= "FILENAME='E:\sql\Log\" & Replace(DataBaseName, "'", "''") & "_log.ldf',"
            sql &= "SIZE=2mb,"
            sql &= "FILEGROWTH=1MB)"
            '创建数据库
            If DataTable_Modify(sql, "master") = 0 Then
                MsgBox("建立数据库失败。", MsgBoxStyle.Information, "提示")
                Return False
            End If
            Return True
        Else
            MsgBox("数据库已存在，操作失败。", MsgBoxStyle.Information, "提示")
            Return False
        End If
    End Function

    ''' <summary>
    ''' 建立考试项目登记表
    ''' </summary>
    ''' <returns>建立成功否</returns>
    ''' <remarks></remarks>
    Public Function CreateKSXMTable(ByVal DataBaseName As String) As Boolean
        Dim sql As String = ""
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)

        ' KSDJ is a fixed table name, so ExistsDel checks that name in the given database.
        If Not ExistsDel("KSDJ", DataBaseName) Then Return False
        ' Each row describes one exam, and its ID must equal the name of that exam's score table:
        ' ImportsCJ reads ZFXK and scABC writes the per-subject cutoffs (for example WLAP, WLA,
        ' WLBP, WLB, WLC) with WHERE ID = @TableName.
        sql = "Create Table KSDJ ("
        sql &= "ID VARCHAR(20) NOT NULL,"
        sql &= "MC NVARCHAR(30) NOT NULL,"
        sql &= "ZFXK NVARCHAR(40) NOT NULL,"
        sql &= "KSDWID VARCHAR(6) NOT NULL,"
        sql &= "KMs NVARCHAR(60) NOT NULL,"
        sql &= "FZs VARCHAR(60) NOT NULL, "
        sql &= "DATE1 Date,"
        sql &= "DATE2 Date,"
        sql &= "DATAIMPORTIDs VARCHAR(200) NOT NULL,"
        sql &= "PJ text"
        sql &= ",WLAP smallint,"
        sql &= "WLA smallint,"
        sql &= "WLBP smallint,"
        sql &= "WLB smallint,"
        sql &= "WLC smallint,"
        sql &= "HXAP smallint,"
        sql &= "HXA smallint,"
        sql &= "HXBP smallint,"
        sql &= "HXB smallint,"
        sql &= "HXC smallint,"
        sql &= "SWAP smallint,"
        sql &= "SWA smallint,"
        sql &= "SWBP smallint,"
        sql &= "SWB smallint,"
        sql &= "SWC smallint,"
        sql &= "LSAP smallint,"
        sql &= "LSA smallint,"
        sql &= "LSBP smallint,"
        sql &= "LSB smallint,"
        sql &= "LSC smallint,"
        sql &= "DLAP smallint,"
        sql &= "DLA smallint,"
        sql &= "DLBP smallint,"
        sql &= "DLB smallint,"
        sql &= "DLC smallint,"
        sql &= "ZZAP smallint,"
        sql &= "ZZA smallint,"
        sql &= "ZZBP smallint,"
        sql &= "ZZB smallint,"
        sql &= "ZZC smallint,"
        sql &= "wkhx smallint,"
        sql &= "lkhx smallint"
        sql &= ")"

        cn.Open()
        Dim cm As New SqlClient.SqlCommand
        cm.CommandText = sql
        cm.Connection = cn
        Dim RSt As Boolean = False
        Try
            cm.ExecuteScalar()
            ' As in CreateCJTable, a failure after CREATE leaves the table without a primary key,
            ' and the method still returns False.
            sql = "Alter Table KSDJ Add primary Key(ID)"
            cm.CommandText = sql
            cm.ExecuteScalar()
            RSt = True
        Catch ex As Exception
            MsgBox("建立考试项目登记表失败。", MsgBoxStyle.Information, "提示")
            RSt = False
        End Try
        cm.Dispose()
        cn.Close()
        cn.Dispose()

        Return RSt
    End Function

    ''' <summary>
    ''' 建立学生登记表
    ''' </summary>
    ''' <returns>建立成功否</returns>
    ''' <remarks></remarks>
    Private Function CreateStuInfoTable(ByVal DataBaseName As String) As Boolean
        ' ExistsDel runs before the connection is built, so a refused or declined drop returns
        ' without creating one.
        If Not ExistsDel("stuInfo", DataBaseName) Then Return False
        Dim sql As String = ""
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
        ' CKLIST collects the comma-separated names of the score tables a student appears in,
        ' appended by ImportsCJ; SFZH is the key ImportsCJ matches on, though no primary key is
        ' declared here.
        sql = "Create Table stuInfo ("
        sql &= "SFZH VARCHAR(20) NOT NULL,"
        sql &= "XM VARCHAR(30) NOT NULL,"
        sql &= "CKLIST VARCHAR(1200),"
        sql &= "PY NVARCHAR(1200),"
        sql &= "QTJL NVARCHAR(1200))"
        cn.Open()
        Dim cm As New SqlClient.SqlCommand
        cm.CommandText = sql
        cm.Connection = cn
        Dim RSt As Boolean = False
        Try
            cm.ExecuteScalar()
            RSt = True
        Catch ex As Exception
            MsgBox("建立学生信息表失败。", MsgBoxStyle.Information, "提示")
            RSt = False
        End Try
        cm.Dispose()
        cn.Close()
        cn.Dispose()

        Return RSt
    End Function
    ''' <summary>
    ''' 创建系统用户表
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateUserTable() As Boolean

        ' This table and DM always live in the mark_public database, whatever database the other
        ' methods are given.
        If Not ExistsDel("MyUser", "mark_public") Then Return False
        Dim sql As String = ""
        Dim cn As SqlClient.SqlConnection = SCSqlConnection("mark_public")

            sql = "Create Table MyUser ("
            sql &= "ID VARCHAR(10) NOT NULL ,"
            sql &= "XM VARCHAR(10) NOT NULL ,"
            sql &= "DW VARCHAR(30) NOT NULL ,"
            sql &= "TEL VARCHAR(15) ,"
            sql &= "FUN Float ,"
            sql &= "PASSWORD VARCHAR(15) ,"
            ' OP is 1 for rows inserted without a value for it.
            sql &= "OP bit DEFAULT 1 ,"
            sql &= "SFZH VARCHAR(24) )"
        cn.Open()
        Dim cm As New SqlClient.SqlCommand
        cm.CommandText = sql
        cm.Connection = cn
        Dim RSt As Boolean = False
        Try
            cm.ExecuteScalar()
            sql = "Alter Table MyUser Add primary Key(ID)"
            cm.CommandText = sql
            cm.ExecuteScalar()
            RSt = True
        Catch ex As Exception
            RSt = False
        End Try
        cm.Dispose()
        cn.Close()
        cn.Dispose()

        Return RSt
    End Function
    ''' <summary>
    ''' 创建代码表
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateDMTable() As Boolean

        If Not ExistsDel("DM", "mark_public") Then Return False
        Dim sql As String = ""
        Dim cn As SqlClient.SqlConnection = SCSqlConnection("mark_public")

        ' Unlike the user table, DM gets no primary key, so duplicate IDs are accepted.
        sql = "Create Table DM ("
        sql &= "ID VARCHAR(12) NOT NULL ,"
        sql &= "MC NVARCHAR(30),"
        sql &= "SX INT  ,"
        sql &= "XD NVARCHAR(10))  "
        cn.Open()
        Dim cm As New SqlClient.SqlCommand
        cm.CommandText = sql
        cm.Connection = cn
        Dim RSt As Boolean = False
        Try
            cm.ExecuteScalar()
            RSt = True
        Catch ex As Exception
            RSt = False
        End Try
        cm.Dispose()
        cn.Close()
        cn.Dispose()

        Return RSt
    End Function


    ''' <summary>
    ''' 计算ABC值
    ''' </summary>
    ''' <param name="TableName">成绩表名称</param>
    ''' <param name="ProcName">过程名称</param>
    ''' <param name="DataBaseName">数据库名称</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function scABC(ByVal TableName As String, ByVal ProcName As String, ByVal DataBaseName As String) As Boolean
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
        Try
            cn.Open()
            Dim cmd As SqlClient.SqlCommand = cn.CreateCommand
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = ProcName
            ' Only @TableName is passed, which matches the scABC procedure's single parameter;
            ' ProcName must name a procedure with that signature.
            cmd.Parameters.AddWithValue("@TableName", TableName)
            cmd.ExecuteScalar()
            cn.Close()
            cn.Dispose()
        Catch ex As Exception
            cn.Dispose()
            MsgBox(ex.ToString)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns the connection unopened; each caller owns it and must open, close and dispose it.
    ''' Connect Timeout=10 makes an unreachable server fail after 10 seconds.
    ''' </summary>
    Private Function SCSqlConnection(ByVal DataBaseName As String) As SqlClient.SqlConnection
        Dim cn As New SqlClient.SqlConnection
        cn.ConnectionString = String.Format( _
            "Data Source={0};Initial Catalog={1};User ID={2};PWD={3};Connect Timeout=10", _
            ServerName, DataBaseName, SqlUserName, SqlUserPassWord)
        Return cn
    End Function

    ''' <summary>
    ''' Same scheme as T-SQL QUOTENAME: "a]b" becomes "[a]]b]", so the result is always one
    ''' bracketed identifier.
    ''' </summary>
    Private Shared Function QuoteName(ByVal Name As String) As String
        Return "[" & Replace(Name, "]", "]]") & "]"
    End Function

    Private Function BytesToTable(ByVal Bytes() As Byte, ByVal KeyFieldName As String, ByVal KeyFieldValue As String, _
                                 ByVal FieldName As String, ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
        cn.Open()
        ' Table and column names are bracketed with QuoteName; the key and the bytes travel as
        ' parameters.
        Dim sql As String = String.Format("Update {0} set {1}=(@img) where {2}=@key", QuoteName(TableName), QuoteName(FieldName), QuoteName(KeyFieldName))
        Dim cm As SqlClient.SqlCommand
        Dim RSt As Boolean
        Try
            cm = New SqlClient.SqlCommand(sql, cn)
            cm.Parameters.Add("@img", SqlDbType.Binary).Value = Bytes
            ' A Nothing key is sent as an empty string, so it matches rows whose key is '' rather
            ' than rows whose key is NULL.
            cm.Parameters.AddWithValue("@key", If(KeyFieldValue, ""))
            ' The affected-row count is ignored, so a key that matches no row still returns True;
            ' a key that matches several rows overwrites all of them.
            cm.ExecuteNonQuery()
            RSt = True
        Catch ex As Exception
            RSt = False
        End Try
        cn.Close()
        cn.Dispose()
        Return RSt
    End Function
    Private Function BytesToTable(ByVal Bytes() As Byte, ByVal KeyFieldName As String, ByVal KeyFieldValue As Integer, _
                                 ByVal FieldName As String, ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
        cn.Open()
        ' The Integer key is formatted into the WHERE clause, so key 42 gives "where [ID]=42", and
        ' the key column must be numeric or convertible.
        Dim sql As String = String.Format("Update {0} set {1}=(@img) where {2}={3}", QuoteName(TableName), QuoteName(FieldName), QuoteName(KeyFieldName), KeyFieldValue)
        Dim cm As SqlClient.SqlCommand
        Dim RSt As Boolean
        Try
            cm = New SqlClient.SqlCommand(sql, cn)
            cm.Parameters.Add("@img", SqlDbType.Binary).Value = Bytes
            cm.ExecuteNonQuery()
            RSt = True
        Catch ex As Exception
            RSt = False
        End Try
        cn.Close()
        cn.Dispose()
        Return RSt
    End Function

    ''' <summary>
    ''' Decides whether a table builder may proceed: True means the table is gone or can be created,
    ''' and False means stop.
    ''' </summary>
    Private Function ExistsDel(ByVal TableName As String, ByVal DataBaseName As String) As Boolean
        Dim Isx As Integer = ExistsTable(TableName, DataBaseName)
        '存在时Isx为有效记录条数，不存在时为-1
        If Isx > -1 And Isx < 10 Then
            Dim v_str As String = "    在数据库" & DataBaseName & " 中" & vbCrLf & vbCrLf
            v_str &= "已存在表" & TableName & ",其中有效记录" & Isx & " 条" & vbCrLf & vbCrLf
            v_str &= "是否要删除重建？" & vbCrLf & vbCrLf
            If MsgBox(v_str, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "操作提示") = MsgBoxResult.Yes Then
                Dim sql As String = "DROP  TABLE  " & QuoteName(TableName)
                Dim cn As SqlClient.SqlConnection = SCSqlConnection(DataBaseName)
                cn.Open()
                Dim myCmd As New SqlClient.SqlCommand(sql, cn)
                '删除失败时
                If myCmd.ExecuteNonQuery = 0 Then
                    MsgBox("删除表时出错，建表失败！", MsgBoxStyle.Information, "提示")
                    myCmd.Dispose()
                    cn.Close()
                    Return False
                End If
                myCmd.Dispose()
                cn.Close()
            Else
                Return False
            End If
        ElseIf Isx >= 10 Then
            Dim v_str As String = "    在数据库" & DataBaseName & " 中" & vbCrLf & vbCrLf
            v_str &= "已存在表" & TableName & ",其中有效记录" & Isx & " 条" & vbCrLf & vbCrLf
            v_str &= "不可重建。" & vbCrLf & vbCrLf
            MsgBox(v_str, MsgBoxStyle.Information, "提示")
            Return False
        End If
        ' Reached when the table was missing or was dropped successfully.
        Return True
    End Function

    ''' <summary>
    ''' 创建一个过程将一个表格的数据导入另一个表格中
    ''' </summary>
    ''' <param name="DataBaseName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateProcTableToSql(ByVal DataBaseName As String) As Boolean
        Dim sql As String = ""
        ' The procedure is dropped before the type, because SQL Server will not drop a table type
        ' while a procedure still references it.
        sql &= "IF EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[ImportsCJ]') AND type in (N'P', N'PC')) DROP PROCEDURE [dbo].[ImportsCJ]"
        DataTable_Modify(sql, DataBaseName)

        sql = ""
        sql &= "IF  EXISTS (SELECT * FROM sys.types st JOIN sys.schemas ss ON st.schema_id = ss.schema_id WHERE st.name = N'cj_dt' AND ss.name = N'dbo')  DROP TYPE cj_dt"
        DataTable_Modify(sql, DataBaseName)

        sql = ""
        ' cj_dt lists the columns an import DataTable must supply, in order. It matches the score
        ' table without ZF and the grade-code columns, which are computed later.
        sql &= "CREATE TYPE cj_dt AS TABLE("
        sql &= "ID VARCHAR(20) NOT NULL ,"
        sql &= "XM VARCHAR(30) NOT NULL ,"
        sql &= "YW Float ,"
        sql &= "YJ Float ,"
        sql &= "SX Float ,"
        sql &= "SJ Float ,"
        sql &= "YY Float ,"
        sql &= "WL Float ,"
        sql &= "HX Float ,"
        sql &= "SW Float ,"
        sql &= "LS Float ,"
        sql &= "DL Float ,"
        sql &= "ZZ Float ,"
        sql &= "TY Bit ,"
        sql &= "WJ Bit ,"
        sql &= "SFZH VARCHAR(20) )"
        DataTable_Modify(sql, DataBaseName)
        '创建一个过程，将表中的数据导入指定表
        sql = ""
        sql &= "--============================================================--" & vbCrLf
        sql &= "-- 功能      ：导入学生成绩 （KEY=ID）（存在则修改，否则插入）--" & vbCrLf
        sql &= "-- 函数名称  ：InsertCJ                                       --" & vbCrLf
        sql &= "-- 参数表    ：1.@dt(cj_dt)要导入的数据表                     --" & vbCrLf
        sql &= "--             2.@TableName(varchar(20))目标表名称            --" & vbCrLf
        sql &= "--============================================================--" & vbCrLf
        ' ImportsCJ upserts the given rows into the named score table, replaces NULL scores with
        ' 0, computes ZF, flags TY, registers students in StuInfo, and finally runs scABC for that
        ' table.
        sql &= "CREATE PROCEDURE [dbo].[ImportsCJ]( @dt cj_dt READONLY,@TAbleName varchar(20)) " & vbCrLf
        sql &= "    AS                                          " & vbCrLf
        sql &= "                                                " & vbCrLf
        sql &= "        --====================================--" & vbCrLf
        sql &= "        -- 导入学生成绩                       --" & vbCrLf
        sql &= "        --====================================--" & vbCrLf
        sql &= "         DECLARE @sql nvarchar(1000)            " & vbCrLf
        ' A table-valued parameter is not visible inside dynamic SQL, so @dt is passed to
        ' sp_executesql as @t. Rows whose id already exists are updated, and all others are
        ' inserted.
        sql &= "     set @sql=  'MERGE into '+QUOTENAME(@TABlename)+' a USING @t b '+ " & vbCrLf
        sql &= "        'ON ( a.id = b.id ) '+                                                    -- 条件是 id 相同 " & vbCrLf
        sql &= "        'WHEN MATCHED THEN UPDATE SET a.xm = b.xm,a.yw=b.yw,a.yj=b.yj,a.sx=b.sx,a.sj=b.sj,a.yy=b.yy,a.wl=b.wl,a.hx=b.hx,a.sw=b.sw,a.ls=b.ls,a.dl=b.dl,a.zz=b.zz,a.wj=b.wj,a.ty=b.ty,a.sfzh=b.sfzh '+     -- 匹配的时候，更新  " & vbCrLf
        sql &= "        'WHEN NOT MATCHED BY TARGET THEN INSERT (id,xm,yw,yj,sx,sj,yy,wl,hx,sw,ls,dl,zz,wj,ty,sfzh) VALUES(b.id,b.xm,b.yw,b.yj,b.sx,b.sj,b.yy,b.wl,b.hx,b.sw,b.ls,b.dl,b.zz,b.wj,b.ty,b.sfzh);'          -- 源表有，目标表没有，插入  " & vbCrLf
        sql &= "     exec sp_executesql @sql,N'@t cj_dt READONLY',@dt " & vbCrLf
        sql &= "                                                " & vbCrLf
        sql &= "         --===================================--" & vbCrLf
        sql &= "         --         NULL->0                   --" & vbCrLf
        sql &= "         --===================================--" & vbCrLf
        ' NULLs become 0 so the later band comparisons, the zero tests for TY and the ZF
        ' expression see numbers; TY and WJ are not touched here.
        sql &= "     set @sql ='update '+QUOTENAME(@TaBleName)+' set yw=isnull(yw,0),yj=isnull(yj,0),sx=isnull(sx,0),sj=isnull(sj,0),yy=isnull(yy,0),wl=isnull(wl,0),hx=isnull(hx,0),sw=isnull(sw,0),ls=isnull(ls,0),dl=isnull(dl,0),zz=isnull(zz,0)'" & vbCrLf
        sql &= "     exec (@sql);                               " & vbCrLf
        sql &= "                                                " & vbCrLf
        sql &= "        --====================================--" & vbCrLf
        sql &= "        --       计算总分                     --" & vbCrLf
        sql &= "        --====================================--" & vbCrLf
        sql &= "        DECLARE  @zfxk nvarchar(40)             " & vbCrLf
        ' ZFXK for the exam is looked up in KSDJ using the score table's name as ID; if no row
        ' matches, @zfxk stays NULL.
        sql &= "     set @sql='select @t=zfxk from ksdj where ID=@id'" & vbCrLf
        sql &= "     exec sp_executesql @sql,N'@t nvarchar(40) output,@id varchar(20)',@t =@zfxk output,@id=@TableName" & vbCrLf
        ' ZFXK is pasted in as a SQL expression, so a value such as yw+sx+yy gives "UPDATE [T] set
        ' zf=yw+sx+yy". A NULL @zfxk makes the whole string NULL, and that EXEC then does nothing.
        sql &= "     set @sql='UPDATE '+QUOTENAME(@TablEName)+' set zf='+@zfxk" & vbCrLf
        sql &= "     exec (@sql)                               " & vbCrLf
        sql &= "                                                " & vbCrLf
        sql &= "        --====================================--" & vbCrLf
        sql &= "        --       统计体艺生                   --" & vbCrLf
        sql &= "        --====================================--" & vbCrLf
        sql &= "     set @sql='UPDATE '+QUOTENAME(@TableName)+' set ty=0'" & vbCrLf
        sql &= "     exec (@sql)                               " & vbCrLf
        ' TY is first cleared for every row, then set to 1 only for students whose six elective
        ' scores (WL, HX, SW, LS, DL, ZZ) are all 0.
        sql &= "     set @sql='UPDATE '+QUOTENAME(@TableName)+' set ty=1 where wl=0 and hx=0 and sw=0 and ls=0 and dl=0 and zz=0'" & vbCrLf
        sql &= "     exec (@sql)                               " & vbCrLf
        sql &= "                                                 " & vbCrLf
        sql &= "         --====================================--" & vbCrLf
        sql &= "         --       登记学生参加本次考试         --" & vbCrLf
        sql &= "         --====================================--" & vbCrLf
        sql &= "     set @sql=  'MERGE into StuInfo a USING '+QUOTENAME(@TableName)+' b '+ " & vbCrLf
        sql &= "        'ON ( a.sfzh = b.sfzh ) '+                                                   -- 条件是 sfzh 相同 " & vbCrLf
        ' The table name is appended to CKLIST only when CHARINDEX does not already find it there,
        ' so importing the same table twice does not repeat it.
        sql &= "        'WHEN MATCHED AND CHARINDEX(@tn,CKLIST)=0 THEN UPDATE SET a.CKLIST = a.CKLIST+'',''+@tn '+             -- 匹配 的时候，更新 " & vbCrLf
        ' New students are inserted only when their SFZH is not NULL and longer than 15
        ' characters; shorter IDs are never registered.
        sql &= "        'WHEN NOT MATCHED BY TARGET AND (B.SFZH IS NOT NULL) AND (LEN(b.sfzh)>15)  THEN INSERT (SFZH,XM,CKLIST) VALUES(b.sfzh,b.xm,@tn);'    -- 源表有，目标表没有，插入 " & vbCrLf
        sql &= "     exec sp_executesql @sql,N'@tn varchar(20)',@tn=@TableName;" & vbCrLf
        ' Grade bands are recomputed after every import, so scABC must already exist in the
        ' database. CreateDB_TABLE_PROC creates it before this procedure.
        sql &= "     exec scabc @TableName"

        ' CREATE PROCEDURE returns -1 on success, so the result is True unless a SqlException made
        ' DataTable_Modify return 0. Results of the earlier drop and create steps are not checked.
        Return (DataTable_Modify(sql, DataBaseName) <> 0)

    End Function

    ''' <summary>
    ''' 创建一个过程，完成A,B,C值转换
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CreateProcABC(ByVal DataBaseName As String)
        Dim sql As String = ""
        ' SELE_K_MC holds the (ID, two-letter subject code) pairs that the scABC loop walks.
        sql &= "IF  EXISTS (SELECT * FROM sys.types st JOIN sys.schemas ss ON st.schema_id = ss.schema_id WHERE st.name = N'SELE_K_MC' AND ss.name = N'dbo')  DROP TYPE SELE_K_MC"
        DataTable_Modify(sql, DataBaseName)

        sql = ""
        sql &= "CREATE TYPE SELE_K_MC AS TABLE("
        sql &= "ID INT NOT NULL ,"
        sql &= "XKMC CHAR(2) NOT NULL) "
        DataTable_Modify(sql, DataBaseName)

        sql = ""
        sql &= "IF  EXISTS (SELECT * FROM sys.types st JOIN sys.schemas ss ON st.schema_id = ss.schema_id WHERE st.name = N'cj_XK' AND ss.name = N'dbo')  DROP TYPE cj_XK"
        DataTable_Modify(sql, DataBaseName)

        sql = ""
        sql &= "CREATE TYPE cj_XK AS TABLE(cj Float) "
        DataTable_Modify(sql, DataBaseName)

        sql = ""
        ' When the types already exist, DROP TYPE fails while scABC still references SELE_K_MC,
        ' and those errors are swallowed by DataTable_Modify; the existing type is then kept and
        ' only the procedure is recreated.
        sql &= "IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[scABC]') AND type in (N'P', N'PC')) " & vbCrLf
        sql &= " DROP PROCEDURE [dbo].[scABC]  "
        DataTable_Modify(sql, DataBaseName)

        sql = ""
        sql &= "CREATE PROCEDURE [dbo].[scABC] (@TableName nvarchar(40))" & vbCrLf
        sql &= "AS" & vbCrLf
        sql &= "    DECLARE @XKLIST SELE_K_MC" & vbCrLf
        ' IDs 1 to 6 map to the subject columns WL, HX, SW, LS, DL and ZZ; each code is also the
        ' prefix of its KSDJ cutoff columns and its score-table grade column.
        sql &= "    Insert Into @XKLIST(ID,XKMC) VALUES(1,'WL')" & vbCrLf
        sql &= "    Insert Into @XKLIST(ID,XKMC) VALUES(2,'HX')" & vbCrLf
        sql &= "    Insert Into @XKLIST(ID,XKMC) VALUES(3,'SW')" & vbCrLf
        sql &= "    Insert Into @XKLIST(ID,XKMC) VALUES(4,'LS')" & vbCrLf
        sql &= "    Insert Into @XKLIST(ID,XKMC) VALUES(5,'DL')" & vbCrLf
        sql &= "    Insert Into @XKLIST(ID,XKMC) VALUES(6,'ZZ')" & vbCrLf

        sql &= "    DECLARE @xkrs int" & vbCrLf
        sql &= "    DECLARE @apcj int " & vbCrLf
        sql &= "    DECLARE @acj int" & vbCrLf
        sql &= "    DECLARE @bpcj int" & vbCrLf
        sql &= "    DECLARE @bcj int " & vbCrLf
        sql &= "    DECLARE @ccj int" & vbCrLf

        sql &= "    DECLARE @i smallint =0" & vbCrLf
        sql &= "    DECLARE @sql nvarchar(400)" & vbCrLf
        ' Scores are staged in an ordinary table named dt in the target database. Only the DROP
        ' depends on the IF, and the CREATE always runs.
        sql &= "    IF EXISTS(SELECT * FROM  sysobjects  WHERE  name='dt')" & vbCrLf
        sql &= "       DROP  TABLE  dt" & vbCrLf
        sql &= "       create table dt(cj float)" & vbCrLf
        ' Each pass looks up the subject whose ID equals @i, empties dt, and refills it with that
        ' subject's scores.
        sql &= "   while @i<7" & vbCrLf
        sql &= "        BEGIN" & vbCrLf
        sql &= "        DECLARE @XKMC CHAR(2)" & vbCrLf
        sql &= vbTab & "    delete from dt where 1=1" & vbCrLf
        sql &= vbTab & "        --取出学科名称TO XKMC" & vbCrLf
        sql &= "        SELECT @XKMC=A.XKMC FROM @XKLIST AS A WHERE A.ID=@i" & vbCrLf
        ' Only scores above 0 are staged, so absent students (score 0) do not lower the cutoffs.
        sql &= "        set @sql=N'Insert Into dt select '+@xkmc+' as cj From '+QUOTENAME(@TableName)+' where '+@xkmc+'>0 order by '+@xkmc+' desc'" & vbCrLf
        sql &= vbTab & "     exec sp_executesql @sql" & vbCrLf
        ' Each cutoff is the lowest score within the top n percent, and TOP PERCENT rounds up.
        ' With 40 staged scores, 5%, 20%, 30%, 50% and 90% select 2, 8, 12, 20 and 36 rows. The
        ' cutoffs are int variables, so a float minimum such as 87.5 is stored as 87.
        sql &= "         select @apcj=min(b.cj) from ( select TOP 5   PERCENT cj from dt ORDER BY cj DESC) as b" & vbCrLf
        sql &= "         select @acj =min(b.cj) from ( select TOP 20  PERCENT cj from dt ORDER BY cj DESC) as b" & vbCrLf
        sql &= "         select @bpcj=min(b.cj) from ( select TOP 30  PERCENT cj from dt ORDER BY cj DESC) as b" & vbCrLf
        sql &= "         select @bcj =min(b.cj) from ( select TOP 50  PERCENT cj from dt ORDER BY cj DESC) as b" & vbCrLf
        sql &= "         select @ccj =min(b.cj) from ( select TOP 90  PERCENT cj from dt ORDER BY cj DESC) as b" & vbCrLf
        sql &= "           --划线分保存于考试登记表中" & vbCrLf
        ' The five cutoffs are written to the KSDJ row whose ID equals the score table name, in
        ' columns such as WLAP, WLA, WLBP, WLB and WLC.
        sql &= "        SET @sql='UPDATE KSDJ SET '+" & vbCrLf
        sql &= "                @XKMC +'AP='+ convert(varchar(4), @apcj)+','+" & vbCrLf
        sql &= vbTab & "            @XKMC +'A=' + convert(varchar(4), @acj)+','+ " & vbCrLf
        sql &= vbTab & "            @XKMC +'BP='+ convert(varchar(4), @bpcj)+','+" & vbCrLf
        sql &= vbTab & "            @XKMC +'B=' + convert(varchar(4), @bcj)+','+ " & vbCrLf
        sql &= vbTab & "            @XKMC +'C=' + convert(varchar(4), @ccj)+    '" & vbCrLf
        sql &= "                WHERE ID=@id'"
        sql &= vbTab & "        EXEC sp_executesql @SQL,N'@id nvarchar(40)',@id=@TableName" & vbCrLf
        sql &= "            --把选科成绩转化为对应的ABC值（A+=1,A=2,B+=4,B=8,C=16,D=32,未考=64）" & vbCrLf
        ' Each student's code goes into the subject's A column, for example WLA. With cutoffs 90,
        ' 80, 70, 60 and 40: a score of 0 gives 64, 95 gives 1, 85 gives 2, 75 gives 4, 65 gives
        ' 8, 50 gives 16, and 30 gives 32.
        sql &= "            set @sql='Update '+QUOTENAME(@TableName)+' set '+@xkmc+'A= (Case '+" & vbCrLf
        sql &= "                    'when '+@XKMC+'  =0 then 64 ' +" & vbCrLf
        sql &= "                    'when '+@XKMC+' >='+convert(varchar(10),@apcj)+' then 1 ' +" & vbCrLf
        sql &= "                    'when '+@XKMC+' >='+convert(varchar(10),@acj) +' and '+@XKMC+' <'+convert(varchar(10),@apcj)+' then 2 '+    " & vbCrLf
        sql &= "                    'when '+@XKMC+' >='+convert(varchar(10),@bpcj)+' and '+@XKMC+' <'+convert(varchar(10),@acj)+'  then 4 '+    " & vbCrLf
        sql &= "                    'when '+@XKMC+' >='+convert(varchar(10),@bcj) +' and '+@XKMC+' <'+convert(varchar(10),@bpcj)+' then 8 '+    " & vbCrLf
        sql &= "                    'when '+@XKMC+' >='+convert(varchar(10),@ccj) +' and '+@XKMC+' <'+convert(varchar(10),@bcj)+'  then 16 '+   " & vbCrLf
        sql &= "                    'when '+@XKMC+' >0                               and '+@XKMC+' <'+convert(varchar(10),@ccj)+'  then 32 end)'" & vbCrLf
        sql &= "             exec(@sql)  " & vbCrLf
        sql &= "            set @i=@i+1  " & vbCrLf
        sql &= "         End             " & vbCrLf
        '创建过程，ProcABC
        DataTable_Modify(sql, DataBaseName)

    End Sub

End Class
