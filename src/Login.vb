Imports System.Io

Public Class Login
    Dim CommandPara As String
    Dim ProgID As String = "MR0204"
    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Command() returns the command-line arguments, and autoUP only launches UP.EXE when this
        ' string is empty.
        CommandPara = Command()
        Call ReadReg()
        Call autoUP()
        ' Index 0 is the default choice; for a fun=6 user it opens 报表, and index 4 always routes
        ' to the password dialog in TOForm.
        Com_yx.SelectedIndex = 0
    End Sub

    Private Sub Butt_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_ok.Click

        ' The date comes from the database server rather than the local clock, so every client
        ' shares one thisDate.
        Dim SQL As String = "Select CONVERT(varchar(100), GETDATE(), 120)"
        Dim dt As DataTable = db.DataTable_Get(SQL, "")
        If dt Is Nothing Then Exit Sub
        Dim tmpDate As Date = dt.Rows(0).Item(0)
        ' Month and day are not zero-padded, so a one-digit month or day stays one digit in
        ' thisDate.
        thisDate = tmpDate.Year & "-" & tmpDate.Month & "-" & tmpDate.Day
        Call myLogin()

    End Sub
    Private Sub myLogin()
        Dim id As String = Text_id.Text.Trim, pass As String = Text_pass.Text.Trim
        ' Single quotes are doubled so that an apostrophe in the ID or password does not end the
        ' SQL string literal.
        Dim SQL As String = "select id ,xm,dw,tel ,fun,password,xm,OP from myuser where id='" & id.Replace("'", "''") & "' and password='" & pass.Replace("'", "''") & "'"


        Dim dt As DataTable = db.DataTable_Get(SQL, "mark_public")
        If dt Is Nothing Then
            MsgBox("无法连接服务器") : Exit Sub
        End If
        If dt.Rows.Count = 0 Then
            MsgBox("登录ID 或 密码有误") : Exit Sub
        End If
        If dt.Rows(0).Item("OP") = 0 Then
            MsgBox("此用户已关闭！") : Exit Sub
        End If
        ' When the password is "1111" or xm equals the ID minus its first character, only the
        ' password dialog opens and no session globals are set.
        If pass = "1111" Or dt.Rows(0).Item("xm") = id.Substring(1) Then '为什么在此方法为用户名赋值，因为修改密码不需要给用户名赋值，在修改密码的模块考虑方便。与修改无关时一般在此赋值
            Call modifp(dt)
        Else
            thisUserName = dt.Rows(0).Item("xm")
            thisDWMC = dt.Rows(0).Item("dw")
            thisUserID = id
            ' The unit ID drops the first character and the trailing digits: a 9-character ID
            ' keeps 9-3=6 characters, a 10-character one keeps 10-5=5. The ID needs at least three
            ' characters or Substring throws.
            thisUserDWID = id.Substring(1, id.Length - IIf(id.Length > 9, 5, 3))
            ' With a 6-character unit ID this gives 4-6/2=1, and with a 4-character one it gives
            ' 2.
            thisUserJB = 4 - thisUserDWID.Length / 2 '判断是 小学，初中，高中
            XD = id.Substring(0, 1)
            thisUserXQID = id.Substring(1, 2) '提取XX
            DSDM = id.Substring(1, 2) '定界代码前2位默认为XX，即行政区代码
            ' The ID is stored only after a successful login, and ReadReg prefills it on the next
            ' start.
            Call WriteReg()
            BJDMLen = 8
            If thisUserID.ToUpper.Substring(0, 1) = "C" Then BJDMLen = 10
            Call TOForm(dt)
        End If
    End Sub
    Private Sub TOForm(ByVal dt As DataTable)
        ' fun picks the window that opens; a value outside 1, 2, 4 and 6 opens nothing.
        Select Case CInt(dt.Rows(0).Item("fun"))
            Case 1
                If Com_yx.SelectedIndex = 4 Then
                    Call modifp(dt)
                Else
                    UserGL.ShowDialog()
                End If
            Case 2
                If Com_yx.SelectedIndex = 4 Then
                    Call modifp(dt)
                Else
                    成绩导入.ShowDialog()
                End If
            Case 4
                If Com_yx.SelectedIndex = 4 Then
                    Call modifp(dt)
                Else
                    报表.ShowDialog()
                End If
            Case 6
                ' For fun=6, index 2 and any index above 4 open nothing.
                Select Case Com_yx.SelectedIndex
                    Case 0 : 报表.ShowDialog()
                    Case 1 : 成绩导入.ShowDialog()
                    Case 3 : 考试项目.ShowDialog()
                    Case 4 : Call modifp(dt)
                End Select
        End Select
    End Sub
    Private Sub modifp(ByVal dt As DataTable)
        ' ModifPass receives xm, tel and id as one colon-joined string in its Tag.
        ModifPass.Tag = dt.Rows(0).Item("xm") & ":" & dt.Rows(0).Item("tel") & ":" & dt.Rows(0).Item("id")
        ModifPass.ShowDialog()
    End Sub
    Private Sub autoUP()
        If CommandPara = "" Then
            CopyUp_exe()
            Threading.Thread.Sleep(200)
            Dim dy As String = System.Diagnostics.Process.GetCurrentProcess.ProcessName
            Try
                ' UP.EXE receives ProgID and the running process name, joined by "/", as its
                ' argument.
                Call System.Diagnostics.Process.Start(Application.StartupPath & "\UP.EXE", ProgID & "/" & dy)
            Catch ex As Exception
                MsgBox("" _
                    & "网络安全阻止了程序部分功能，导致视频传输不稳定。" _
                    & vbCrLf & vbCrLf & "可能的原因是：" _
                    & vbCrLf & vbCrLf & "    1.　360开启了网购保镖功能（请关闭此功能）；" _
                    & vbCrLf & vbCrLf & "    2.　360阻止了UP.EXE(设置为信任）；" _
                    & vbCrLf & vbCrLf & "    3.　系统防火墙问题。" _
                    & vbCrLf & vbCrLf & vbCrLf & vbCrLf _
                    & "为确保系统正常，请处理好上述可能。", MsgBoxStyle.Information, "提示")
                ' If UP.EXE cannot be started, the message is shown and the login form closes.
                Me.Close()
            End Try
        End If
    End Sub
    Public Sub CopyUp_exe()
        If Not Directory.Exists(Application.StartupPath & "\mr_dll") Then _
        Directory.CreateDirectory(Application.StartupPath & "\mr_dll")
        Dim path As String = Application.StartupPath & "\UP.EXE"
        Dim data As Byte()
        Try
            ' Any error writing the embedded UP resource is swallowed, so a failure only shows
            ' later, when autoUP tries to start the file.
            data = My.Resources.UP
            Call File.WriteAllBytes(path, data)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ReadReg()
        Try
            ' If the value is missing, Nothing is returned and the ID box stays blank; registry
            ' errors are ignored.
            Dim dwz As String = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\CloudLogNane", "LogNane", Nothing)
            If dwz Is Nothing Then Exit Sub
            Text_id.Text = dwz
        Catch ex As Exception

        End Try
    End Sub
    Private Sub WriteReg()
        ' The subkey is created first, and its handle is closed at once before the value is
        ' written by full path.
        My.Computer.Registry.CurrentUser.CreateSubKey("CloudLogNane").Close()
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\CloudLogNane", "LogNane", thisUserID)
    End Sub
End Class
