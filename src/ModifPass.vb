Imports System.Windows.Forms

Public Class ModifPass
    Private id As String
    Private Sub ModifPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tag must hold three colon-separated parts, name, phone and id, for example
        ' "ab:12345678901:7"; with fewer than three parts the load throws an index error. The id
        ' is kept in a field for the update.
        Dim a = Tag.ToString.Trim.Split(":"c)
        Text_xm.Text = a(0)
        text_tel.Text = a(1)
        id = a(2)
    End Sub
    Private Sub Butt_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_ok.Click
        ' Both boxes are compared after trimming, so two blank boxes pass this check and leave the
        ' password unchanged.
        If Text_pass1.Text.Trim <> Text_pass2.Text.Trim Then
            MsgBox("两次输入的密码不一致！")
            Return
        End If
        ' Or evaluates both sides. The name must have at least 2 characters and the phone exactly
        ' 11.
        If Text_xm.Text.Trim.Length < 2 Or Not (Text_tel.Text.Trim.Length = 11) Then
            MsgBox("个人信息不真实！")
            Return
        End If
        ' The password clause with {2} is added only when the first box is non-blank. Otherwise
        ' the third argument is ignored by Format. Single quotes in the entered values are
        ' doubled.
        Dim sql = String.Format("Update myUser set xm='{0}',tel='{1}'" & IIf(Text_pass1.Text.Trim = "", "", ",password='{2}'") & " where id ='{3}'", Text_xm.Text.Trim.Replace("'", "''"), text_tel.Text.Trim.Replace("'", "''"), Text_pass1.Text.Trim.Replace("'", "''"), id)
        If db.DataTable_Modify(sql, "mark_public") Then
            MsgBox("修改成功！,请用新密码重新登录")
            Dispose()
        Else
            MsgBox("修改失败！")
        End If
    End Sub
End Class
