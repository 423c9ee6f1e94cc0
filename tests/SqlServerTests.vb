Imports elviTix

''' <summary>The jobs that run on mark_public, on the SQL Server stand-in.</summary>
Public Class SqlServerTests

    ''' <summary>Test users of county 1399: an admin with a changed password and a reader.</summary>
    Private Shared Sub ResetUsers()
        ' Removing and re-inserting the county's test users means each test starts from the same
        ' two rows, whatever earlier runs changed.
        db.DataTable_Modify("delete from myUser where id like 'G1399%'", "mark_public")
        db.DataTable_Modify("Insert Into myUser (id,xm,fun,tel,dw,password,op) VALUES('G139901','管理员',1,'13800000000','测试区','pw1',1)", "mark_public")
        db.DataTable_Modify("Insert Into myUser (id,xm,fun,tel,dw,password,op) VALUES('G139902','读者',4,'13800000001','测试区','1111',1)", "mark_public")
    End Sub

    <Fact>
    Public Sub Login_GoodPasswordOpensTheUsersForm_WrongOneIsRefused()
        ResetUsers()
        Using f As New Login, d As New Dialogs(f)
            f.Show()
            ' The wrong password should raise only the error message and open no form.
            f.Text_id.Text = "G139901" : f.Text_pass.Text = "pw2"
            f.Butt_ok.PerformClick()
            Assert.Equal({"登录ID 或 密码有误"}, d.Messages)
            Assert.Empty(d.Shown)
            f.Text_pass.Text = "pw1"
            f.Butt_ok.PerformClick()
            Assert.IsType(Of UserGL)(Assert.Single(d.Shown))
            ' A successful login sets the shared user globals. Later tests rely on them, so the
            ' order of tests matters.
            Assert.Equal("1399", thisUserDWID)
            Assert.Equal(e_UserJB.县区级, thisUserJB)
        End Using
    End Sub

    <Fact>
    Public Sub ModifPass_StoresNameTelAndPassword_KeepsThePasswordWhenLeftEmpty()
        ResetUsers()
        ' The Tag carries name, phone and id, separated by colons, and the form starts from those
        ' values.
        Using f As New ModifPass With {.Tag = "读者:13800000001:G139902"}, d As New Dialogs(f)
            f.Show()
            f.Text_xm.Text = "李读者" : f.Text_pass1.Text = "new1" : f.Text_pass2.Text = "new1"
            f.Butt_ok.PerformClick()
            Assert.Equal({"修改成功！,请用新密码重新登录"}, d.Messages)
        End Using
        Dim r = db.DataTable_Get("select xm,tel,password from myUser where id='G139902'", "mark_public").Rows(0)
        Assert.Equal({"李读者", "13800000001", "new1"}, r.ItemArray)
        ' The second edit changes only the phone and leaves both password boxes empty. The stored
        ' password must stay new1.
        Using f As New ModifPass With {.Tag = "李读者:13800000001:G139902"}, d As New Dialogs(f)
            f.Show()
            f.Text_tel.Text = "13800000009"
            f.Butt_ok.PerformClick()
        End Using
        r = db.DataTable_Get("select tel,password from myUser where id='G139902'", "mark_public").Rows(0)
        Assert.Equal({"13800000009", "new1"}, r.ItemArray)
    End Sub

    <Fact>
    Public Sub UserGL_ListsAddsResetsAndDeletesUsers()
        ResetUsers()
        ExamFixture.Login("G139901")
        ' UserGL uses thisDWMC as well as the login globals, so it is set by hand here.
        thisDWMC = "测试区"
        Using f As New UserGL, d As New Dialogs(f)
            f.Show()
            Assert.Equal({"G139901", "G139902"}, f.LView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
            f.Text_xm.Text = "新用户" : f.Com_qx.SelectedIndex = 2
            f.Butt_Add.PerformClick()
            ' The new user gets the next free number after the county's existing ids.
            Assert.Equal("G139903", f.LView.Items(2).Text)
            f.LView.Items(1).Selected = True
            ' Resetting the password of G139902 sets it to 1111, and the read-back below checks
            ' that value.
            f.Butt_RePassWord.PerformClick()
            f.LView.Items(2).Selected = True
            ' Deleting the new user brings the county back to its two original ids.
            f.Butt_Del.PerformClick()
            Assert.Equal(4, d.Messages.Count)
        End Using
        Dim dt = db.DataTable_Get("select id,fun,password from myUser where id like 'G1399%' order by id", "mark_public")
        Assert.Equal({"G139901", "G139902"}, dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("id"))).ToArray)
        Assert.Equal("1111", dt.Rows(1)("password"))
    End Sub

    <Fact>
    Public Sub BadStatement_GivesNothingAndNoRows()
        ' A failing statement returns Nothing for a query and 0 for a modification instead of
        ' throwing.
        Assert.Null(db.DataTable_Get("select nope from myUser", "mark_public"))
        Assert.Equal(0, db.DataTable_Modify("update nope set x=1", "mark_public"))
    End Sub
End Class
