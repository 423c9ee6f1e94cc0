Imports elviTix

''' <summary>
''' 报表 as Login opens it, on the uploaded exam of ExamFixture, for the county user G132201: the
''' units are 宿迁市 (13), 宿城区 (1322), 宿迁中学 (132201: 赵一..周五) and 宿城中学 (132202).
''' </summary>
Public Class ReportTests
    Implements IClassFixture(Of ExamFixture)

    ''' <summary>Opens 报表 on the exam and on the tab given by its name.</summary>
    Private Shared Function Open(ByVal tab As String) As 报表
        ' The login runs first because the form reads the logged-in user when it opens, and that
        ' user decides which units and scopes the form offers.
        ExamFixture.Login("G132201")
        Dim f = elviTix.My.MyProject.Forms.报表
        f.Show()
        ' The exam is chosen by its item text. The assert that follows checks that this choice
        ' enabled the tab control before a tab is picked.
        f.ComJC.SelectedIndex = f.ComJC.Items.IndexOf("2097年")
        Assert.True(f.TabC.Enabled)
        ' TabPages is indexed by the page name here, so the tab argument must match a page's Name
        ' exactly.
        f.TabC.SelectedTab = f.TabC.TabPages(tab)
        Return f
    End Function

    Private Shared Function Unit(ByVal f As 报表, ByVal name As String) As DataRow
        ' This filters the grid's table on the 单位 column. Single makes the test fail when a unit
        ' is missing or appears twice.
        Return CType(f.Grid.DataSource, DataTable).Select("单位='" & name & "'").Single
    End Function

    Private Shared Function Cells(ByVal r As DataRow, ByVal ParamArray cols() As String) As String()
        ' Cells are compared as trimmed text. A DBNull cell turns into "", so an empty result in
        ' the grid is asserted as "".
        Return cols.Select(Function(c) r(c).ToString.Trim).ToArray
    End Function

    <Fact>
    Public Sub 分数段_RanksBecomeScoresOfTheChosenStream_OtherInputIsRefused()
        Using f = Open("TabFSD"), d As New Dialogs(f)
            ' The token "x" is not a rank. The asserts expect exactly one message and no table at
            ' all.
            f.TextVal.Text = "1 3 x"
            f.Butt_FSD_OK.PerformClick()
            Assert.Single(d.Messages)
            Assert.Null(f.Grid.DataSource)
            f.TextVal.Text = "1 3 5"
            f.Butt_FSD_OK.PerformClick()
            ' Ranks 1, 3 and 5 turn into the scores of the students in those places of the chosen
            ' stream.
            Assert.Equal("390 350 310", f.Lab_hxf.Text)
            ' The A columns count how many students reach each cutoff. For 宿迁市 that is 1 at 390, 3
            ' at 350 and 5 at 310.
            Assert.Equal({"10", "7", "299.5", "1", "3", "5"}, Cells(Unit(f, "宿迁市"), "人数", "B1C1", "总均", "A390", "A350", "A310"))
            Assert.Equal({"5", "3", "248.0", "0", "0", "0"}, Cells(Unit(f, "宿城中学"), "人数", "B1C1", "总均", "A390", "A350", "A310"))
            Assert.True(f.Butt_fsd_out.Enabled)
            ' Switching the stream with the same ranks gives new cutoffs. The last count is 4, not
            ' 5, because this stream has only 4 students (人数 4).
            f.Rad1.PerformClick()
            f.Butt_FSD_OK.PerformClick()
            Assert.Equal("295 250 180", f.Lab_hxf.Text)
            Assert.Equal({"4", "1", "3", "4"}, Cells(Unit(f, "宿迁市"), "人数", "A295", "A250", "A180"))
        End Using
    End Sub

    <Fact>
    Public Sub 单科分析_QuDuSplitsAtTheTopHalfRoundedUp()
        Using f = Open("TabJF"), d As New Dialogs(f)
            f.RadYJ.PerformClick()
            ' The 语加 option alone leaves the OK button disabled. Only after a subject is chosen
            ' can the query run.
            Assert.False(f.Butt_jf_ok.Enabled)
            f.RadWL.PerformClick()
            f.Butt_jf_ok.PerformClick()
            Assert.Equal({"本次考试没有语加的卷面分"}, d.Messages)
            ' Here 5 sitters out of 10 students gives a 参考率 of 50. The 区分度 compares the top half
            ' of the sitters, rounded up, against the rest.
            Assert.Equal({"5", "50", "98", "80", "89.54", "0.2"}, Cells(Unit(f, "宿迁市"), "参考数", "参考率", "最高分", "优秀率", "均分", "区分度"))
            ' A unit with no sitters gives an empty 优秀率 instead of 0.
            Assert.Equal({"0", ""}, Cells(Unit(f, "宿城中学"), "参考数", "优秀率"))
        End Using
    End Sub

    <Fact>
    Public Sub 单科均分_DividesBySitters_NoneGivesNoMean()
        Using f = Open("Tabjf2")
            f.Butt_JF2_OK.PerformClick()
            ' Take(2) keeps 语文 and 物理 for the city, then 政治 for 宿迁中学. That last cell is empty
            ' because the school has no sitters for 政治.
            Assert.Equal({"107.5", "89.54", ""}, Cells(Unit(f, "宿迁市"), "语文", "物理", "政治").Take(2).Concat(Cells(Unit(f, "宿迁中学"), "政治")))
            Assert.Equal("120.0", Cells(Unit(f, "宿迁中学"), "语文")(0))
        End Using
    End Sub

    <Fact>
    Public Sub 选科ABC_CountsEachGradeAndShowsTheCutoffs()
        Using f = Open("TabABC1")
            f.RadWLA.PerformClick()
            f.Butt1_ABC_OK.PerformClick()
            ' Each rate is a share of the 5 students who chose the subject. For example, 1 AP
            ' gives 20.00 and 4 at B give 80.00.
            Assert.Equal({"5", "50.00", "1", "20.00", "1", "2", "40.00", "4", "80.00", "5", "100.0"},
                         Cells(Unit(f, "宿迁市"), "选科", "选科率", "AP", "达AP率", "A", "BP", "达BP率", "B", "达B率", "C", "达C率"))
            Assert.Equal("划线分 A+:98 A:98 B+:95 B:87 C:80", f.Lab_abchx.Text)
        End Using
    End Sub

    <Fact>
    Public Sub 选科双ABC_AddsTheTwoGrades()
        Using f = Open("TabABC2")
            f.Radwlhx.PerformClick()
            f.Butt2_ABC_OK.PerformClick()
            ' The rates here are shares of the 3 students who chose both subjects. For example, 2
            ' at 达B gives 66.67.
            Assert.Equal({"3", "30.00", "1", "33.33", "1", "1", "2", "66.67", "3", "1", "33.33"},
                         Cells(Unit(f, "宿迁市"), "选科", "选科率", "A加", "A加率", "达A", "达B加", "达B", "达B率", "达C", "恰1B1C", "恰1B1C率"))
        End Using
    End Sub

    <Fact>
    Public Sub 四A和一A_CountScoresOf90()
        Using f = Open("Tab4A")
            f.Butt_4A_OK.PerformClick()
            ' 达1A also counts students with more than one A. That is why 2 plus 8 (无A) covers all
            ' 10 students.
            Assert.Equal({"0", "1", "2", "8"}, Cells(Unit(f, "宿迁市"), "达3A", "达2A", "达1A", "无A"))
            Assert.Equal({"0", "5"}, Cells(Unit(f, "宿城中学"), "达1A", "无A"))
            f.Butt_1A_OK.PerformClick()
            Assert.Equal({"5", "2", "3", "1", "2", "0", "4", "0"}, Cells(Unit(f, "宿迁市"), "物人数", "物A", "化人数", "化A", "生人数", "生A", "史人数", "历A"))
        End Using
    End Sub

    <Fact>
    Public Sub 达线分析_CountsLinesAndEdge_OtherInputIsRefused()
        Using f = Open("Tabby"), d As New Dialogs(f)
            f.Text_1hxf.Text = "350" : f.Text_2hxf.Text = "300" : f.Text_byf.Text = ""
            f.Butt_6_ok.PerformClick()
            ' An empty 边缘 width is refused with a single message.
            Assert.Single(d.Messages)
            f.Text_byf.Text = "60"
            f.Butt_6_ok.PerformClick()
            Assert.Equal({"3", "3", "5", "4", "7", "2"}, Cells(Unit(f, "宿迁市"), "一本达线", "一本双达", "二本达线", "二本双达", "选科达1B1C", "边缘生"))
            ' A unit where nobody reaches 一本 shows an empty cell rather than 0.
            Assert.Equal({"", "3", "2"}, Cells(Unit(f, "宿城中学"), "一本达线", "选科达1B1C", "边缘生"))
        End Using
    End Sub

    <Fact>
    Public Sub 优秀生名单_ListsTheFirstNAndCountsThemByUnit()
        Using f = Open("Tabyx")
            f.Text_ys.Text = "3"
            f.Butt_ys_ok.PerformClick()
            Dim dt As DataTable = f.Grid.DataSource
            ' Rows come back ordered by total score, numbered from 1, and cut at the requested
            ' count of 3.
            Assert.Equal({"1 赵一 390", "2 钱二 375", "3 孙三 350"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("序号") & " " & r("姓名") & " " & r("总分")))
            Assert.Equal({"宿迁中学", "01"}, Cells(dt.Rows(0), "单位", "班级"))
            ' Grid2 holds the per-unit count of the listed students. All three are from one
            ' school, so it has a single row.
            Assert.Equal({"宿迁中学", "3"}, Cells(CType(f.Grid2.DataSource, DataTable).Rows.Cast(Of DataRow).Single, "单位", "RS"))
        End Using
    End Sub

    <Fact>
    Public Sub 学生成绩查询_FindsTheWholeCountyOrByUnitAndNamePart()
        Using f = Open("TabCX"), d As New Dialogs(f)
            ' With only the county set, the whole county is returned, which is 10 students.
            f.Com_cx_xq.SelectedValue = "1322"
            f.Butt_cx_ok.PerformClick()
            Assert.Equal(10, CType(f.Grid.DataSource, DataTable).Rows.Count)
            f.Com_cx_xx.SelectedValue = "132202"
            ' The name box takes a part of a name. Together with the school filter, exactly one
            ' student is left.
            f.Text_cx_xm.Text = "王"
            f.Butt_cx_ok.PerformClick()
            Dim r = CType(f.Grid.DataSource, DataTable).Rows.Cast(Of DataRow).Single
            Assert.Equal({"宿城中学", "王八", "180", "0"}, Cells(r, "单位", "姓名", "总分", "英语"))
        End Using
    End Sub

    <Fact>
    Public Sub Scopes_ACountyUserHasHisCountyButNoSchool()
        Using f = Open("Tabyx")
            Assert.True(f.Rad_xQ.Enabled)
            ' A county user can use the county scope but not the school scope.
            Assert.False(f.Rad_xx.Enabled)
        End Using
    End Sub

    Private Shared Function ReadBack(ByVal path As String) As String()()
        Using s = IO.File.OpenRead(path)
            Dim sheet = NPOI.SS.UserModel.WorkbookFactory.Create(s).GetSheetAt(0)
            ' The first sheet is read back row by row as text. Every row from 0 up to LastRowNum
            ' must exist, because GetRow gives nothing for a row that is missing.
            Return Enumerable.Range(0, sheet.LastRowNum + 1).Select(Function(i) sheet.GetRow(i).Cells.Select(Function(c) c.ToString).ToArray).ToArray
        End Using
    End Function

    <Fact>
    Public Sub Exports_TitleTheFirstTab_WriteNothingBeforeTheirTabsResult()
        ' A Guid in "N" format makes the file names unique, so runs never read each other's files.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, "report" & Guid.NewGuid.ToString("N"))
        Using f = Open("TabFSD"), d As New Dialogs(f)
            f.Butt_FSD_OK.PerformClick()
            ' Setting d.FileName in advance supplies the save dialog's answer for the next export.
            d.FileName = path & "a.xls"
            f.Butt_fsd_out.PerformClick()
            ' Tabjf2 is selected but its query is not run, so its export has no result to write.
            ' The test checks that no file b.xls appears.
            f.TabC.SelectedTab = f.Tabjf2
            d.FileName = path & "b.xls"
            f.Butt_JF2_OUT.PerformClick()
        End Using
        Assert.Equal("宿城区高三期末分数段", ReadBack(path & "a.xls")(0)(0))
        Assert.False(IO.File.Exists(path & "b.xls"))
    End Sub

    <Fact>
    Public Sub OutExec_WritesTheMergedHeadersAboveTheColumnNames()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, "merged" & Guid.NewGuid.ToString("N") & ".xlsx")
        Dim dt As New DataTable
        dt.Columns.Add("单位") : dt.Columns.Add("A") : dt.Columns.Add("B")
        dt.Rows.Add("宿迁中学", "1", "2")
        ' The single data row should come out below the title row, the merged header row and the
        ' column names. The asserts check rows 1 to 3.
        OutExec("标题", 30, 16, New Integer(,) {{2, 1, 3, 1}, {2, 2, 2, 3}}, 2, {"单位", "人数"}, {"单位", "A", "B"}, {16, 0, 0}, dt, 0, path)
        Dim rows = ReadBack(path)
        Assert.Equal({"单位", "人数"}, rows(1))
        Assert.Equal({"单位", "A", "B"}, rows(2))
        Assert.Equal({"宿迁中学", "1", "2"}, rows(3))
    End Sub

    <Fact>
    Public Sub Exports_WriteTheShownTableTheDetailAndTheScores()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, "report" & Guid.NewGuid.ToString("N"))
        Using f = Open("Tabby"), d As New Dialogs(f)
            f.Text_1hxf.Text = "350" : f.Text_2hxf.Text = "300" : f.Text_byf.Text = "60"
            f.Butt_6_ok.PerformClick()
            d.FileName = path & "a.xls"
            f.Butt_6_out.PerformClick()
            d.FileName = path & "b.xlsx"
            f.Butt_6_mx_out.PerformClick()
            d.FileName = path & "c.xlsx"
            ' Only selecting the OUTCJ tab is done here. The scores file c.xlsx that is read back
            ' below is written with the name set just before.
            f.TabC.SelectedTab = f.OUTCJ
        End Using
        Dim sum = ReadBack(path & "a.xls")
        Assert.Equal("宿城区高三期末达线分析", sum(0)(0))
        Assert.Equal({"单位", "一本达线", "一本双达", "二本达线", "二本双达", "选科达1B1C", "边缘生"}, sum(1))
        Assert.Equal({"宿迁市", "3", "3", "5", "4", "7", "2"}, sum(2))
        Dim detail = ReadBack(path & "b.xlsx")
        ' The 2 rows are the title and the column names, followed by 8 student rows.
        Assert.Equal(2 + 8, detail.Length)
        Assert.Equal({"1", "宿迁中学", "01", "赵一", "390"}, detail(2).Take(5))
        Assert.Equal("冯九", detail(9)(3))
        Dim scores = ReadBack(path & "c.xlsx")
        Assert.Equal({"考号", "单位", "姓名", "总分"}, scores(1).Take(4))
        Assert.Equal(2 + 10, scores.Length)
    End Sub
End Class
