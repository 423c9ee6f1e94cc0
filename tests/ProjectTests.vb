Imports elviTix

''' <summary>考试项目: creating an exam project and deleting one.</summary>
Public Class ProjectTests
    Implements IClassFixture(Of ExamFixture)

    <Fact>
    Public Sub 考试项目_CreatesAnExamInANewYearsDatabase_NotOneOutsideTheTerm()
        ' G139901 gives a unit ID of "1399" and a level of 2.
        ExamFixture.Login("G139901")
        ' Dropping G2043 first makes the test check that the project creates this database itself.
        db.DataTable_Modify("DROP DATABASE G2043", "master")
        db.DataTable_Modify("delete from myUser where id='G139902'", "mark_public")
        ' A user with fun 2 is added so that it appears in LView and can be checked as the
        ' importer.
        db.DataTable_Modify("Insert Into myUser (id,xm,fun,tel,dw,password) VALUES('G139902','导入员',2,'','测试区','1111')", "mark_public")
        Using f As New 考试项目, d As New Dialogs(f)
            f.Show()
            f.Comnj.SelectedIndex = 0 : f.ComXQ.SelectedIndex = 0
            ' May 2040 dates are expected to be rejected as outside the first term. The October
            ' dates used later are accepted.
            f.Dksrq.Value = #5/10/2040# : f.Djzrq.Value = #5/20/2040#
            f.LView.Items.Cast(Of ListViewItem).Single(Function(i) i.SubItems(3).Text = "G139902").Checked = True
            For Each c In {f.Ckh, f.Cxm, f.Cyw, f.Csx, f.Cyy, f.Cwl, f.Csfzh}
                c.Checked = True
            Next
            f.Text_ksmc1.Text = "期中"
            f.Button1.PerformClick()
            Assert.Equal({"考试日期不在所选学期中"}, d.Messages)
            f.Dksrq.Value = #10/10/2040# : f.Djzrq.Value = #10/20/2040#
            f.Button1.PerformClick()
            Assert.Equal({"考试日期不在所选学期中", "考试项目已建成！"}, d.Messages)
        End Using
        Dim k = ExamFixture.Query("select mc,kms,fzs,zfxk,dataimportids from ksdj", "G2043").Rows(0)
        ' The expected scores are 160 each for 语文 and 数学, 120 each for 英语 and 物理, and 0 for the
        ' text columns. The total covers the four checked subjects, and the unit name is stripped
        ' from mc before comparing.
        Assert.Equal({"高一第一学期期中", "考号,姓名,语文,数学,英语,物理,身份证号", "0,0,160,160,120,120,0", "YW+SX+YY+WL", "G139902"}, k.ItemArray.Select(Function(v) CStr(v).Replace(thisDWMC, "")).ToArray)
        ' The table name follows the fixture's pattern: T, then the start date 20401010, then the
        ' unit 1399, then 00. The table is expected to exist and be empty.
        Assert.Equal(0, ExamFixture.Query("select count(*) from T20401010139900", "G2043").Rows(0)(0))
    End Sub
    <Fact>
    Public Sub 考试项目_DeletesASmallProjectItsRowAndItsNameInCklist_ShowsItsOwnSubjects_LogsIt()
        ' The start date 2096-12-02 gives this project a table name that differs from the
        ' fixture's T20961201132200.
        Const small = "T20961202132200"
        ExamFixture.Login("G132201")
        db.DataTable_Modify("delete from DEL_LOG where tablename='" & small & "'", "mark_public")
        db.DataTable_Modify("Insert Into ksdj (ID,MC,KMs,FZs,DATE1,DATE2,DATAIMPORTIDs,KSDWID,ZFXK) VALUES('" & small &
            "','宿城区高三小测','考号,姓名,语文,数学,英语,身份证号','0,0,150,150,150,0','2096-12-02','2096-12-31','G132202','1322','YW+SX+YY')", ExamFixture.Base)
        Assert.True(db.CreateCJTable(small, ExamFixture.Base))
        Dim two = ExamFixture.Students()
        For Each r As DataRow In two.Rows
            ' Starting each ID number with 9 keeps these stuInfo rows apart from the fixture's,
            ' whose numbers start with 3.
            r("SFZH") = "9" & CStr(r("SFZH")).Substring(1)
        Next
        Assert.True(db.DataTable_Modify(two, small, "ImportsCJ", ExamFixture.Base))
        Dim lists = Function() ExamFixture.Query("select cklist from stuInfo where sfzh like '9%'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))
        Assert.Equal(Enumerable.Repeat(small, 9), lists())
        Using f As New 考试项目, d As New Dialogs(f)
            f.Show()
            f.TabControl1.SelectedTab = f.TabPage2
            f.Com_BaseName.SelectedIndex = f.Com_BaseName.Items.IndexOf("2097年")
            ' Selects the project by finding its ID in the combo's data table, not by its display
            ' text.
            f.Com_ksmc.SelectedIndex = CType(f.Com_ksmc.DataSource, DataTable).Rows.Cast(Of DataRow).ToList.FindIndex(Function(r) r("ID") = small)
            Assert.Equal("宿城区高三小测", f.Com_ksmc.Text)
            Assert.Equal({"考号", "姓名", "语文", "数学", "英语", "身份证号"}, f.Grid5.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
            Assert.True(f.Butt_del.Enabled)
            f.Butt_del.PerformClick()
            Assert.Equal({"'宿城区高三小测' 项目已删除。"}, d.Messages)
        End Using
        ' Once the table is dropped, the query is expected to give Nothing.
        Assert.Null(ExamFixture.Query("select count(*) from " & small))
        Assert.Equal(0, ExamFixture.Query("select id from ksdj where id='" & small & "'").Rows.Count)
        ' Deleting the project blanks its name in the cklist of each of the nine students.
        Assert.Equal(Enumerable.Repeat("", 9), lists())
        Dim log = db.DataTable_Get("select tablename,ksmc from DEL_LOG where tablename='" & small & "'", "mark_public").Rows(0)
        Assert.Equal({small, "宿城区高三小测"}, log.ItemArray)
    End Sub

    <Fact>
    Public Sub 考试项目_OpensWithoutTheServer()
        ExamFixture.Login("G132201")
        Dim server = db
        ' Port 1 on the local machine is meant to have no server. The Finally block puts the real
        ' connection back so that later tests still use it.
        db = New PUB_SqlDB("127.0.0.1,1", "sa", "")
        Try
            Using f As New 考试项目
                f.Show()
                Assert.Equal(thisUserName & "密码：", f.Lab_thisUserName.Text)
            End Using
        Finally
            db = server
        End Try
    End Sub
End Class
