Imports elviTix

Public Class SqlServerTests
    Implements IClassFixture(Of ExamFixture)

    <Fact>
    Public Sub UploadComputesTotalsSportsAndGrades()
        Dim dt = ExamFixture.Query("select id,zf,ty,yy,wla,hxa from " & ExamFixture.Table & " order by id")
        Assert.Equal(10, dt.Rows.Count)
        Assert.Equal(390.0, dt.Rows(0)("zf"))
        Assert.Equal(180.0, dt.Rows(7)("zf"))
        Assert.Equal(0.0, dt.Rows(7)("yy"))
        Assert.Equal(True, dt.Rows(9)("ty"))
        Assert.Equal({1, 2, 4, 4, 8, 16, 16, 16, 16, 64}, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("wla"))).ToArray)
        Dim k = ExamFixture.Query("select wlap,wla,wlbp,wlb,wlc from ksdj where id='" & ExamFixture.Table & "'").Rows(0)
        Assert.Equal({98, 95, 87, 80, 60}, k.ItemArray.Select(Function(v) CInt(v)).ToArray)
    End Sub
End Class
