<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserGL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserGL))
        Me.LView = New System.Windows.Forms.ListView()
        Me.Butt_Del = New System.Windows.Forms.Button()
        Me.Com_qx = New System.Windows.Forms.ComboBox()
        Me.Text_xm = New System.Windows.Forms.TextBox()
        Me.Text_tel = New System.Windows.Forms.TextBox()
        Me.Butt_Add = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Butt_RePassWord = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LView
        '
        Me.LView.FullRowSelect = True
        Me.LView.GridLines = True
        Me.LView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LView.Location = New System.Drawing.Point(0, 0)
        Me.LView.Name = "LView"
        Me.LView.Size = New System.Drawing.Size(500, 316)
        Me.LView.TabIndex = 0
        Me.LView.UseCompatibleStateImageBehavior = False
        Me.LView.View = System.Windows.Forms.View.Details
        '
        'Butt_Del
        '
        Me.Butt_Del.Enabled = False
        Me.Butt_Del.Location = New System.Drawing.Point(555, 158)
        Me.Butt_Del.Name = "Butt_Del"
        Me.Butt_Del.Size = New System.Drawing.Size(46, 24)
        Me.Butt_Del.TabIndex = 1
        Me.Butt_Del.Text = "删除"
        Me.Butt_Del.UseVisualStyleBackColor = True
        '
        'Com_qx
        '
        Me.Com_qx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_qx.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Com_qx.FormattingEnabled = True
        Me.Com_qx.Items.AddRange(New Object() {"数据导入", "数据查询", "数据导入/查询"})
        Me.Com_qx.Location = New System.Drawing.Point(555, 47)
        Me.Com_qx.Name = "Com_qx"
        Me.Com_qx.Size = New System.Drawing.Size(118, 20)
        Me.Com_qx.TabIndex = 2
        '
        'Text_xm
        '
        Me.Text_xm.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Text_xm.Location = New System.Drawing.Point(555, 20)
        Me.Text_xm.MaxLength = 5
        Me.Text_xm.Name = "Text_xm"
        Me.Text_xm.Size = New System.Drawing.Size(76, 21)
        Me.Text_xm.TabIndex = 3
        '
        'Text_tel
        '
        Me.Text_tel.Location = New System.Drawing.Point(555, 74)
        Me.Text_tel.MaxLength = 11
        Me.Text_tel.Name = "Text_tel"
        Me.Text_tel.Size = New System.Drawing.Size(118, 21)
        Me.Text_tel.TabIndex = 4
        '
        'Butt_Add
        '
        Me.Butt_Add.Location = New System.Drawing.Point(627, 101)
        Me.Butt_Add.Name = "Butt_Add"
        Me.Butt_Add.Size = New System.Drawing.Size(46, 24)
        Me.Butt_Add.TabIndex = 5
        Me.Butt_Add.Text = "增加"
        Me.Butt_Add.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(520, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "姓名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(520, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "权限"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(520, 78)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "手机"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label4.Location = New System.Drawing.Point(525, 215)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(159, 93)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "说明：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    1. 新增用户密码：1111" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    2. 用户不能更改自已" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       的姓名。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    3.选择一个用户后，可" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "       删除或恢复密码。"
        '
        'Butt_RePassWord
        '
        Me.Butt_RePassWord.Enabled = False
        Me.Butt_RePassWord.Location = New System.Drawing.Point(627, 158)
        Me.Butt_RePassWord.Name = "Butt_RePassWord"
        Me.Butt_RePassWord.Size = New System.Drawing.Size(46, 24)
        Me.Butt_RePassWord.TabIndex = 1
        Me.Butt_RePassWord.Text = "恢复"
        Me.Butt_RePassWord.UseVisualStyleBackColor = True
        '
        'UserGL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 316)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Butt_Add)
        Me.Controls.Add(Me.Text_tel)
        Me.Controls.Add(Me.Text_xm)
        Me.Controls.Add(Me.Com_qx)
        Me.Controls.Add(Me.Butt_RePassWord)
        Me.Controls.Add(Me.Butt_Del)
        Me.Controls.Add(Me.LView)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UserGL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "用户管理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LView As System.Windows.Forms.ListView
    Friend WithEvents Butt_Del As System.Windows.Forms.Button
    Friend WithEvents Com_qx As System.Windows.Forms.ComboBox
    Friend WithEvents Text_xm As System.Windows.Forms.TextBox
    Friend WithEvents Text_tel As System.Windows.Forms.TextBox
    Friend WithEvents Butt_Add As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Butt_RePassWord As System.Windows.Forms.Button
End Class
