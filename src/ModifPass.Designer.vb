<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModifPass
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModifPass))
        Me.Text_tel = New System.Windows.Forms.TextBox()
        Me.Text_pass1 = New System.Windows.Forms.TextBox()
        Me.Text_pass2 = New System.Windows.Forms.TextBox()
        Me.Text_xm = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Butt_ok = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Text_tel
        '
        Me.Text_tel.Location = New System.Drawing.Point(125, 66)
        Me.Text_tel.Name = "Text_tel"
        Me.Text_tel.Size = New System.Drawing.Size(154, 21)
        Me.Text_tel.TabIndex = 1
        '
        'Text_pass1
        '
        Me.Text_pass1.Location = New System.Drawing.Point(125, 104)
        Me.Text_pass1.MaxLength = 10
        Me.Text_pass1.Name = "Text_pass1"
        Me.Text_pass1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Text_pass1.Size = New System.Drawing.Size(131, 21)
        Me.Text_pass1.TabIndex = 2
        '
        'Text_pass2
        '
        Me.Text_pass2.Location = New System.Drawing.Point(125, 131)
        Me.Text_pass2.MaxLength = 10
        Me.Text_pass2.Name = "Text_pass2"
        Me.Text_pass2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Text_pass2.Size = New System.Drawing.Size(131, 21)
        Me.Text_pass2.TabIndex = 3
        '
        'Text_xm
        '
        Me.Text_xm.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Text_xm.Location = New System.Drawing.Point(125, 39)
        Me.Text_xm.Name = "Text_xm"
        Me.Text_xm.Size = New System.Drawing.Size(154, 21)
        Me.Text_xm.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(38, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "真实姓名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "手机号码"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "新密码"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(38, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "新密码确认"
        '
        'Butt_ok
        '
        Me.Butt_ok.Location = New System.Drawing.Point(214, 187)
        Me.Butt_ok.Name = "Butt_ok"
        Me.Butt_ok.Size = New System.Drawing.Size(65, 28)
        Me.Butt_ok.TabIndex = 4
        Me.Butt_ok.Text = "确定"
        Me.Butt_ok.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 195)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(161, 12)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "注：信息不真实管理员可封号"
        '
        'ModifPass
        '
        Me.AcceptButton = Me.Butt_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(321, 232)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Butt_ok)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text_pass2)
        Me.Controls.Add(Me.Text_pass1)
        Me.Controls.Add(Me.Text_xm)
        Me.Controls.Add(Me.Text_tel)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ModifPass"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "修改密码及个人信息"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Text_tel As System.Windows.Forms.TextBox
    Friend WithEvents Text_pass1 As System.Windows.Forms.TextBox
    Friend WithEvents Text_pass2 As System.Windows.Forms.TextBox
    Friend WithEvents Text_xm As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Butt_ok As Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
