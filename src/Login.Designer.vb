<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.Com_yx = New System.Windows.Forms.ComboBox
        Me.Text_id = New System.Windows.Forms.TextBox
        Me.Text_pass = New System.Windows.Forms.TextBox
        Me.Butt_ok = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Com_yx
        '
        Me.Com_yx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_yx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Com_yx.FormattingEnabled = True
        Me.Com_yx.Items.AddRange(New Object() {"1.  数据查阅（查阅、下载各类分析报表）", "2.  数据导入（非数据导入用户选择此项后自动进入第一项）", "3.  用户管理（非管理员用户选择此项后自动进入第一项）", "4.  创建考试项目（对管理员或数据导入用户有效）", "5.  修改用户密码及相关信息"})
        Me.Com_yx.Location = New System.Drawing.Point(121, 110)
        Me.Com_yx.Name = "Com_yx"
        Me.Com_yx.Size = New System.Drawing.Size(345, 20)
        Me.Com_yx.TabIndex = 0
        '
        'Text_id
        '
        Me.Text_id.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Text_id.Location = New System.Drawing.Point(121, 148)
        Me.Text_id.MaxLength = 12
        Me.Text_id.Name = "Text_id"
        Me.Text_id.Size = New System.Drawing.Size(140, 21)
        Me.Text_id.TabIndex = 1
        Me.Text_id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_pass
        '
        Me.Text_pass.Location = New System.Drawing.Point(121, 179)
        Me.Text_pass.MaxLength = 10
        Me.Text_pass.Name = "Text_pass"
        Me.Text_pass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Text_pass.Size = New System.Drawing.Size(140, 21)
        Me.Text_pass.TabIndex = 2
        Me.Text_pass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Butt_ok
        '
        Me.Butt_ok.Location = New System.Drawing.Point(388, 237)
        Me.Butt_ok.Name = "Butt_ok"
        Me.Butt_ok.Size = New System.Drawing.Size(78, 32)
        Me.Butt_ok.TabIndex = 3
        Me.Butt_ok.Text = "确定"
        Me.Butt_ok.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(64, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "意向"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(64, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "登录ID"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(64, 183)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "登录密码"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("楷体", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(517, 45)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "云数据处理中心"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(269, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(197, 12)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "首字符：G=高中，C＝初中，X＝小学"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(269, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(185, 12)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "原始密码:1111,首次登录必须修改"
        '
        'Login
        '
        Me.AcceptButton = Me.Butt_ok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 296)
        Me.Controls.Add(Me.Text_id)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Butt_ok)
        Me.Controls.Add(Me.Text_pass)
        Me.Controls.Add(Me.Com_yx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "用户登录"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Com_yx As System.Windows.Forms.ComboBox
    Friend WithEvents Text_id As System.Windows.Forms.TextBox
    Friend WithEvents Text_pass As System.Windows.Forms.TextBox
    Friend WithEvents Butt_ok As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
