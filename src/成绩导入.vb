' Imports scores for the current user's open exam from an Excel sheet and uploads them to that
' exam's table. Choosing a grade and term derives DataBaseName and looks up the exam, which fills
' LView with subjects and full marks. Choosing a sheet starts a worker thread that checks the
' columns and posts the group, duplicate-number and data tables back through BeginInvoke. getMax
' then checks for duplicates and for scores above full marks and sets ImportOK, which gates the
' upload. XKMCs, JMFZs, DataBaseName, TableName and mainDT are set by earlier steps and read by
' later ones.
Imports Microsoft.Office.Interop
Imports System.Threading
Public Class 成绩导入
    ''' <summary>
    ''' One signature serves every callback the worker thread posts to the UI thread;
    ''' OpenExcelFileEnabled ignores its argument.
    ''' </summary>
    Delegate Sub d_showGrid(ByVal dt As DataTable)
    ''' <summary>
    ''' Upper-cased first letter of the user ID; it picks the grade list and prefixes DataBaseName.
    ''' </summary>
    Dim XD As String = ""
    ''' <summary>
    ''' XKMCs holds the subject names in exam order, and JMFZs holds the full marks for the same
    ''' indexes.
    ''' </summary>
    Dim XKMCs() As String
    Dim JMFZs() As Integer
    Dim DataBaseName As String
    Dim TableName As String
    ''' <summary>
    ''' Only getMax sets this, and the upload runs only while it is True.
    ''' </summary>
    Dim ImportOK As Boolean = False

    Dim COledb As New OLEDB
    Dim filefull As String = ""

    ''' <summary>
    ''' Bound to Grid through dv, so edits a user makes in the grid land in this table before
    ''' upload.
    ''' </summary>
    Dim mainDT As DataTable

    Dim showGrid_d As New d_showGrid(AddressOf ShowGrid)
    Dim showGrid_d2 As New d_showGrid(AddressOf ShowGrid2)
    Dim showGrid_d4 As New d_showGrid(AddressOf ShowGrid4)

    Dim dv As DataView

    Dim OpenExcelFileEnabled_d As New d_showGrid(AddressOf OpenExcelFileEnabled)

    Private Sub 成绩导入_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub 成绩导入_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call addNJ()

    End Sub
    ''' <summary>
    ''' Item order matters, because scDataBaseName does arithmetic on the selected index. Any other
    ''' prefix leaves the list empty, so no database name is ever derived.
    ''' </summary>
    Private Sub addNJ()
        Comnj.Items.Clear()
        XD = Init.thisUserID.Substring(0, 1).ToUpper
        Select Case XD
            Case "G"
                Comnj.Items.Add("高一")
                Comnj.Items.Add("高二")
                Comnj.Items.Add("高三")
            Case "C"
                Comnj.Items.Add("初一")
                Comnj.Items.Add("初二")
                Comnj.Items.Add("初三")
            Case "X"
                Comnj.Items.Add("一年级")
                Comnj.Items.Add("二年级")
                Comnj.Items.Add("三年级")
                Comnj.Items.Add("四年级")
                Comnj.Items.Add("五年级")
                Comnj.Items.Add("六年级")
        End Select

    End Sub
    ''' <summary>
    ''' Both combo boxes share this handler, and nothing loads until both have a selection.
    ''' </summary>
    Private Sub Comnj_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Comnj.SelectedIndexChanged, ComXQ.SelectedIndexChanged
        If scDataBaseName() Then
            getKSXMList(thisDate)
        End If
    End Sub
    ''' <summary>
    ''' With Y and M from thisDate: term 0 gives XD &amp; (Y + 3 - gradeIndex, minus 1 when M &lt;
    ''' 3), and term 1 gives XD &amp; (Y + 2 - gradeIndex). For example, term 0, grade index 1 and M
    ''' = 5 give XD followed by Y+2.
    ''' </summary>
    Private Function scDataBaseName() As Boolean
        If Comnj.SelectedIndex = -1 Or ComXQ.SelectedIndex = -1 Then
            Return False
        End If
        Dim Y As Integer = CDate(thisDate).Year
        Dim M As Integer = CDate(thisDate).Month
        Dim d As Integer = CDate(thisDate).Day
        If ComXQ.SelectedIndex = 0 Then
            DataBaseName = XD & ((Y + (3 - Comnj.SelectedIndex - IIf(M < 3, 1, 0))))
        Else
            DataBaseName = XD & (((Y)) + (2 - Comnj.SelectedIndex))
        End If
        Return True
    End Function
    Private Sub getKSXMList(ByVal ksDate As DateTime)
        ' Wrapping DataImportIDs in commas means only a whole ID matches. Rows must satisfy date1
        ' < thisDate <= date2, and the shortest ksdwid sorts first because only row 0 is used.
        Dim strs As String = "Select KMs,FZs,mc,id,date2,DATAIMPORTIDs,len(ksdwid) From ksdj where ','+DataImportIDs+',' like '%," & thisUserID.Replace("'", "''") & ",%' and date1<'" & thisDate.Replace("'", "''") & "' and date2>='" & thisDate.Replace("'", "''") & "' order by len(ksdwid)"
        Dim dt As DataTable
        dt = db.DataTable_Get(strs, DataBaseName)
        LView.Items.Clear()
        ' Any failure, including no matching row, drops to the handler that resets the form to its
        ' "no pending exam" state.
        Try
            TableName = dt.Rows(0)("id")
            mainTit.Text = dt.Rows(0).Item(2) & "成绩导入"
            subTit.Text = "数据导入截止时间：" & dt.Rows(0)("date2") & " 23:59:59"

            Butt_outTemp.Enabled = True
            ' KMs and FZs are parallel comma lists. FZs needs at least as many entries as KMs, or
            ' indexing fZs throws into the handler.
            XKMCs = dt.Rows(0).Item(0).ToString.Split(",")
            Dim fZs() As String = dt.Rows(0).Item(1).ToString.Split(",")
            ReDim JMFZs(fZs.Length - 1)
            For i As Integer = 0 To XKMCs.Length - 1
                Dim item As ListViewItem = LView.Items.Add(XKMCs(i))
                ' The item key matches Grid's column names, so getMax can address the list and the
                ' grid with one key. Subitem 1 holds full marks, and subitem 2 holds the observed
                ' maximum.
                item.Name = Init.FieldName2(XKMCs(i).Trim)
                item.SubItems.Add(fZs(i))
                item.SubItems.Add(0)
                JMFZs(i) = fZs(i)
            Next
            Butt_OpenExcelFile.Enabled = True
            scImportUser(dt.Rows(0)("DATAIMPORTIDs"))

        Catch ex As Exception
            mainTit.Text = Comnj.Text & ComXQ.Text & "暂无未处理考试项目"
            Butt_outTemp.Enabled = False

            ComSheet.Items.Clear()

            subTit.Text = ""
            Butt_OpenExcelFile.Enabled = False
            Butt_ImportCJ.Enabled = False
            ComSheet.Enabled = False
            ComSheet.Items.Clear()


            Grid.DataSource = Nothing
            Grid2.DataSource = Nothing
            Grid3.DataSource = Nothing
            Grid4.DataSource = Nothing


        End Try
    End Sub
    Private Sub scImportUser(ByVal ImportIDs As String)
        ' An ID list such as a,b becomes 'a','b', with apostrophes doubled; the trailing comma is
        ' trimmed afterwards.
        Dim IDs() As String = ImportIDs.Split(",")
        Dim ID As String = ""
        For Each CID As String In IDs
            ID &= "'" & CID.Replace("'", "''") & "',"
        Next

        ID = ID.Trim(",")
        Dim strs As String = "select xm as 姓名, dw as 单位, tel as 电话 from myUser where id in (" & ID & ")"


        Dim dt As DataTable = Init.db.DataTable_Get(strs, "mark_public")
        Grid3.DataSource = dt
        ' Column formatting is skipped silently if the result has fewer than three columns.
        Try
            Grid3.Columns(0).Width = 60
            Grid3.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grid3.Columns(2).Width = 80
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Butt_OpenExcelFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_OpenExcelFile.Click
        ComSheet.Items.Clear()
        Dim dt As DataTable = COledb.LoadExcel()

        AddToComSheet(dt)
    End Sub
    Public Sub AddToComSheet(ByVal dt As DataTable)

        If dt Is Nothing Then
            Exit Sub
        End If
        If dt.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Tag 0 makes ComSheet_SelectedIndexChanged ignore the items added below. Setting Tag to 1
        ' and then selecting index 0 loads the first sheet exactly once.
        ComSheet.Tag = 0

        For Each myRow As DataRow In dt.Rows
            If myRow("TABLE_TYPE") = "TABLE" Then
                ComSheet.Items.Add(myRow("TABLE_NAME").ToString.Trim)
            End If
        Next
        ComSheet.Tag = 1

        ComSheet.SelectedIndex = 0
        ' The sheet list is enabled only when the schema table has more than one row.
        If dt.Rows.Count > 1 Then
            ComSheet.Enabled = True
        End If


    End Sub
    Private Sub ComSheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComSheet.SelectedIndexChanged
        If ComSheet.Tag = 0 Then
            Exit Sub
        End If

        Dim tn As String = ComSheet.Text
        ' The open button stays disabled while the worker thread reads the sheet. ShowGrid, a failed
        ' field check or the exception handler turns it back on.
        Butt_OpenExcelFile.Enabled = False

        ' The sheet name travels as the thread's start argument, so the form stays responsive
        ' while the sheet is read.
        Dim mythread As New Thread(AddressOf t_getExcel)
        mythread.Start(tn)

    End Sub
    Private Sub t_getExcel(ByVal tn As String)

        Try
            Dim dt As DataTable

            dt = COledb.GetSheetData(tn)

            ' The column check, including its message box, runs on this worker thread.
            If CheckDataSourceFieldName(dt) = False Then
                Me.BeginInvoke(OpenExcelFileEnabled_d, New Object() {Nothing})
                Exit Sub
            End If
            dt = COledb.GetGroup(tn)

            ' BeginInvoke calls run on the UI thread in posting order, so ShowGrid4 sets Grid4.Tag
            ' before ShowGrid calls getMax.
            Me.BeginInvoke(showGrid_d2, New Object() {dt})

            dt = COledb.Get2rec(tn)
            Me.BeginInvoke(showGrid_d4, New Object() {dt})

            dt = COledb.GetSheetData(tn, XKMCs)
            Me.BeginInvoke(showGrid_d, New Object() {dt})
            mainDT = dt

        Catch ex As Exception
            Me.BeginInvoke(OpenExcelFileEnabled_d, New Object() {Nothing})
        End Try

    End Sub
    ''' <summary>
    ''' Columns are built from XKMCs with matching DataPropertyName, so only subject columns are
    ''' shown.
    ''' </summary>
    Private Sub ShowGrid(ByVal dt As DataTable)
        If dt Is Nothing Then
            Butt_OpenExcelFile.Enabled = True
            Exit Sub
        End If
        Grid.AutoGenerateColumns = False


        Grid.DataSource = Nothing
        Grid.Rows.Clear()
        Grid.Columns.Clear()


        For Each column As String In XKMCs
            Dim k As Integer = Grid.Columns.Add(Init.FieldName2(column), column)
            Grid.Columns(k).Width = 40
            If column = "身份证号" Then
                Grid.Columns(k).Width = 120
            End If
            If column = "考号" Then
                Grid.Columns(k).Width = 100
            End If
            If column = "姓名" Then
                Grid.Columns(k).Width = 50
            End If
            Grid.Columns(k).DataPropertyName = Init.FieldName2(column)
        Next
        dv = New DataView(dt)

        Grid.DataSource = dv

        Grid.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        ' getMax runs only after binding, because it sorts this grid and reads its top row.
        getMax()

        Butt_OpenExcelFile.Enabled = True
    End Sub
    Private Sub ShowGrid2(ByVal dt As DataTable)

        If dt Is Nothing Then
            Exit Sub
        End If


        Grid2.DataSource = dt
        Grid2.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grid2.Columns(1).Width = 60

    End Sub
    Private Sub ShowGrid4(ByVal dt As DataTable)
        If dt Is Nothing Then
            Exit Sub
        End If
        ' Zeroing Tag first means getMax sees only the count from this table; that count is the
        ' number of duplicate-record rows.
        Grid4.Tag = 0

        Grid4.DataSource = dt
        Grid4.Tag = dt.Rows.Count
        Grid4.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grid4.Columns(1).Width = 100
        Grid4.Columns(2).Width = 50

    End Sub
    Private Sub OpenExcelFileEnabled(ByVal d As DataTable)
        Butt_OpenExcelFile.Enabled = True
    End Sub
    ''' <summary>
    ''' Column names are trimmed and compared exactly with each subject. j counts missing subjects
    ''' plus one, so two missing gives entries 01 and 02, j = 3, and False. An empty XKMCs returns
    ''' True.
    ''' </summary>
    Private Function CheckDataSourceFieldName(ByVal dt As DataTable) As Boolean

        Dim m As String = "您提供的数据中没有发现以下字段：" & vbCrLf & vbCrLf
        Dim k As Integer = 1
        Dim j As Integer = 1
        For Each s As String In XKMCs
            k = 0
            For Each column As DataColumn In dt.Columns
                If column.ColumnName.Trim = s Then
                    k = 1
                End If
            Next
            If k = 0 Then
                m &= "      " & j.ToString.PadLeft(2, "0") & " . " & s & vbCrLf
                j += 1
            End If
        Next
        If j > 1 Then
            m &= vbCrLf & vbCrLf & "请打开Excel文件，按左则提示的[字段名]修改。"
            MsgBox(m, MsgBoxStyle.Information, "提示")
        End If

        Return j = 1
    End Function
    Public Sub getMax()
        ' Duplicate records block the import before any maximum is checked, and the upload
        ' button's state is left as it was.
        If Grid4.Tag > 0 Then
            ImportOK = False
            MsgBox("错误提示！" & vbCrLf & vbCrLf & _
                "    选择的Excel文件中存在考号重合问题，" & vbCrLf & vbCrLf & _
            "您必须打开Excel文件手工修正，否则无法" & vbCrLf & vbCrLf & _
            "导入！" & vbCrLf & vbCrLf & _
            "    具体重号参见‘重号记录表’", MsgBoxStyle.Information, "")
            Exit Sub
        End If
        ImportOK = True

        For Each column As String In XKMCs
            Dim bj As String = Init.FieldName2(column)

            ' Subjects with full marks of 0 are skipped. For the rest, a descending sort puts the
            ' highest score in row 0; an empty or unreadable top cell counts as 0.
            If CInt(LView.Items(bj).SubItems(1).Text) > 0 Then
                Dim maxv As Integer = (LView.Items(bj).SubItems(1).Text)
                Grid.Sort(Grid.Columns(bj), System.ComponentModel.ListSortDirection.Descending)
                Dim cj As Integer
                Try
                    cj = Grid.Rows(0).Cells(bj).Value
                Catch ex As Exception
                    cj = 0
                End Try
                ' For example, full marks of 150 and a top value of 152 clear ImportOK. The grid
                ' stays sorted by the last subject checked.
                If cj > maxv Then
                    ImportOK = False
                End If
                If Grid.Rows.Count > 0 Then LView.Items(bj).SubItems(2).Text = Grid.Rows(0).Cells(bj).Value.ToString
            End If
        Next
        If ImportOK Then
            Butt_ImportCJ.Text = "上传数据"
        Else
            MsgBox("学生成绩存在非法值，请修正" & vbCrLf & vbCrLf & _
                   "操作方法：" & vbCrLf & vbCrLf & _
            "    1.单击'字段名列表'中有非法值的学科；" & vbCrLf & vbCrLf & _
            "    2.直接在‘成绩明细表’中的第一行相应学科处修改此非法值；" & vbCrLf & vbCrLf & _
            "    3.单击[数据校验]，再次检查是否有其它非法值。" & vbCrLf & vbCrLf _
            , MsgBoxStyle.Information, "提示")
        End If
        ' The button is enabled either way. When ImportOK is False, clicking it re-runs this
        ' check, which is the re-validation step the message describes.
        Butt_ImportCJ.Enabled = True


    End Sub
    Private Sub LView_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles LView.ItemSelectionChanged

        If e.IsSelected Then
            ' Any nonzero full mark counts as True. The descending sort brings the largest value
            ' to the first row, where it can be edited, and sort failures are ignored.
            If CInt(e.Item.SubItems(1).Text) Then
                Try
                    Grid.Sort(Grid.Columns(e.Item.Name), System.ComponentModel.ListSortDirection.Descending)
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    Private Sub Butt_ImportCJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_ImportCJ.Click
        If ImportOK Then
            ' scABC runs only after DataTable_Modify succeeds, and the message appears only if
            ' both succeed.
            If db.DataTable_Modify(mainDT, TableName, "ImportsCJ", DataBaseName) Then
                If db.scABC(TableName, "scabc", DataBaseName) Then
                    MsgBox("数据已导入！")
                End If
            End If
        Else
            getMax()
        End If


    End Sub
    Private Sub Butt_outTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_outTemp.Click
        Call OutTemp()

    End Sub
    ''' <summary>
    ''' Opens a visible, late-bound Excel instance with a new one-sheet workbook. Row 1 gets subject
    ''' names and row 2 their full marks.
    ''' </summary>
    Public Sub OutTemp()
        Dim xlApp = CreateObject("Excel.Application")
        xlApp.Visible = True
        xlApp.DisplayAlerts = True

        Dim xlw As Excel.Worksheet = xlApp.Workbooks.Add(Excel.XlWBATemplate.xlWBATWorksheet).Worksheets(1)
        For i As Integer = 0 To XKMCs.Length - 1
            xlw.Cells(1, i + 1) = XKMCs(i)
            xlw.Cells(2, i + 1) = JMFZs(i)
            ' Any name that is a substring of this string, such as 考号, gets text format for rows 1
            ' to 20000, so long numbers keep every digit.
            If "考号姓名身份证号".IndexOf(XKMCs(i)) > -1 Then
                xlw.Range(xlw.Cells(1, i + 1), xlw.Cells(20000, i + 1)).NumberFormatLocal = "@"
            End If

        Next
    End Sub
    Private Sub Grid4_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid4.CellContentClick

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If db.scABC("T20150129300000", "scabc", "G2015") Then
            MsgBox("数据已导入！")
        End If
    End Sub
End Class
