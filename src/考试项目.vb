''' <summary>
''' Builds and removes exam records: one side takes grade, term, exam date, import deadline, import
''' users and subjects, derives a database name and a table name, and writes a KSDJ row plus a score
''' table. Create runs GetXK, then checkData, then scDataBaseName, then CreateKSXM's existence and
''' insert steps, with each stage reading fields the one before it filled. The other side lists
''' databases, loads that unit's KSDJ rows into ModifyDT, previews the chosen table, and gates
''' deletion through Butt_del.Tag and Lab_del_ok.Tag before Del drops it. tmpBaseName, tmpTableName
''' and ModifyDT carry the chosen record between these handlers.
''' </summary>
Public Class 考试项目
    Dim DataBaseName As String
    Dim TableName As String
    Dim ksnj As Integer
    Dim ksxq As Integer
    ''' <summary>
    ''' Comma-joined ids of the checked LView rows, rebuilt on every check change; empty means none
    ''' chosen, which checkData rejects.
    ''' </summary>
    Dim DataImportIDs As String = ""

    ''' <summary>
    ''' kms and fzs are parallel: the checkbox at index k owns the score box at the same index, so
    ''' both arrays must keep the same order.
    ''' </summary>
    Private kms() As CheckBox
    Private fzs() As TextBox
    ''' <summary>
    ''' xkNameList and jmfzList are comma-joined in matching order; zfxk is joined with "+".
    ''' </summary>
    Dim xkNameList As String = ""
    Dim jmfzList As String = ""
    Dim zfxk As String = ""
    ''' <summary>
    ''' KSDJ rows for the database picked in Com_BaseName; Del removes the deleted record's row so
    ''' the bound list stays in step.
    ''' </summary>
    Dim ModifyDT As DataTable
    Dim tmpXKmc() As String
    Dim tmpBaseName As String
    Dim tmpTableName As String

    Private Sub 考试项目_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub
    Private Sub 考试项目_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call addNJ()
        Call GetDataImportUser()
        ' Index positions matter: GetXK demands a score only for indexes 2 to 12, Cyw through Czz
        ' in this array.
        kms = New CheckBox() {Ckh, Cxm, Cyw, Cyj, Csx, Csj, Cyy, Cwl, Chx, Csw, Cls, Cdl, Czz, Cty, Cwj, Csfzh}
        fzs = New TextBox() {khcj, xmcj, ywcj, yjcj, sxcj, sjcj, yycj, wlcj, hxcj, swcj, lscj, dlcj, zzcj, tycj, wjcj, sfzhcj}
        Lab_thisUserName.Text = thisUserName & "密码："
        GetBase()
    End Sub
    Private Sub addNJ()
        Comnj.Items.Clear()
        ' Item order fixes the grade number, because ksnj is SelectedIndex + 1; an unmatched value
        ' leaves the list empty.
        Select Case Init.XD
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
    Private Sub GetDataImportUser()
        Dim sql As String = ""
        Dim m_Dt As DataTable = Nothing
        ' The prefix is the current user ID minus its last two characters, so an ID ending "07"
        ' matches every id sharing its other characters; Butt_del_Click builds the admin id from
        ' the same prefix plus "01".
        sql = "select id,xm as 姓名,dw AS 单位,tel AS 电话  from myUser where id like '" & Init.thisUserID.Substring(0, Init.thisUserID.Length - 2) & "%' AND (FUN=2 OR FUN=6)"
        m_Dt = db.DataTable_Get(sql, "MARK_PUBLIC")
        If m_Dt Is Nothing Then Exit Sub
        For Each m_Dr As DataRow In m_Dt.Rows
            With m_Dr
                ' Sub-item order is name, unit, phone, id; LView_ItemChecked reads SubItems(3), so
                ' the id must stay fourth.
                With LView.Items.Add(.Item("姓名")).SubItems
                    .Add(m_Dr("单位"))
                    .Add(m_Dr("电话"))
                    .Add(m_Dr("id"))
                End With
            End With
        Next
        LView.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
    End Sub

    Private Sub Comnj_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Comnj.SelectedIndexChanged
        ' ksnj is 1-based, feeding the 3 - ksnj and 4 - ksnj offsets in scDataBaseName.
        ksnj = Comnj.SelectedIndex + 1
        ' Both combo handlers rebuild the default name, so picking grade or term first gives the
        ' same text.
        Text_KSMC0.Text = thisDWMC & Comnj.Text.Trim & ComXQ.Text.Trim
    End Sub
    Private Sub ComXQ_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComXQ.SelectedIndexChanged
        ksxq = ComXQ.SelectedIndex + 1
        Text_KSMC0.Text = thisDWMC & Comnj.Text.Trim & ComXQ.Text.Trim
    End Sub
    ''' <summary>
    ''' Derives DataBaseName and TableName from the exam date, term and grade, comparing the date
    ''' with the Date GetCJ returns for that year; j = -1 marks a date outside the term.
    ''' </summary>
    Private Sub scDataBaseName()
        Dim kssj As Date = Dksrq.Value
        Dim nian As Integer = kssj.Year
        Dim yue As Integer = kssj.Month
        Dim ri As Integer = kssj.Day
        Dim cj As Date = GetCJ(nian)
        Dim j As Integer
        If ksxq = 1 Then
            ' Since yue >= 1 always holds, term 1 takes this branch for any date before cj and the
            ' September-to-December branch only otherwise.
            If yue >= 1 And kssj < cj Then
                j = 3 - ksnj
            ElseIf yue >= 9 And yue <= 12 Then
                j = 4 - ksnj
            Else
                j = -1
            End If
        Else
            If kssj > cj And yue < 9 Then
                ' Example: term 2, ksnj = 2, a date after cj in month 5 gives j = 1, so
                ' DataBaseName is XD followed by the exam year plus one.
                j = 3 - ksnj
            Else
                j = -1
            End If
        End If
        If j = -1 Then
            MsgBox("考试日期不在所选学期中")
            DataBaseName = ""
            TableName = ""
        Else
            ' + binds tighter than &, so the year and offset are added before being appended as
            ' digits.
            DataBaseName = XD & nian + j
        End If
        ' "T" + four-digit year + two-digit month + two-digit day + unit id right-padded with "0"
        ' to six characters; month 3 becomes "03" and unit "12" becomes "120000".
        TableName = "T" & nian & yue.ToString.PadLeft(2, "0") & ri.ToString.PadLeft(2, "0") & thisUserDWID.PadRight(6, "0")

    End Sub
    ''' <summary>
    ''' Rebuilds both lists from the checked boxes; returns False at the first subject among indexes
    ''' 2 to 12 whose score is non-numeric or zero, leaving the lists partly built.
    ''' </summary>
    Private Function GetXK() As Boolean
        Dim k As Integer = 0
        xkNameList = ""
        jmfzList = ""
        For k = 0 To kms.Length - 1
            If kms(k).Checked Then
                xkNameList &= kms(k).Text.Trim & ","
                If k > 1 And k < 13 Then
                    If Not IsNumeric(fzs(k).Text) OrElse CInt(fzs(k).Text) = 0 Then
                        MsgBox(kms(k).Name & "没有卷面分", MsgBoxStyle.Information, "错误!")
                        GetXK = False
                        ' Jumping past GetXK = True leaves the False set just above as the result.
                        GoTo thisGO
                    End If

                End If
                ' Indexes outside 2 to 12 append their box text unchecked, so an empty score still
                ' adds an entry.
                jmfzList &= fzs(k).Text.Trim & ","
            End If
        Next
        ' Trim(",") drops the trailing separator left by the loop.
        xkNameList = xkNameList.Trim(",")
        jmfzList = jmfzList.Trim(",")
        GetXK = True
thisGO:
    End Function
    ''' <summary>
    ''' Must run after GetXK, since it reads xkNameList; it also fills zfxk.
    ''' </summary>
    Private Function checkData() As Boolean
        If Me.Comnj.SelectedIndex = -1 Then
            MsgBox("没有选择考试年级", MsgBoxStyle.Information, "提示")
            Return False
        End If
        If Me.ComXQ.SelectedIndex = -1 Then
            MsgBox("没有选择考试学期", MsgBoxStyle.Information, "提示")
            Return False
        End If
        If DataImportIDs = "" Then
            MsgBox("没有选择数据导入用户", MsgBoxStyle.Information, "提示")
            Return False
        End If
        Dim ymonth As Integer = Dksrq.Value.Month
        Dim yday As Integer = Dksrq.Value.Day
        ' Term 2 is rejected after August, or in January or February before the 15th: month 2 day
        ' 10 fails, month 2 day 20 passes.
        If ksxq = 2 AndAlso (ymonth > 8 Or (ymonth < 3 And yday < 15)) Then
            MsgBox("确定的考试日期与学期不符")
            Return False
        End If
        ' The import deadline must fall at least one calendar day after the exam date.
        If (Djzrq.Value.Date - Dksrq.Value.Date).Days < 1 Then
            MsgBox("导入数据日期与考试日期太近")
            Return False
        End If
        If Text_ksmc1.Text.Trim = "" Then
            MsgBox("考试名称除了系统默认的‘" & Text_KSMC0.Text.Trim & "’外还应该再加点什么。", MsgBoxStyle.Information, "考试名称错误")
            Return False
        End If
        If xkNameList = "" Then
            MsgBox("没有选择考试学科")
            Return False
        Else
            Dim cbs() As CheckBox = New CheckBox() {Check_YWZF, Check_YJZF, Check_SXZF, Check_SJZF, Check_YYZF, Check_WLZF, Check_HXZF, Check_SWZF, Check_LSZF, Check_DLZF, Check_ZZZF}
            zfxk = ""
            For Each ck As CheckBox In cbs
                If ck.Checked Then
                    ' Characters 6 and 7 of the name follow "Check_", so Check_YWZF adds "YW" and
                    ' zfxk ends up like "YW+SX".
                    zfxk &= ck.Name.Substring(6, 2) & "+"
                End If
            Next
            zfxk = zfxk.Trim("+")
            If zfxk = "" Then
                MsgBox("没有选择计算总分学科")
                Return False
            End If
        End If
        Return True
    End Function
    Private Sub LView_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles LView.ItemChecked
        ' The list is rebuilt from every item, not patched from e.Item, so unchecking removes an
        ' id too.
        DataImportIDs = ""
        For Each lItem As ListViewItem In LView.Items
            If lItem.Checked Then
                DataImportIDs &= lItem.SubItems(3).Text & ","
            End If
        Next
        DataImportIDs = DataImportIDs.Trim(",")
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call CreateKSXM()
    End Sub
    ''' <summary>
    ''' Stops at the first failed validation; an empty DataBaseName means scDataBaseName rejected
    ''' the date.
    ''' </summary>
    Private Sub CreateKSXM()
        Dim sql As String = ""
        If GetXK() = False Then Exit Sub
        If Not checkData() Then Exit Sub
        Call scDataBaseName()
        If DataBaseName = "" Then Exit Sub
        ' Only the error and not-found results are handled; any other result goes straight to the
        ' KSDJ check.
        Select Case db.ExistsDataBase(DataBaseName)
            Case PUB_SqlDB.e_Exists.网络或Sql服务器错误
                MsgBox("网络或Sql服务器问题，暂时不能操作。")
                Exit Sub
            Case PUB_SqlDB.e_Exists.不存在
                If Not db.CreateDB_TABLE_PROC(DataBaseName) Then
                    Exit Sub
                End If
        End Select
        '判断要创建的考试项目是否已经存在
        sql = "select ID,MC,KMs,DATE1,DATE2 From KSDJ WHERE ID='" & TableName & "'"
        Dim Dt1 As DataTable = db.DataTable_Get(sql, DataBaseName)
        If Dt1 Is Nothing Then
            MsgBox("因网络或SQL服务器问题，操作失败。")
            Exit Sub
        End If
        ' An existing record with the same TableName is shown with its row count; Yes deletes the
        ' KSDJ row and drops the table so the insert below can recreate both, No aborts.
        If Dt1.Rows.Count > 0 Then
            Dim kcount As Integer = db.DataTable_Get("select ID from " & TableName, DataBaseName).Rows.Count
            If MsgBox("所建考试项目已存在：" & vbCrLf & vbCrLf &
                      "   考试名称：" & Dt1.Rows(0)("mc") & vbCrLf & vbCrLf &
                      "   考试时间:" & Dt1.Rows(0)("date1") & vbCrLf & vbCrLf &
                      "   上报科目:" & Dt1.Rows(0)("KMs") & vbCrLf & vbCrLf &
                      "   已有人数:" & kcount & vbCrLf &
                      vbCrLf & vbCrLf &
                      "是否删除此项目？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                sql = "delete from ksdj where id='" & TableName & "'"
                db.DataTable_Modify(sql, DataBaseName)
                sql = "DROP  TABLE  " & TableName
                db.DataTable_Modify(sql, DataBaseName)
            Else : Exit Sub
            End If
        End If
        ' Full name is the generated default plus the user's addition, which checkData requires to
        ' be non-empty.
        Dim KSMC As String = Text_KSMC0.Text.Trim & Text_ksmc1.Text.Trim


        ' Only KSMC has apostrophes doubled; dates are written as yyyy-MM-dd text.
        sql = String.Format("Insert Into ksdj (ID,MC,KMs,FZs,DATE1,DATE2,DATAIMPORTIDs,KSDWID,ZFXK) " &
        "VALUES('{0}','{1}','{2}','{3}','{4}','{5}','{6}','{7}','{8}')",
                TableName,
                KSMC.Replace("'", "''"),
                xkNameList,
                jmfzList,
                Dksrq.Value.Date.ToString("yyyy-MM-dd"),
                Djzrq.Value.Date.ToString("yyyy-MM-dd"),
                DataImportIDs,
                thisUserDWID,
                zfxk)

        ' A zero result is taken as failure, and the score table is only created after the KSDJ
        ' row exists.
        If db.DataTable_Modify(sql, DataBaseName) = 0 Then Exit Sub
        If db.CreateCJTable(TableName, DataBaseName) Then
            MsgBox("考试项目已建成！")
        End If
    End Sub

    ''' <summary>
    ''' Each subject handler ties the matching total-score box to the subject box, disabling it when
    ''' unchecked, and fills a default full score or 0.
    ''' </summary>
    Private Sub Cyw_CheckedChanged(sender As Object, e As EventArgs) Handles Cyw.CheckedChanged
        Check_YWZF.Checked = Cyw.Checked
        Check_YWZF.Enabled = Cyw.Checked
        ywcj.Text = IIf(Cyw.Checked, 160, 0)
    End Sub
    Private Sub Cyj_CheckedChanged(sender As Object, e As EventArgs) Handles Cyj.CheckedChanged
        Check_YJZF.Checked = Cyj.Checked
        Check_YJZF.Enabled = Cyj.Checked
        yjcj.Text = IIf(Cyj.Checked, 40, 0)
    End Sub
    ''' <summary>
    ''' Same pattern as Cyw: default score 160.
    ''' </summary>
    Private Sub Csx_CheckedChanged(sender As Object, e As EventArgs) Handles Csx.CheckedChanged
        Check_SXZF.Checked = Csx.Checked
        Check_SXZF.Enabled = Csx.Checked
        sxcj.Text = IIf(Csx.Checked, 160, 0)
    End Sub
    Private Sub Csj_CheckedChanged(sender As Object, e As EventArgs) Handles Csj.CheckedChanged
        Check_SJZF.Checked = Csj.Checked
        Check_SJZF.Enabled = Csj.Checked
        sjcj.Text = IIf(Csj.Checked, 40, 0)
    End Sub
    ''' <summary>
    ''' Same pattern: default score 120, shared by the remaining subject handlers.
    ''' </summary>
    Private Sub Cyy_CheckedChanged(sender As Object, e As EventArgs) Handles Cyy.CheckedChanged
        Check_YYZF.Checked = Cyy.Checked
        Check_YYZF.Enabled = Cyy.Checked
        yycj.Text = IIf(Cyy.Checked, 120, 0)
    End Sub
    Private Sub Cwl_CheckedChanged(sender As Object, e As EventArgs) Handles Cwl.CheckedChanged
        Check_WLZF.Checked = Cwl.Checked
        Check_WLZF.Enabled = Cwl.Checked
        wlcj.Text = IIf(Cwl.Checked, 120, 0)
    End Sub
    Private Sub Chx_CheckedChanged(sender As Object, e As EventArgs) Handles Chx.CheckedChanged
        Check_HXZF.Checked = Chx.Checked
        Check_HXZF.Enabled = Chx.Checked
        hxcj.Text = IIf(Chx.Checked, 120, 0)
    End Sub
    Private Sub Csw_CheckedChanged(sender As Object, e As EventArgs) Handles Csw.CheckedChanged
        Check_SWZF.Checked = Csw.Checked
        Check_SWZF.Enabled = Csw.Checked
        swcj.Text = IIf(Csw.Checked, 120, 0)
    End Sub
    Private Sub Cls_CheckedChanged(sender As Object, e As EventArgs) Handles Cls.CheckedChanged
        Check_LSZF.Checked = Cls.Checked
        Check_LSZF.Enabled = Cls.Checked
        lscj.Text = IIf(Cls.Checked, 120, 0)
    End Sub
    Private Sub Cdl_CheckedChanged(sender As Object, e As EventArgs) Handles Cdl.CheckedChanged
        Check_DLZF.Checked = Cdl.Checked
        Check_DLZF.Enabled = Cdl.Checked
        dlcj.Text = IIf(Cdl.Checked, 120, 0)
    End Sub
    Private Sub Czz_CheckedChanged(sender As Object, e As EventArgs) Handles Czz.CheckedChanged
        Check_ZZZF.Checked = Czz.Checked
        Check_ZZZF.Enabled = Czz.Checked
        zzcj.Text = IIf(Czz.Checked, 120, 0)
    End Sub
    Private Sub GetBase()
        ' Each "_" matches one character, so only names of XD plus exactly four characters are
        ' listed, in name order.
        Dim sql As String = "SELECT name FROM  sysdatabases WHERE  name like '" & Init.XD & "____' order by name"
        Dim m_Dt As DataTable = db.DataTable_Get(sql, "master")


        If Not m_Dt Is Nothing AndAlso m_Dt.Rows.Count > 0 Then
            Com_BaseName.Items.Clear()
            For Each m_Dr As DataRow In m_Dt.Rows
                ' Drops the first character and appends "年"; Com_BaseName_SelectedIndexChanged
                ' reverses this by taking the first four characters and prefixing XD.
                Com_BaseName.Items.Add(m_Dr.Item("name").ToString.Substring(1).Trim & "年")
            Next
        End If
    End Sub
    Private Sub Com_BaseName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Com_BaseName.SelectedIndexChanged
        tmpBaseName = XD & Com_BaseName.Text.Trim.Substring(0, 4)
        Dim sql As String = String.Format("select ID,MC,KMs,DATE1,DATE2,DATAIMPORTIDs From KSDJ WHERE KSDWID='{0}' Order by ID", thisUserDWID)
        ModifyDT = db.DataTable_Get(sql, tmpBaseName)

        If Not ModifyDT Is Nothing Then
            If ModifyDT.Rows.Count > 0 Then
                tmpXKmc = ModifyDT.Rows(0)("KMs").ToString.Trim.Split(",")
                ' Tag = 0 makes Com_ksmc_SelectedIndexChanged ignore the events fired while the
                ' data source binds; Tag = 1 then selecting index 0 loads the first record once.
                Com_ksmc.Tag = 0
                Com_ksmc.DataSource = ModifyDT
                Com_ksmc.DisplayMember = "MC"
                Com_ksmc.ValueMember = "ID"
                Com_ksmc.SelectedIndex = -1
                Com_ksmc.Tag = 1
                Com_ksmc.SelectedIndex = 0
                Exit Sub
            End If
            ' Shown only for an empty result; a Nothing result gives no message.
            MsgBox("没有考试项目", MsgBoxStyle.Information, "提示")
        End If
    End Sub
    Private Sub Com_ksmc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Com_ksmc.SelectedIndexChanged
        If Com_ksmc.Tag = 0 Then Exit Sub
        tmpTableName = Com_ksmc.SelectedValue.ToString.Trim
        ' Apostrophes are doubled because DataTable.Select takes a quoted filter expression.
        tmpXKmc = ModifyDT.Select("id='" & tmpTableName.Replace("'", "''") & "'")(0)("KMs").ToString.Trim.Split(",")
        Dim xkFields As String = ""
        For i As Integer = 0 To tmpXKmc.Length - 1
            ' Each subject label becomes FieldName2 of it, aliased to the bracketed label so the
            ' grid shows the label.
            xkFields &= FieldName2(tmpXKmc(i)) & " as " & QuoteName(tmpXKmc(i)) & ","
        Next
        Dim sql As String = "select top 30 " & xkFields.Trim(",") & " From " & QuoteName(tmpTableName)
        Grid5.DataSource = db.DataTable_Get(sql, tmpBaseName)
        ' Narrows columns from index 2 to the second-to-last.
        For i As Integer = 2 To tmpXKmc.Length - 2
            Grid5.Columns(i).Width = 40
        Next
        sql = "select count(*) from " & QuoteName(tmpTableName)
        Dim Dt1 As DataTable = db.DataTable_Get(sql, tmpBaseName)
        ' Butt_del.Tag carries the row count for Butt_del_Click; it stays 0 if the count query
        ' returns Nothing.
        Butt_del.Tag = 0
        If Not Dt1 Is Nothing Then
            Dim rcount As Integer = Dt1.Rows(0).Item(0)
            Lab_Info.Text = "库中有考生信息 " & rcount & " 条,以下显示 " & IIf(rcount <= 30, rcount, 30) & " 条"
            Butt_del.Tag = (rcount)
            ' Under 30 rows deletion is allowed outright; otherwise it follows Lab_del_ok.Tag,
            ' which the date check below then sets again.
            If rcount < 30 Then
                Butt_del.Enabled = True
            Else
                Butt_del.Enabled = (Lab_del_ok.Tag = 1)
            End If
        End If

        ' Any failure looking up or converting the dates is swallowed, leaving labels and button
        ' state as set above.
        Try
            Dim date1 As Date = ModifyDT.Select("id='" & tmpTableName.Replace("'", "''") & "'")(0)("date1")
            Dim date2 As Date = ModifyDT.Select("id='" & tmpTableName.Replace("'", "''") & "'")(0)("date2")
            Lab_date1.Text = "考试日期:" & date1
            Lab_date2.Text = "数据导入截止:" & date2
            ' Up to the import deadline deletion is enabled; after it the record is locked and
            ' tables with 30 or more rows cannot be deleted.
            If thisDate <= date2 Then
                Lab_del_ok.Text = "状态：数据导入期"
                Butt_del.Enabled = True
                Lab_del_ok.Tag = 1
            Else
                Lab_del_ok.Text = "状态：数据锁定"
                Lab_del_ok.Tag = 0
                If Butt_del.Tag >= 30 Then Butt_del.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Butt_del_Click(sender As Object, e As EventArgs) Handles Butt_del.Click
        Dim sql As String = ""
        ' Under 30 rows the current user is logged as both XM and ADMIN and no password is asked.
        If Butt_del.Tag < 30 Then
            sql = String.Format("INSERT INTO DEL_LOG (DATE1,mac,DW,XM,ADMIN,TABLENAME,KSMC) " &
                "VALUES('{0}','{1}','{2}','{3}','{4}','{5}','{6}')", thisDate, getIP_Mac,
                thisDWMC, thisUserName, thisUserName, tmpTableName, Com_ksmc.Text.Trim)
            ' The log row is written only when Del reports the table dropped.
            If Del() Then
                db.DataTable_Modify(sql, "mark_public")
            End If
        Else
            ' The admin id swaps the last two characters of the user ID for "01".
            Dim adminId As String = thisUserID.Substring(0, thisUserID.Length - 2) & "01"
            sql = "select xm from myUser where id='" & adminId & "' and PassWord='" & Text_AdminPass.Text.Trim.Replace("'", "''") & "'"
            Dim Dt1 As DataTable = db.DataTable_Get(sql, "mark_Public")
            If Dt1 Is Nothing Then
                MsgBox("网络问题，操作失败！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            If Dt1.Rows.Count = 0 Then
                MsgBox("管理员密码不正确！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            Dim adminName As String = Dt1.Rows(0)(0).ToString.Trim
            sql = "select xm from myUser where id='" & thisUserID & "' and PassWord='" & Text_thisUserPass.Text.Trim.Replace("'", "''") & "'"
            Dt1 = db.DataTable_Get(sql, "mark_Public")
            If Dt1 Is Nothing Then
                MsgBox("网络问题，操作失败！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            If Dt1.Rows.Count = 0 Then
                MsgBox("密码不正确,说明您不是项目管理员" & thisUserName, MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            Dim thisUser As String = Dt1.Rows(0)(0).ToString.Trim
            ' Compares the names returned by the two password queries; matching names refuse the
            ' deletion.
            If adminName <> thisUser Then
                sql = String.Format("INSERT INTO DEL_LOG (DATE1,mac,DW,XM,ADMIN,TABLENAME,KSMC) " &
         "VALUES('{0}','{1}','{2}','{3}','{4}','{5}','{6}')", thisDate, getIP_Mac,
         thisDWMC, adminName, thisUser, tmpTableName, Com_ksmc.Text.Trim)
                If Del() Then
                    db.DataTable_Modify(sql, "mark_public")
                End If
            Else
                MsgBox("管理员与您是同一个人，为请安全更换管理员。" & thisUserName, MsgBoxStyle.Information, "提示")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False and changes nothing when DROP TABLE reports zero; otherwise it clears the
    ''' table name from every CKLIST, deletes the KSDJ row and drops the record from ModifyDT.
    ''' </summary>
    Private Function Del() As Boolean
        Dim sql As String = "DROP TABLE " & QuoteName(tmpTableName)
        If db.DataTable_Modify(sql, tmpBaseName) <> 0 Then
            sql = "Update stuInfo set CKLIST=REPLACE(CKLIST,'" & tmpTableName.Replace("'", "''") & "','')"
            db.DataTable_Modify(sql, tmpBaseName)
            ' Removing a name from the middle of a list leaves ",,", which collapses to one comma;
            ' a leading or trailing comma is left as is.
            sql = "Update stuInfo set CKLIST=REPLACE(CKLIST,',,',',')"
            db.DataTable_Modify(sql, tmpBaseName)
            sql = "DELETE FROM KSDJ WHERE ID='" & tmpTableName.Replace("'", "''") & "'"
            db.DataTable_Modify(sql, tmpBaseName)
            MsgBox("'" & Com_ksmc.Text.Trim & "' 项目已删除。", MsgBoxStyle.Information, "OK")
            Dim dr() As DataRow = ModifyDT.Select("id='" & tmpTableName.Replace("'", "''") & "'")
            If dr.Length > 0 Then
                ModifyDT.Rows.Remove(dr(0))
            End If
            Butt_del.Enabled = False
        Else : Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Wraps a name in brackets and doubles any "]", so "a]b" becomes "[a]]b]".
    ''' </summary>
    Private Function QuoteName(ByVal name As String) As String
        Return "[" & name.Replace("]", "]]") & "]"
    End Function

End Class
