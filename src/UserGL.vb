''' <summary>
''' A Windows Forms screen that lists accounts from MYUSER sharing the logged-in user's ID prefix
''' and lets the operator add accounts, delete a selected account or reset its password to 1111.
''' Selecting a list row stores the chosen ID, the confirmation texts and the row item in form
''' fields, and enables the buttons whose handlers read those fields. The add handler takes its ID
''' from GetNewID. All SQL is built by concatenation with single quotes doubled and runs through db
''' with "mark_public".
''' </summary>
Public Class UserGL
    Dim selectID As String
    Dim DelTS As String
    Dim RePassTS As String
    Dim delItem As ListViewItem
    Dim index As Integer = 0
    Dim XD As String

    Private Sub UserGL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The upper-cased first character of the logged-in ID; GetNewID starts every new ID with
        ' it.
        XD = thisUserID.Substring(0, 1).ToUpper
        ' Index 1 is the default permission, which the add handler maps to FUN 4.
        Com_qx.SelectedIndex = 1
        GetUser()
    End Sub

    Private Sub GetUser()
        ' The pattern drops the last two characters of the current ID, then needs exactly two
        ' more, or at least two for 校级 users. For example, non-校级 "G130101" gives LIKE 'G1301__'.
        Dim mySQL As String = "select ID,XM,FUN,TEL,DW FROM MYUSER WHERE ID LIKE '" & thisUserID.Substring(0, thisUserID.Length - 2).Replace("'", "''") & IIf(thisUserJB = Init.e_UserJB.校级, "__%'", "__'")
        If thisUserID.ToUpper = "G1301" Then
            ' AND binds tighter than OR, so the fun filter limits only the seven-character
            ' pattern.
            mySQL = "select ID,XM,FUN,TEL,DW FROM MYUSER WHERE (ID LIKE '_13__') or (ID LIKE '_13____') AND (fun=6 or fun=2 or fun=1)"
        End If
        Dim dt As DataTable = db.DataTable_Get(mySQL, "mark_public")
        ' If no table comes back, the list keeps its previous contents.
        If dt IsNot Nothing Then
            LView.Items.Clear()
            LView.Columns.Clear()
            LView.Columns.Add("帐号", 80)
            LView.Columns.Add("姓名", 70)
            LView.Columns.Add("权限", 100)
            LView.Columns.Add("手机", 100)
            LView.Columns.Add("单位名称", 10)
            LView.Columns(4).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)

            For Each R As DataRow In dt.Rows
                Dim lvi As ListViewItem
                lvi = LView.Items.Add(R(0))
                lvi.SubItems.Add(R(1))
                ' FUN 1, 2 and 4 get their own labels; any other value, including 6, shows
                ' import/query.
                lvi.SubItems.Add(IIf(R(2) = 1, "管理员", IIf(R(2) = 2, "数据导入", IIf(R(2) = 4, "数据查询", "数据导入/查询"))))
                lvi.SubItems.Add(R(3))
                lvi.SubItems.Add(R(4))
            Next
        End If
    End Sub

    ''' <summary>
    ''' For each 高中 row in dm, this inserts an admin (FUN 1, password 1111) whose ID is "G" plus the
    ''' code plus "01"; XM is that ID without the G. count adds up the rows DataTable_Modify
    ''' reports.
    ''' </summary>
    Private Sub scgly()
        Dim mySQL As String = "select ID,MC,xd From dm WHERE xd='高中'"
        Dim count As Integer = 0
        Dim dt As DataTable = db.DataTable_Get(mySQL, "mark_public")
        For Each R As DataRow In dt.Rows
            Dim glyID As String = R(0).ToString.Trim & "01"
            Dim glyMC As String = R(1).ToString.Trim
            mySQL = "Insert Into myUser (ID,XM,DW,TEL,FUN,PassWord,SFZH) VALUES('G" & glyID.Replace("'", "''") & "','" & glyID.Replace("'", "''") & "','" & glyMC.Replace("'", "''") & "','1111',1,'1111','1111')"
            count = count + db.DataTable_Modify(mySQL, "mark_public")
        Next
    End Sub

    Private Sub LView_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles LView.ItemSelectionChanged
        If e.IsSelected = False Then
            Exit Sub
        End If

        Dim id As String = e.Item.Text.Trim()
        ' The last two characters are read as a number, so "G130101" gives 1. CInt throws if they
        ' are not digits.
        Dim id_B2 As Integer = CInt(id.Substring(id.Length - 2, 2))
        ' IDs ending in 01, or ending in 02 with fewer than 10 characters, can only have their
        ' password reset. DelTS and delItem keep the values from the previous selection.
        If (id_B2 = 1) Or (id_B2 = 2 And id.Length < 10) Then
            selectID = id
            RePassTS = "请确认以下操作：" & vbCrLf & vbCrLf
            RePassTS += "    把用户：" & e.Item.SubItems(1).Text.Trim & " 密码恢复为1111" & vbCrLf
            Butt_Del.Enabled = False
            Butt_RePassWord.Enabled = True
            Exit Sub
        End If

        selectID = e.Item.Text.Trim
        DelTS = "请确认以下操作：" & vbCrLf & vbCrLf
        DelTS += "    删除用户：" & e.Item.SubItems(1).Text.Trim & vbCrLf
        RePassTS = "请确认以下操作：" & vbCrLf & vbCrLf
        RePassTS += "    把用户：" & e.Item.SubItems(1).Text.Trim & " 密码恢复为1111" & vbCrLf

        Butt_Del.Enabled = True
        Butt_RePassWord.Enabled = True

        ' The delete handler removes this item from the list once the database delete succeeds.
        delItem = e.Item
    End Sub

    Private Sub Butt_Del_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butt_Del.Click
        If MsgBox(DelTS, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim mySQL As String = "delete from myUser where id='" & selectID.Replace("'", "''") & "'"
        ' If no row was affected, the handler exits with no message and the list is unchanged.
        If db.DataTable_Modify(mySQL, "mark_public") = 0 Then
            Exit Sub
        End If
        MsgBox("已删除！", MsgBoxStyle.Information)
        LView.Items.Remove(delItem)

        Butt_Del.Enabled = False
        Butt_RePassWord.Enabled = False
    End Sub

    Private Sub Butt_RePassWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butt_RePassWord.Click
        If MsgBox(RePassTS, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "提示") = MsgBoxResult.No Then Exit Sub

        Dim mySQL As String = "update myUser set passWord='1111' where id='" & selectID.Replace("'", "''") & "'"
        If db.DataTable_Modify(mySQL, "mark_public") = 0 Then Exit Sub

        MsgBox("OK", MsgBoxStyle.Information)
        ' Both buttons are disabled, so another row must be selected before the next action.
        Butt_RePassWord.Enabled = False
        Butt_Del.Enabled = False
    End Sub

    Private Sub Butt_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Butt_Add.Click
        Dim ID As String = GetNewID()
        Dim XM As String = Text_xm.Text.Trim
        If XM.Length = 0 Then
            MsgBox("必须输入用户的真实姓名")
            Exit Sub
        End If
        Dim qx As Integer = Com_qx.SelectedIndex
        ' Combo index 0 gives FUN 2, index 1 gives 4, and any other index gives 6.
        Dim FUN As Integer = IIf(qx = 0, 2, IIf(qx = 1, 4, 6)) ' 6 是 数据导入/查询
        Dim TEL As String = Text_tel.Text.Trim
        Dim mySQL As String = String.Format("Insert Into myUser (id,xm,fun,tel,dw,password,op) VALUES('{0}','{1}',{2},'{3}','{4}','1111',1)", ID.Replace("'", "''"), XM.Replace("'", "''"), FUN, TEL.Replace("'", "''"), thisDWMC.Replace("'", "''"))
        ' The row is added to the list only if the insert reports affected rows.
        If db.DataTable_Modify(mySQL, "mark_public") = 0 Then Exit Sub

        Dim lvi As ListViewItem = LView.Items.Add(ID)
        lvi.SubItems.Add(XM)
        lvi.SubItems.Add(IIf(FUN = 2, "数据导入", IIf(FUN = 4, "数据查询", "数据导入/查询")))
        lvi.SubItems.Add(TEL)
        lvi.SubItems.Add(thisDWMC)

        Text_xm.Text = ""
        Com_qx.SelectedIndex = 1
        Text_tel.Text = ""
    End Sub

    Private Function GetNewID() As String
        ' This fetches the IDs made of XD and the unit ID plus four characters (校级) or two
        ' (otherwise), sorted descending, so row 0 holds the highest.
        Dim mySQL As String = "select ID FROM MYUSER WHERE ID LIKE '" & (XD & thisUserDWID).Replace("'", "''") & IIf(thisUserJB = Init.e_UserJB.校级, "____'", "__'") & " Order by ID Desc"
        Dim dt As DataTable = db.DataTable_Get(mySQL, "mark_public")
        If dt.Rows.Count = 0 Then
            ' If no ID matches, the suffix starts at 0002 whatever the level.
            Return XD & thisUserDWID & "0002"
        Else
            Dim newID As String = dt.Rows(0)(0).ToString.Trim
            Dim iDLength As Integer = newID.Length
            Dim BJG As String = newID.Substring(0, iDLength - IIf(thisUserJB = Init.e_UserJB.校级, 4, 2))
            Dim JBBH As Integer = CInt(newID.Substring(iDLength - IIf(thisUserJB = Init.e_UserJB.校级, 4, 2)))

            Dim len As Integer = IIf(thisUserJB = Init.e_UserJB.校级, 4, 2)
            Dim ID As String = ""
            ' This looks for the first free number from 2 up to the highest. For example, with 02,
            ' 03 and 05 taken, 4 is missing from dt, so the result ends in 04.
            For i As Integer = 2 To JBBH
                Dim newStr As String = BJG & i.ToString.PadLeft(len, "0")
                If dt.Select("ID='" & newStr.Replace("'", "''") & "'").Length = 0 Then
                    ID = newStr
                    Exit For
                End If
            Next

            ' If there is no gap, the highest number plus one is used; 02 to 05 all taken gives
            ' 06.
            If ID = "" Then
                ID = BJG & (JBBH + 1).ToString.PadLeft(len, "0")
            End If
            Return ID
        End If
    End Function
End Class
