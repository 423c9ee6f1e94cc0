Imports elviTix

''' <summary>
''' A small exam, made as 考试项目 makes one and uploaded as 成绩导入 uploads it, through the
''' program's own PUB_SqlDB, on the SQL Server stand-in: ten students of county 1322, schools
''' 132201 and 132202, total YW+SX+YY. On 2096-12-15 it is the open exam of 高三, first term.
''' </summary>
Public Class ExamFixture
    Public Const Base = "G2097", Table = "T20961201132200"
    Public Const KMs = "考号,姓名,语文,数学,英语,物理,化学,生物,历史,地理,政治,身份证号"

    Public Sub New()
        Using d As New Dialogs
            Make()
            Assert.Empty(d.Messages)
        End Using
    End Sub

    Private Sub Make()
        Login("G132201")
        db.DataTable_Modify("delete from dm where xd='高中' and id in ('13','1322','132201','132202')", "mark_public")
        db.DataTable_Modify("insert into dm (id,mc,sx,xd) values ('13','宿迁市',0,'高中'),('1322','宿城区',10,'高中'),('132201','宿迁中学',50,'高中'),('132202','宿城中学',51,'高中')", "mark_public")
        db.DataTable_Modify("DROP DATABASE " & Base, "master")
        Assert.True(db.CreateDB_TABLE_PROC(Base))
        Assert.Equal(1, db.DataTable_Modify("Insert Into ksdj (ID,MC,KMs,FZs,DATE1,DATE2,DATAIMPORTIDs,KSDWID,ZFXK) VALUES('" & Table &
            "','宿城区高三期末','" & KMs & "','0,0,150,150,150,100,100,100,100,100,100,0','2096-12-01','2096-12-31','G132202','1322','YW+SX+YY')", Base))
        Assert.True(db.CreateCJTable(Table, Base))
        Assert.True(db.DataTable_Modify(Students(), Table, "ImportsCJ", Base))
    End Sub

    ''' <summary>Sets the globals that Login sets for a user ID.</summary>
    Public Shared Sub Login(ByVal id As String)
        thisUserID = id
        thisUserDWID = id.Substring(1, id.Length - IIf(id.Length > 9, 5, 3))
        thisUserJB = 4 - thisUserDWID.Length / 2
        XD = id.Substring(0, 1)
        thisUserXQID = id.Substring(1, 2)
        DSDM = id.Substring(1, 2)
        BJDMLen = If(id.StartsWith("C"), 10, 8)
        thisDate = "2096-12-15"
    End Sub

    ''' <summary>
    ''' The upload table in cj_dt's column order: 物理 or 历史 and one more elective each, but 陈十
    ''' (none). 孙三's WL 87.5 is the B cutoff, stored as 87; 李四's 87.2 is just above it. 王八 has
    ''' no YY; 冯九's SFZH has 15 digits.
    ''' </summary>
    Public Shared Function Students() As DataTable
        Dim dt As New DataTable
        For Each c In {"ID", "XM", "YW", "YJ", "SX", "SJ", "YY", "WL", "HX", "SW", "LS", "DL", "ZZ", "TY", "WJ", "SFZH"}
            dt.Columns.Add(c, If(c = "ID" OrElse c = "XM" OrElse c = "SFZH", GetType(String), GetType(Double)))
        Next
        '            ID             XM     YW   SX   YY       WL       HX       SW       LS       DL       ZZ
        Dim rows = {({"13220101001", "赵一", 130, 140, 120, 98, 90, Nothing, Nothing, Nothing, Nothing}),
                    ({"13220101002", "钱二", 125, 135, 115, 95, 85, Nothing, Nothing, Nothing, Nothing}),
                    ({"13220101003", "孙三", 120, 120, 110, 87.5, 80, Nothing, Nothing, Nothing, Nothing}),
                    ({"13220102004", "李四", 115, 110, 105, 87.2, Nothing, 75, Nothing, Nothing, Nothing}),
                    ({"13220102005", "周五", 110, 100, 100, 80, Nothing, 70, Nothing, Nothing, Nothing}),
                    ({"13220201006", "吴六", 105, 95, 95, Nothing, Nothing, Nothing, 75, Nothing, 65}),
                    ({"13220201007", "郑七", 100, 90, 90, Nothing, Nothing, Nothing, 70, Nothing, 60}),
                    ({"13220201008", "王八", 95, 85, Nothing, Nothing, Nothing, Nothing, 65, 55, Nothing}),
                    ({"13220202009", "冯九", 90, 80, 80, Nothing, Nothing, Nothing, 60, 50, Nothing}),
                    ({"13220202010", "陈十", 85, 75, 75, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing})}
        For k = 0 To rows.Length - 1
            Dim v = rows(k).Select(Function(x) If(x, DBNull.Value)).ToArray
            Dim sfzh = If(k = 8, "321300080101009", "3213002008010100" & (10 + k))
            dt.Rows.Add(v(0), v(1), v(2), 0, v(3), 0, v(4), v(5), v(6), v(7), v(8), v(9), v(10), 0, 0, sfzh)
        Next
        Return dt
    End Function

    Public Shared Function Query(ByVal sql As String, Optional ByVal base As String = Base) As DataTable
        Return db.DataTable_Get(sql, base)
    End Function
End Class
