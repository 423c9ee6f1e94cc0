<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class 报表
    Inherits System.Windows.Forms.Form

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Check_hwj As System.Windows.Forms.CheckBox
    Friend WithEvents Check_D1B1C As System.Windows.Forms.CheckBox
    Friend WithEvents G2WL As System.Windows.Forms.CheckBox
    Friend WithEvents PanKL As System.Windows.Forms.Panel
    Friend WithEvents Butt_1A_OK As System.Windows.Forms.Button

    ''' <summary>
    ''' Both wrap GDI+ resources. The Dispose override below frees only components, so it does not
    ''' release these.
    ''' </summary>
    Dim G As Graphics
    Dim img As Bitmap
    ''' <summary>
    ''' Set by OutTable from the save dialog; it is empty when the user cancels, and then the export
    ''' ends.
    ''' </summary>
    Dim savePth As String
    ''' <summary>
    ''' One letter, G, C or X, picked by the Com_NJ index; every database name searched in
    ''' Com_NJ_SelectedIndexChanged starts with it.
    ''' </summary>
    Dim thisXDzc As String
    ''' <summary>
    ''' Track passed to the analyses; Rad0_Click sets it again from all four radios.
    ''' </summary>
    Dim thisKL As Init.e_kl = Init.e_kl.不分科
    ''' <summary>
    ''' thisBaseName is thisXDzc plus the first four characters of the chosen year entry;
    ''' thisTableName is the chosen exam's trimmed ID.
    ''' </summary>
    Dim thisBaseName, thisTableName As String
    ''' <summary>
    ''' These arrays are Nothing until assigned. Reading Length or indexing them before then throws
    ''' NullReferenceException.
    ''' </summary>
    Dim xkName() As String
    ''' <summary>
    ''' Filled in step with xkName from the exam row, so xkFZ(i) is the full mark of xkName(i); 0
    ''' means the exam has no paper score for that subject.
    ''' </summary>
    Dim xkFZ() As Integer
    ''' <summary>
    ''' Subject name last chosen by a RadYW-group radio, read by Butt_jf_ok_Click together with
    ''' jmfz.
    ''' </summary>
    Dim jfXKName As String = ""
    Dim seleKabc As String = ""
    ''' <summary>
    ''' Expression built by Radwlsw_Click from two field prefixes, in the form p1A+p2A.
    ''' </summary>
    Dim seleKabc2 As String = ""
    ''' <summary>
    ''' Text of the current tab; exports use it as their title, after the exam name.
    ''' </summary>
    Dim TabPageName As String = ""
    ''' <summary>
    ''' These integers start at 0 until assigned. Integer division (\) by any of them while it is
    ''' still 0 throws DivideByZeroException.
    ''' </summary>
    Dim jmfz As Integer
    Dim xk_df_fz As Integer
    Dim xk_jg_fz As Integer
    Dim xk_lh_fz As Integer
    Dim xk_yx_fz As Integer
    ''' <summary>
    ''' Table last given to ShowGrid; the export buttons write exactly this, and a tab change sets
    ''' it back to Nothing.
    ''' </summary>
    Dim mainDT As DataTable
    Dim outDW As String
    Dim myZF As Integer
    Dim seleWJ As Boolean = False
    Dim sele1B1C As Boolean = False
    ''' <summary>
    ''' Score expression handed to the analyses: zf, or yw+sx+yy while either linked check box is
    ''' on.
    ''' </summary>
    Dim seleZF As String = "zf"

    ''' <summary>
    ''' This starts as Nothing, so every reader must test for Nothing before using it.
    ''' </summary>
    Dim BJALLKS As DataTable = Nothing
    ''' <summary>
    ''' KSDJ row of the chosen exam; OutTable and the grade-line label read columns from it, so both
    ''' need an exam chosen first.
    ''' </summary>
    Dim thisKSXMRow As DataRow

    ''' <summary>
    ''' Unit code whose students the lookup button searches; the county and school lists set it.
    ''' </summary>
    Dim CX_thisSelectID As String
    ''' <summary>
    ''' The fixed seed makes every instance of this form draw the same sequence of numbers on every
    ''' run. Changing the seed changes every later draw.
    ''' </summary>
    Dim Rando As New Random(200)
    Dim thisPara As ImagePara

    ''' <summary>
    ''' InitializeComponent creates every control field above, and until it runs they are all
    ''' Nothing. Code that touches a control must not come before it. Assigning the WithEvents
    ''' fields there also attaches their Handles handlers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer added nothing that needs a container.
            ' disposing is False when this is reached from the finalizer, and then other managed
            ' objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form still releases its window handle and child
            ' controls even when disposing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
#Region "公共选项"
    Private Sub 报表_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Every user starts at the city scope, and the two lines below open narrower scopes.
        YS_JB = Class_Enum.A_Class.YSJB_Val.本市
        '范围是本单位代码的长度：县区用户才有本县，学校用户才有本校
        Rad_xQ.Enabled = thisUserDWID.Length >= Class_Enum.A_Class.YSJB_Val.本县
        ' Example: a county user with a 4-character code gets 4 >= 4 for the county radio and 4 >=
        ' 6, which is False, for the school radio.
        Rad_xx.Enabled = thisUserDWID.Length >= Class_Enum.A_Class.YSJB_Val.本校
        ' Read here because SelectedIndexChanged does not fire for the tab already selected at
        ' load.
        TabPageName = TabC.SelectedTab.Text
        ' G, C and X map to indexes 0, 1 and 2, the order Com_NJ_SelectedIndexChanged reads back.
        ' Setting the index runs that handler and fills the year list. A value outside the three
        ' gives -1, which leaves nothing selected.
        Com_NJ.SelectedIndex = Array.IndexOf(New String() {"G", "C", "X"}, Init.XD)
    End Sub
    Private Sub 报表_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Close alone leaves a form shown with ShowDialog undisposed, so this frees it in either
        ' case.
        Me.Dispose()
    End Sub
    Private Sub Com_NJ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Com_NJ.SelectedIndexChanged
        ' Must use the same G, C, X order as 报表_Load.
        thisXDzc = "GCX".Substring(Com_NJ.SelectedIndex, 1)
        ComJC.Items.Clear()
        ' Each underscore in LIKE matches one character, so only names made of the letter plus
        ' exactly four characters are listed.
        Dim dt As DataTable = db.DataTable_Get("SELECT name FROM sysdatabases WHERE name like @name order by name", "master", New SqlClient.SqlParameter("@name", thisXDzc & "____"))
        ' Without a table the year list stays empty.
        If dt Is Nothing Then Exit Sub
        For Each dr As DataRow In dt.Rows
            ' Drops the leading letter and adds 年; ComJC_SelectedIndexChanged takes the first four
            ' characters back to rebuild the database name.
            ComJC.Items.Add(dr("name").ToString.Substring(1).Trim & "年")
        Next
    End Sub
    Private Sub ComJC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComJC.SelectedIndexChanged
        ' The tabs stay disabled until Com_MC_SelectedIndexChanged loads an exam.
        TabC.Enabled = False
        If ComJC.SelectedIndex = -1 Then Exit Sub
        thisBaseName = thisXDzc & ComJC.Text.Substring(0, 4)
        '本单位及上下级单位的考试
        Dim dt As DataTable = db.DataTable_Get("select * from KSDJ where @dw like KSDWID+'%' or KSDWID like @dw+'%' order by ID", thisBaseName, New SqlClient.SqlParameter("@dw", thisUserDWID))
        ' The query matches codes both ways: user 1234 sees exams of units 12 and 1234 as well as
        ' 123456. Binding the source selects the first row and raises SelectedIndexChanged, and
        ' Tag 0 makes that handler exit while the binding is half done.
        Com_MC.Tag = 0
        Com_MC.DisplayMember = "MC"
        Com_MC.ValueMember = "ID"
        Com_MC.DataSource = dt
        ' Clears the selection made by binding, so the explicit selection below always raises the
        ' change, with Tag set back to 1.
        Com_MC.SelectedIndex = -1
        Com_MC.Tag = 1
        ' With no exams the list stays empty and the tabs stay disabled.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then Com_MC.SelectedIndex = 0
    End Sub
    Private Sub Com_MC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Com_MC.SelectedIndexChanged
        ' Tag 0 marks the binding in ComJC_SelectedIndexChanged, and -1 means no exam is chosen.
        If Com_MC.Tag = 0 OrElse Com_MC.SelectedIndex = -1 Then Exit Sub
        ' Items of a combo bound to a DataTable are DataRowView objects.
        thisKSXMRow = CType(Com_MC.SelectedItem, DataRowView).Row
        thisTableName = thisKSXMRow("ID").ToString.Trim
        ' KMs and FZs are parallel comma lists: KMs 语文,数学 with FZs 150,0 gives 数学 a full mark of
        ' 0.
        xkName = thisKSXMRow("KMs").ToString.Trim.Split(","c)
        Dim fzs() As String = thisKSXMRow("FZs").ToString.Trim.Split(","c)
        ReDim xkFZ(fzs.Length - 1)
        For i As Integer = 0 To fzs.Length - 1
            ' Val turns an entry without a leading number into 0, which counts the same as no
            ' paper score.
            xkFZ(i) = Val(fzs(i))
        Next
        Dim dw As New DataTable
        dw.Columns.Add("单位")
        ' dmTOmc takes a whole table, so the single unit code goes into a one-cell table and is
        ' read back from row 0 below.
        dw.Rows.Add(thisKSXMRow("KSDWID").ToString.Trim)
        dmTOmc(dw)
        LabDate.Text = "考试日期：" & CDate(thisKSXMRow("DATE1")).ToString("yyyy-MM-dd")
        LabFZ.Text = "考试单位：" & dw.Rows(0)(0)
        LabLM.Text = "上报栏目：" & thisKSXMRow("KMs")
        ' Enables the pages and buttons whose handlers read the exam fields set above.
        For Each c As Control In New Control() {TabC, PanKL, Check_hwj, G2WL, Butt_FSD_OK, Butt_JF2_OK, Butt_4A_OK, Butt_6_ok, Butt_ys_ok}
            c.Enabled = True
        Next
        '学生成绩查询的县区
        Com_cx_xq.DisplayMember = "mc"
        Com_cx_xq.ValueMember = "id"
        ' County codes have 4 characters and must start with the user's code cut to at most 4: a
        ' city user 12 sees every county under 12, while user 123456 sees only county 1234.
        Com_cx_xq.DataSource = db.DataTable_Get("select id,mc from dm where xd=@xd and len(id)=4 and id like @dw+'%' order by sx", "mark_public",
            New SqlClient.SqlParameter("@xd", Com_NJ.Text), New SqlClient.SqlParameter("@dw", thisUserDWID.Substring(0, Math.Min(4, thisUserDWID.Length))))
    End Sub
    Private Sub Rad0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad0.Click, Rad1.CheckedChanged, Rad2.Click, Rad3.Click
        ' Rad1 fires on CheckedChanged and the others on Click, but all four are read each time,
        ' so the result does not depend on which one fired; with none checked it is 不分科.
        thisKL = IIf(Rad1.Checked, Init.e_kl.文科, IIf(Rad2.Checked, Init.e_kl.理科, IIf(Rad3.Checked, Init.e_kl.体艺, Init.e_kl.不分科)))
    End Sub
    Private Sub Rad_s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rad_s.Click, Rad_xQ.Click, Rad_xx.Click
        ' When neither of the first two is checked, the school scope is chosen.
        YS_JB = IIf(Rad_s.Checked, Class_Enum.A_Class.YSJB_Val.本市, IIf(Rad_xQ.Checked, Class_Enum.A_Class.YSJB_Val.本县, Class_Enum.A_Class.YSJB_Val.本校))
    End Sub
    Private Sub Check_hwj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_hwj.CheckedChanged, G2WL.CheckedChanged
        ' Both check boxes share this handler, so any change rewrites both values; Init.G2 is
        ' state shared outside this form.
        seleWJ = Check_hwj.Checked
        Init.G2 = G2WL.Checked
    End Sub
    Private Sub Com_dsq_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Com_dsq.SelectedIndexChanged
        Dim dt As DataTable = db.DataTable_Get("select id from dm where mc=@mc and len(id)=2", "mark_public", New SqlClient.SqlParameter("@mc", Com_dsq.Text))
        ' If no 2-character code has that name, thisUserXQID keeps its previous value.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then thisUserXQID = dt.Rows(0)(0).ToString.Trim
    End Sub
    Private Sub TabC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabC.SelectedIndexChanged
        TabPageName = TabC.SelectedTab.Text
        '换页时清除上一页的结果，导出只写本页确定后的表
        mainDT = Nothing
        Grid.DataSource = Nothing
        Grid2.DataSource = Nothing
        ' Opening the OUTCJ page starts an export at once: the lookup query with an empty name for
        ' the user's own unit, all columns from 0, and a save dialog each time the page is
        ' selected.
        If TabC.SelectedTab Is OUTCJ Then OutTable(GetCXTable("", thisUserDWID, thisTableName, thisBaseName), TabPageName, 0)
    End Sub
#End Region

#Region "分析"
    ''' <summary>显示分析结果；有结果时导出按钮有效</summary>
    Private Sub ShowGrid(ByVal dt As DataTable, ByVal outButton As Button)
        ' Set even to Nothing, so the export buttons always match what the grid shows.
        mainDT = dt
        Grid.DataSource = Nothing
        ' Only Butt_ys_ok_Click refills Grid2, after this call.
        Grid2.DataSource = Nothing
        ' The student lookup passes Nothing because it has no export button.
        If outButton IsNot Nothing Then outButton.Enabled = dt IsNot Nothing
        If dt Is Nothing Then
            MsgBox("没有查到数据", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        ' The grid binds to the table's DefaultView, so it displays this sort.
        If dt.Columns.Contains("sx") Then dt.DefaultView.Sort = "sx"
        Grid.DataSource = dt
        For Each c As DataGridViewColumn In Grid.Columns
            Select Case c.Name.ToLower
                ' sx and no are hidden while id stays visible; OutTable skips leading sx, id and
                ' no columns instead.
                Case "sx", "no"
                    c.Visible = False
            End Select
        Next
    End Sub
    ''' <summary>空格分隔的整数；有非数字的项或没有一项时返回 Nothing</summary>
    Private Function ReadNumbers(ByVal text As String) As Integer()
        ' Runs of spaces give no empty items, but tabs do not separate: "600  550" gives {600,
        ' 550}.
        Dim parts() As String = text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If parts.Length = 0 Then Return Nothing
        Dim nums(parts.Length - 1) As Integer
        For i As Integer = 0 To parts.Length - 1
            ' IsNumeric also accepts decimals, which CInt rounds (2.5 gives 2), and a number
            ' outside the Integer range makes CInt throw.
            If Not IsNumeric(parts(i)) Then Return Nothing
            nums(i) = CInt(parts(i))
        Next
        Return nums
    End Function
    Private Sub Check_ysw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_ysw.CheckedChanged, Check_ysw.Click, Check_ys.Click
        Dim ck As CheckBox = sender
        ' Setting the other box raises its CheckedChanged and runs this handler again; by then
        ' both boxes hold the value, so it stops after one nested call.
        Check_ysw.Checked = ck.Checked
        Check_ys.Checked = ck.Checked
        seleZF = IIf(ck.Checked, "yw+sx+yy", "zf")
    End Sub
    Private Sub Butt_FSD_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_FSD_OK.Click
        Dim points() As Integer = ReadNumbers(TextVal.Text)
        ' Nothing covers empty or non-numeric input, and a single number is refused too.
        If points Is Nothing OrElse points.Length < 2 Then
            MsgBox("请输入两个以上的名次或分数，并用空格分隔", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        ShowGrid(GetFsdTable(points, thisTableName, thisBaseName, thisKL, seleZF, seleWJ, sele1B1C), Butt_fsd_out)
        ' Shows the points as parsed, joined by single spaces.
        Lab_hxf.Text = String.Join(" ", points)
    End Sub
    Private Sub RadYW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadYW.Click, RadYJ.Click, RadSX.Click, RadSJ.Click, RadYY.Click, RadWL.Click, RadHX.Click, RadSW.Click, RadLS.Click, RadDL.Click, RadZZ.Click
        ' The radio text must equal a KMs entry exactly to be found.
        jfXKName = CType(sender, RadioButton).Text
        Dim k As Integer = Array.IndexOf(xkName, jfXKName)
        jmfz = 0
        If k > -1 Then jmfz = xkFZ(k)
        ' A subject missing from KMs or with full mark 0 disables the button, which keeps a zero
        ' jmfz from reaching GetJFTable.
        Butt_jf_ok.Enabled = jmfz > 0
        If jmfz = 0 Then MsgBox("本次考试没有" & jfXKName & "的卷面分", MsgBoxStyle.Information, "提示")
    End Sub
    Private Sub Butt_jf_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_jf_ok.Click
        ShowGrid(GetJFTable(jfXKName, thisTableName, thisBaseName, jmfz, thisKL, seleWJ), Butt_jf_out)
    End Sub
    Private Sub Butt_JF2_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_JF2_OK.Click
        '有卷面分的学科
        Dim xk As String = ""
        For i As Integer = 0 To xkName.Length - 1
            ' Example: 语文,数学,英语 with full marks 150,0,150 give "语文,英语,", and the trailing comma is
            ' trimmed before the split.
            If xkFZ(i) > 0 Then xk &= xkName(i) & ","
        Next
        ' When no subject has a score, the list holds one empty string rather than nothing.
        ShowGrid(GetJF2Table(xk.Trim(",").Split(","), thisTableName, thisBaseName, thisKL, seleWJ), Butt_JF2_OUT)
    End Sub
    Private Sub RadWLA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadWLA.Click, RadHXA.Click, RadSWA.Click, RadLSA.Click, RadDLA.Click, RadZZA.Click
        ' The radio text is the subject name; FieldName2 turns it into the column prefix read
        ' after the analysis.
        seleKabc = CType(sender, RadioButton).Text
        Butt1_ABC_OK.Enabled = True
    End Sub
    Private Sub Butt1_ABC_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt1_ABC_OK.Click
        ShowGrid(GetABCTable(seleKabc, thisTableName, thisBaseName, seleWJ), Butt1_ABC_OUT)
        Dim xk As String = FieldName2(seleKabc)
        ' For a prefix p, the exam row holds the grade lines in columns pAP, pA, pBP, pB and pC.
        Lab_abchx.Text = String.Format("划线分 A+:{0} A:{1} B+:{2} B:{3} C:{4}", thisKSXMRow(xk & "AP"), thisKSXMRow(xk & "A"), thisKSXMRow(xk & "BP"), thisKSXMRow(xk & "B"), thisKSXMRow(xk & "C"))
    End Sub
    Private Sub Radwlsw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radwlsw.Click, Radwlhx.Click, Radlszz.Click, Radlsdl.Click
        ' The radio text must hold two names joined by +; with fewer, xk(1) throws.
        Dim xk() As String = CType(sender, RadioButton).Text.Split("+"c)
        ' Builds an expression that adds the two subjects' A columns, as p1A+p2A.
        seleKabc2 = FieldName2(xk(0)) & "A+" & FieldName2(xk(1)) & "A"
        Butt2_ABC_OK.Enabled = True
    End Sub
    Private Sub Butt2_ABC_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt2_ABC_OK.Click
        ShowGrid(Get2ABCTable(seleKabc2, thisTableName, thisBaseName, seleWJ), Butt2_ABC_OUT)
    End Sub
    Private Sub Butt_4A_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_4A_OK.Click
        ShowGrid(Get4ATable(thisTableName, thisBaseName), Butt_4A_OUT)
    End Sub
    Private Sub Butt_1A_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_1A_OK.Click
        ShowGrid(Get1ATable(thisTableName, thisBaseName), Butt_4A_OUT)
    End Sub
    ''' <summary>一本、二本划线分和边缘分</summary>
    Private Function ReadLines() As Integer()
        ' The three boxes are joined with spaces and must yield exactly three numbers: 520, an
        ' empty box and 20 give only two, so they are refused.
        Dim hx() As Integer = ReadNumbers(Text_1hxf.Text & " " & Text_2hxf.Text & " " & Text_byf.Text)
        If hx Is Nothing OrElse hx.Length <> 3 Then
            MsgBox("一本、二本划线分和边缘分都必须是数字", MsgBoxStyle.Information, "提示")
            Return Nothing
        End If
        Return hx
    End Function
    Private Sub Butt_6_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_6_ok.Click
        Dim hx() As Integer = ReadLines()
        If hx Is Nothing Then Exit Sub
        ShowGrid(Get6Table(hx(0), hx(1), hx(2), thisTableName, thisBaseName, thisKL, seleWJ), Butt_6_out)
        ' The detail export is enabled exactly when the summary export is, that is, when Get6Table
        ' returned a table.
        Butt_6_mx_out.Enabled = Butt_6_out.Enabled
    End Sub
    Private Sub Butt_ys_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_ys_ok.Click
        If Not IsNumeric(Text_ys.Text) Then
            MsgBox("前N名必须是数字", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        ' CInt rounds a decimal entry; the scope YS_JB and the score expression come from the
        ' common options.
        ShowGrid(GetYSTable(BJALLKS, CInt(Text_ys.Text), thisTableName, thisBaseName, YS_JB, thisKL, seleZF, seleWJ), Butt_ys_out)
        ' The second grid gets BJALLKS only when the analysis returned a table, since ShowGrid
        ' already cleared it.
        If mainDT IsNot Nothing Then Grid2.DataSource = BJALLKS
    End Sub
    Private Sub Com_cx_xq_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Com_cx_xq.SelectedIndexChanged
        If Com_cx_xq.SelectedIndex = -1 Then Exit Sub
        Dim xq As String = Com_cx_xq.SelectedValue.ToString.Trim
        Com_cx_xx.DisplayMember = "mc"
        Com_cx_xx.ValueMember = "id"
        ' Schools have 6-character codes under both the county and the user's code: a county user
        ' 1234 sees every 1234xx school, and a school user sees only its own.
        Com_cx_xx.DataSource = db.DataTable_Get("select id,mc from dm where xd=@xd and len(id)=6 and id like @xq+'%' and id like @dw+'%' order by sx", "mark_public",
            New SqlClient.SqlParameter("@xd", Com_NJ.Text), New SqlClient.SqlParameter("@xq", xq), New SqlClient.SqlParameter("@dw", thisUserDWID))
        Com_cx_xx.SelectedIndex = -1
        '不选学校时查询整个县区：绑定学校列表时选中的第一所学校不算
        CX_thisSelectID = IIf(thisUserDWID.StartsWith(xq), thisUserDWID, xq)
        Butt_cx_ok.Enabled = True
    End Sub
    Private Sub Com_cx_xx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Com_cx_xx.SelectedIndexChanged
        ' Index -1, which the line clearing the list's selection sets, keeps the county-level ID.
        If Com_cx_xx.SelectedIndex > -1 Then CX_thisSelectID = Com_cx_xx.SelectedValue.ToString.Trim
    End Sub
    Private Sub Butt_cx_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_cx_ok.Click
        ShowGrid(GetCXTable(Text_cx_xm.Text.Trim, CX_thisSelectID, thisTableName, thisBaseName), Nothing)
    End Sub
    Private Sub Butt_cx_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_cx_help.Click
        MsgBox("学生成绩查询：" & vbCrLf & vbCrLf &
               "    1.选择县区，再选择学校（不选学校时查询整个县区）；" & vbCrLf & vbCrLf &
               "    2.输入学生姓名或其中一部分（也可以是考号的一部分），不输入时列出全部学生；" & vbCrLf & vbCrLf &
               "    3.单击[确定]。", MsgBoxStyle.Information, "帮助")
    End Sub
#End Region

#Region "导出"
    ''' <summary>把表导出到用户指定的Excel文件；colStart为第一个导出的列，默认跳过 sx、id、No</summary>
    Private Sub OutTable(ByVal dt As DataTable, ByVal title As String, Optional ByVal colStart As Integer = -1)
        If dt Is Nothing Then Exit Sub
        ' Only leading sx, id and no columns are skipped: columns sx, id, 名称, no give colStart 2,
        ' and the last no is exported.
        If colStart = -1 Then
            colStart = 0
            For Each c As DataColumn In dt.Columns
                Select Case c.ColumnName.ToLower
                    Case "sx", "id", "no"
                        colStart += 1
                    Case Else
                        Exit For
                End Select
            Next
        End If
        ' Needs an exam loaded, because thisKSXMRow is Nothing until one is chosen.
        title = thisKSXMRow("MC").ToString.Trim & title
        Dim sfd As New SaveFileDialog
        sfd.Title = "导出到Excel文件"
        sfd.Filter = "Excel文件(*.xls)|*.xls|Excel文件(*.xlsx)|*.xlsx"
        sfd.FileName = title
        savePth = IIf(sfd.ShowDialog() = DialogResult.OK, sfd.FileName, "")
        sfd.Dispose()
        If savePth = "" Then Exit Sub
        '栏目名用中文；第一栏宽16，其余由OutExec均分
        Dim names(dt.Columns.Count - colStart - 1) As String
        Dim widths(names.Length - 1) As Integer
        For i As Integer = 0 To names.Length - 1
            Dim n As String = dt.Columns(colStart + i).ColumnName
            ' When FieldName1 returns an empty string, the column keeps its own name.
            names(i) = IIf(FieldName1(n) = "", n, FieldName1(n))
        Next
        ' Only the first width is set, and the rest stay 0.
        widths(0) = 16
        OutExec(title, 30, 16, Nothing, 0, Nothing, names, widths, dt, colStart, savePth)
    End Sub
    Private Sub Butt_fsd_out_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_fsd_out.Click, Butt_jf_out.Click, Butt_JF2_OUT.Click, Butt1_ABC_OUT.Click, Butt2_ABC_OUT.Click, Butt_4A_OUT.Click, Butt_6_out.Click, Butt_ys_out.Click
        ' All eight export buttons share this handler, and mainDT holds the result last shown on
        ' the current page.
        OutTable(mainDT, TabPageName)
    End Sub
    ''' <summary>达线明细表：总分达到二本线减边缘分的学生（一本、二本达线生和边缘生），按总分排名</summary>
    Private Sub Butt_6_mx_out_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_6_mx_out.Click
        ' Reads the same three boxes as Butt_6_ok_Click.
        Dim hx() As Integer = ReadLines()
        If hx Is Nothing Then Exit Sub
        ' Substring throws when YS_JB is longer than the user's code; 报表_Load enables only scopes
        ' that fit, so user 123456 at county scope gives 1234.
        Dim scope As String = thisUserDWID.Substring(0, YS_JB)
        Dim dr() As DataRow = Get6Table(hx(0), hx(1) - hx(2), 0, thisTableName, thisBaseName, thisKL, seleWJ).Select("ID='" & scope & "'")
        If dr.Length = 0 OrElse IsDBNull(dr(0)("二本达线")) Then
            MsgBox("没有达线的学生", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        ' The count becomes the top-N for GetYSTable, which here always ranks by zf. The flag is
        ' forced on for any scope shorter than a school: county scope 4 < 6 gives True.
        OutTable(GetYSTable(BJALLKS, dr(0)("二本达线"), thisTableName, thisBaseName, scope.Length, thisKL, "zf", seleWJ Or scope.Length < Class_Enum.A_Class.YSJB_Val.本校), "达线明细表")
    End Sub
#End Region
End Class
