Imports elviTix

''' <summary>Making an exam and uploading its scores: the procedures, table types and parameters of the stand-in.</summary>
Public Class ImportTests
    Implements IClassFixture(Of ExamFixture)

    ''' <summary>
    ''' Reads the cklist of each stuInfo row, in order of sfzh.
    ''' </summary>
    Private Shared Function Cklists() As String()
        Return ExamFixture.Query("select cklist from stuInfo order by sfzh").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray
    End Function

    <Fact>
    Public Sub UploadComputesTotalsSportsGradesAndRegistersStudents()
        ' Ordering by id gives the fixture's student order, from 赵一 to 陈十.
        Dim dt = ExamFixture.Query("select id,zf,ty,yy,wla,lsa from " & ExamFixture.Table & " order by id")
        Assert.Equal(10, dt.Rows.Count)
        ' 赵一: 130 + 140 + 120 = 390.
        Assert.Equal(390.0, dt.Rows(0)("zf"))
        ' 王八 has no English, so the total is 95 + 85 + 0 = 180 and yy is stored as 0.
        Assert.Equal(180.0, dt.Rows(7)("zf"))
        Assert.Equal(0.0, dt.Rows(7)("yy"))
        Assert.Equal({False, True}, {dt.Rows(8)("ty"), dt.Rows(9)("ty")})
        ' The five 物理 students get grades 1, 4, 8, 8 and 16. 孙三's 87.5 and 李四's 87.2 share grade
        ' 8, and every student without 物理 gets 64.
        Assert.Equal({1, 4, 8, 8, 16, 64, 64, 64, 64, 64}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("wla"))).ToArray)
        Assert.Equal({64, 64, 64, 64, 64, 1, 4, 16, 16, 64}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("lsa"))).ToArray)
        Dim k = ExamFixture.Query("select wlap,wla,wlbp,wlb,wlc from ksdj where id='" & ExamFixture.Table & "'").Rows(0)
        ' The stored cutoffs are whole numbers, so the B cutoff 87.5 appears as 87.
        Assert.Equal({98, 98, 95, 87, 80}, k.ItemArray.Select(Function(v) CInt(v)).ToArray)
        ' Only nine of the ten students are expected in stuInfo, each listing this exam.
        Assert.Equal(Enumerable.Repeat(ExamFixture.Table, 9), Cklists())
    End Sub

    <Fact>
    Public Sub UploadingAgainKeepsTheListsAndTheGrades()
        ' Uploads the same scores again and reruns the grading. The student lists must not change,
        ' and all ten rows must still have a grade.
        Assert.True(db.DataTable_Modify(ExamFixture.Students(), ExamFixture.Table, "ImportsCJ", ExamFixture.Base))
        Assert.True(db.scABC(ExamFixture.Table, "scabc", ExamFixture.Base))
        Assert.Equal(Enumerable.Repeat(ExamFixture.Table, 9), Cklists())
        Assert.Equal(10, ExamFixture.Query("select count(*) from " & ExamFixture.Table & " where wla is not null").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub FileToTableStoresTheFilesBytes()
        db.DataTable_Modify("create table files (id nvarchar(10), data varbinary(max))", ExamFixture.Base)
        db.DataTable_Modify("delete from files", ExamFixture.Base)
        db.DataTable_Modify("insert into files (id) values ('k1')", ExamFixture.Base)
        Dim path = IO.Path.GetTempFileName()
        ' The file is 9000 bytes of the repeating pattern i mod 251, so a partial copy or a
        ' shifted copy would not compare equal.
        Dim bytes = Enumerable.Range(0, 9000).Select(Function(i) CByte(i Mod 251)).ToArray
        IO.File.WriteAllBytes(path, bytes)
        Assert.True(db.FileToTable(path, "id", "k1", "data", "files", ExamFixture.Base))
        Assert.Equal(bytes, ExamFixture.Query("select data from files where id='k1'").Rows(0)(0))
    End Sub

End Class
