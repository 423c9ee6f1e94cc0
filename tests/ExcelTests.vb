Imports elviTix
Imports Microsoft.Office.Interop

''' <summary>Reading the Excel file of scores (OLEDB and 成绩导入 on the OLE DB stand-in) and WMI.</summary>
Public Class ExcelTests
    Implements IClassFixture(Of ExamFixture)

    ''' <summary>Writes a sheet with the Excel stand-in: the header, then the rows.</summary>
    Friend Shared Function MakeBook(ByVal ext As String, ByVal header() As String, ByVal rows As IEnumerable(Of Object())) As String
        ' Creates a new workbook with a single worksheet and writes into its first sheet.
        Dim sheet As Excel.Worksheet = New Excel.Application().Workbooks.Add(Excel.XlWBATemplate.xlWBATWorksheet).Worksheets(1)
        Dim r = 1
        ' The header becomes row 1 and each data row follows it. Excel cells are 1-based, so array
        ' index c goes to column c + 1.
        For Each row In New Object()() {header}.Concat(rows)
            For c = 0 To row.Length - 1
                ' Nothing and DBNull values are skipped and their cells stay empty, so a student's
                ' absent subjects are blank in the sheet rather than zero.
                If row(c) IsNot Nothing AndAlso Not IsDBNull(row(c)) Then sheet.Cells(r, c + 1) = row(c)
            Next
            r += 1
        Next
        ' A GUID in the name gives every call its own file in the temp folder. The extension is
        ' whatever the caller passes.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath, "scores" & Guid.NewGuid.ToString("N") & "." & ext)
        sheet.SaveAs(path)
        Return path
    End Function

    ''' <summary>
    ''' Runs once for each file format, so the same checks cover both xlsx and xls.
    ''' </summary>
    <Theory>
    <InlineData("xlsx")>
    <InlineData("xls")>
    Public Sub OLEDB_GivesTheSummaryTheDuplicatesAndTheUploadTable(ByVal ext As String)
        ' Login("G132202") gives a unit ID of id.Substring(1, 7 - 3) = "1322" and a level of 4 - 4
        ' / 2 = 2.
        ExamFixture.Login("G132202")
        Dim fields = {"考号", "姓名", "语文", "英语", "身份证号"}
        ' 李四 appears twice and has no English score. 吴六's ID number has spaces around it. The 考号
        ' values have nine digits.
        Dim path = MakeBook(ext, fields, {({"220101001", "赵一", 130, 120, "321300200801010010"}),
                                          ({"220102004", "李四", 115, Nothing, "321300200801010013"}),
                                          ({"220102004", "李四", 115, Nothing, "321300200801010013"}),
                                          ({"220201006", "吴六", 105, 95, " 321300200801010015 "})})
        Dim ole As New OLEDB
        ' While FileName is set, Dialogs types the path into the open dialog and clicks Open.
        ' LoadExcel then returns the workbook's sheet list.
        Using d As New Dialogs With {.FileName = path}
            Assert.Equal({"Sheet1$"}, ole.LoadExcel().Rows.Cast(Of DataRow).Select(Function(r) r("TABLE_NAME")))
            ' With no FileName, Dialogs closes the dialog without answering it, and LoadExcel is
            ' expected to give Nothing.
            d.FileName = Nothing
            Assert.Null(ole.LoadExcel())
        End Using
        Dim group = ole.GetGroup("Sheet1$")
        ' The three rows whose 考号 begins 2201 count for 宿迁中学, and the single 2202 row counts for
        ' 宿城中学.
        Assert.Equal({"宿迁中学:3", "宿城中学:1"}, group.Rows.Cast(Of DataRow).OrderByDescending(Function(r) r("人数")).Select(Function(r) r("单位") & ":" & r("人数")))
        ' Only 220102004 occurs twice, so there is one duplicate row, with a count of 2.
        Dim dup = Assert.Single(ole.Get2rec("Sheet1$").Rows.Cast(Of DataRow))
        Assert.Equal({"宿迁中学", "220102004", "2"}, dup.ItemArray.Select(Function(v) v.ToString))
        ' Called without a field list, GetSheetData keeps the sheet's own header names.
        Assert.Equal(fields, ole.GetSheetData("Sheet1$").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' Called with the field list, it returns the 16 upload columns in the same order as
        ' ExamFixture.Students.
        Dim up = ole.GetSheetData("Sheet1$", fields)
        Assert.Equal({"ID", "XM", "YW", "YJ", "SX", "SJ", "YY", "WL", "HX", "SW", "LS", "DL", "ZZ", "TY", "WJ", "SFZH"}, up.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' Four sheet rows give three, because the duplicate 李四 row is dropped.
        Assert.Equal(3, up.Rows.Count)
        ' The nine-digit 考号 comes back as the eleven-digit ID, with 13 in front.
        Dim li = up.Select("ID='13220102004'")(0)
        ' An empty English cell and a subject that is missing from the sheet (数学) both become 0.
        Assert.Equal({"李四", "115", "0", "0"}, {li("XM"), li("YW"), li("YY"), li("SX")}.Select(Function(v) v.ToString))
        ' The spaces around the ID number are expected to be trimmed.
        Assert.Equal("321300200801010015", up.Select("XM='吴六'")(0)("SFZH"))
    End Sub

    <Fact>
    Public Sub 成绩导入_OpensChecksAndUploadsTheScores()
        ExamFixture.Login("G132202")
        Dim students = ExamFixture.Students()
        Dim header = ExamFixture.KMs.Split(","c)
        ' Each fixture student becomes a sheet row. 考号 drops the first two characters of ID, and
        ' every other header is mapped to its upload column by FieldName2.
        Dim path = MakeBook("xlsx", header, students.Rows.Cast(Of DataRow).Select(Function(r) header.Select(Function(h) If(h = "考号", CStr(r("ID")).Substring(2), r(FieldName2(h)))).ToArray))
        ' The form is passed to Dialogs so that it counts as already seen and is not closed as a
        ' pop-up.
        Using f As New 成绩导入, d As New Dialogs(f) With {.FileName = path}
            f.Show()
            ' These selections choose 高三 first term. That matches the fixture exam, whose dates
            ' (2096-12-01 to 2096-12-31) contain thisDate.
            f.Comnj.SelectedIndex = 2 : f.ComXQ.SelectedIndex = 0
            Assert.Equal("宿城区高三期末成绩导入", f.mainTit.Text)
            f.Butt_OpenExcelFile.PerformClick()
            ' The file loads off the UI thread, so the test pumps messages until the button is
            ' enabled again and the grid has rows.
            Dialogs.WaitFor(Function() f.Butt_OpenExcelFile.Enabled AndAlso f.Grid.Rows.Count > 0)
            Assert.Equal(10, f.Grid.Rows.Count)
            Assert.Equal(0, f.Grid4.Rows.Count)
            Assert.Equal(2, f.Grid2.Rows.Count)
            ' 140 is the highest 数学 score among the fixture students (赵一).
            Assert.Equal("140", f.LView.Items("SX").SubItems(2).Text)
            Assert.Equal("上传数据", f.Butt_ImportCJ.Text)
            f.Butt_ImportCJ.PerformClick()
            Assert.Equal({"数据已导入！"}, d.Messages)
        End Using
        ' 李四's total is 115 + 110 + 105 = 330, counting only YW+SX+YY as the exam's ZFXK sets.
        Dim t = ExamFixture.Query("select zf,wla from " & ExamFixture.Table & " where id='13220102004'").Rows(0)
        Assert.Equal(330.0, t("zf"))
        Assert.Equal(8S, t("wla"))
    End Sub

    <Fact>
    Public Sub 成绩导入_ShowsOnlyItsImportersExam_RefusesDuplicates_ReopensAfterAMissingSubject()
        Dim header = ExamFixture.KMs.Split(","c)
        ' Each row holds 12 values in the KMs order. Only the 考号 varies between rows.
        Dim row = Function(id As String) New Object() {id, "赵一", 130, 140, 120, 98, 90, Nothing, Nothing, Nothing, Nothing, "321300200801010010"}
        Dim good = MakeBook("xlsx", header, {row("220101001"), row("220101002")})
        ' 220101001 appears twice in this file.
        Dim twice = MakeBook("xlsx", header, {row("220101001"), row("220101001"), row("220101003")})
        ' The first ten headers end at 地理, so this file lacks 政治 and has 身份证号 straight after them.
        Dim noZZ = MakeBook("xlsx", header.Take(10).Concat({"身份证号"}).ToArray, {row("220101001").Take(10).Concat({"321300200801010010"}).ToArray})
        Using f As New 成绩导入, d As New Dialogs(f) With {.FileName = good}
            ' G1322 gives a unit ID of "13". The exam lists G132202 as its importer, so this user
            ' is expected to see no exam.
            ExamFixture.Login("G1322")
            f.Show()
            f.Comnj.SelectedIndex = 2 : f.ComXQ.SelectedIndex = 0
            Assert.Equal("高三第一学期暂无未处理考试项目", f.mainTit.Text)
            ExamFixture.Login("G132202")
            f.ComXQ.SelectedIndex = 1
            Assert.Equal("高三第二学期暂无未处理考试项目", f.mainTit.Text)
            f.ComXQ.SelectedIndex = 0
            f.Butt_OpenExcelFile.PerformClick()
            Dialogs.WaitFor(Function() f.Butt_OpenExcelFile.Enabled AndAlso f.Grid.Rows.Count = 2)
            Assert.Equal("上传数据", f.Butt_ImportCJ.Text)
            d.FileName = twice
            f.Butt_OpenExcelFile.PerformClick()
            ' Opening the file with a repeated 考号 produces the first message.
            Dialogs.WaitFor(Function() f.Butt_OpenExcelFile.Enabled AndAlso f.Grid.Rows.Count = 2 AndAlso d.Messages.Count = 1)
            ' The upload is expected to be refused with a second 考号重合 message.
            f.Butt_ImportCJ.PerformClick()
            Assert.Equal(2, d.Messages.Count)
            Assert.All(d.Messages, Sub(m) Assert.Contains("考号重合", m))
            d.FileName = noZZ
            f.Butt_OpenExcelFile.PerformClick()
            ' A file without a subject the exam requires gives a third message, which names that
            ' subject.
            Dialogs.WaitFor(Function() f.Butt_OpenExcelFile.Enabled AndAlso d.Messages.Count = 3)
            Assert.Contains("政治", d.Messages(2))
        End Using
    End Sub

    <Fact>
    Public Sub GetIP_Mac_GivesThisMachinesAddressAndMac()
        ' Takes the last network interface that is up and is not loopback.
        Dim nic = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().Last(Function(n) n.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up AndAlso
            n.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback)
        ' Uses the first IPv4 address of that interface.
        Dim ip = nic.GetIPProperties().UnicastAddresses.First(Function(a) a.Address.AddressFamily = Net.Sockets.AddressFamily.InterNetwork).Address.ToString
        ' The MAC is formatted as two-digit uppercase hex bytes joined by colons, and getIP_Mac is
        ' expected to return "ip-mac".
        Dim mac = String.Join(":", nic.GetPhysicalAddress().GetAddressBytes().Select(Function(b) b.ToString("X2")))
        Assert.Equal(ip & "-" & mac, getIP_Mac())
    End Sub
End Class
