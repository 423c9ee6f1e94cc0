<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 考试项目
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(考试项目))
        Me.Comnj = New System.Windows.Forms.ComboBox()
        Me.Text_ksmc1 = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Ckh = New System.Windows.Forms.CheckBox()
        Me.Cyw = New System.Windows.Forms.CheckBox()
        Me.Csx = New System.Windows.Forms.CheckBox()
        Me.Cyy = New System.Windows.Forms.CheckBox()
        Me.ywcj = New System.Windows.Forms.TextBox()
        Me.sxcj = New System.Windows.Forms.TextBox()
        Me.yycj = New System.Windows.Forms.TextBox()
        Me.hxcj = New System.Windows.Forms.TextBox()
        Me.lscj = New System.Windows.Forms.TextBox()
        Me.zzcj = New System.Windows.Forms.TextBox()
        Me.Cxm = New System.Windows.Forms.CheckBox()
        Me.Cyj = New System.Windows.Forms.CheckBox()
        Me.Csj = New System.Windows.Forms.CheckBox()
        Me.Cwl = New System.Windows.Forms.CheckBox()
        Me.yjcj = New System.Windows.Forms.TextBox()
        Me.sjcj = New System.Windows.Forms.TextBox()
        Me.wlcj = New System.Windows.Forms.TextBox()
        Me.swcj = New System.Windows.Forms.TextBox()
        Me.dlcj = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Csfzh = New System.Windows.Forms.CheckBox()
        Me.Cwj = New System.Windows.Forms.CheckBox()
        Me.Cty = New System.Windows.Forms.CheckBox()
        Me.Czz = New System.Windows.Forms.CheckBox()
        Me.Cdl = New System.Windows.Forms.CheckBox()
        Me.Cls = New System.Windows.Forms.CheckBox()
        Me.Csw = New System.Windows.Forms.CheckBox()
        Me.Chx = New System.Windows.Forms.CheckBox()
        Me.khcj = New System.Windows.Forms.TextBox()
        Me.xmcj = New System.Windows.Forms.TextBox()
        Me.tycj = New System.Windows.Forms.TextBox()
        Me.sfzhcj = New System.Windows.Forms.TextBox()
        Me.wjcj = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ComXQ = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Dksrq = New System.Windows.Forms.DateTimePicker()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LView = New System.Windows.Forms.ListView()
        Me.XK = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dw = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Djzrq = New System.Windows.Forms.DateTimePicker()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Check_WLZF = New System.Windows.Forms.CheckBox()
        Me.Check_ZZZF = New System.Windows.Forms.CheckBox()
        Me.Check_YYZF = New System.Windows.Forms.CheckBox()
        Me.Check_DLZF = New System.Windows.Forms.CheckBox()
        Me.Check_LSZF = New System.Windows.Forms.CheckBox()
        Me.Check_SJZF = New System.Windows.Forms.CheckBox()
        Me.Check_SWZF = New System.Windows.Forms.CheckBox()
        Me.Check_SXZF = New System.Windows.Forms.CheckBox()
        Me.Check_HXZF = New System.Windows.Forms.CheckBox()
        Me.Check_YJZF = New System.Windows.Forms.CheckBox()
        Me.Check_YWZF = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Text_KSMC0 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Text_AdminPass = New System.Windows.Forms.TextBox()
        Me.Text_thisUserPass = New System.Windows.Forms.TextBox()
        Me.Butt_del = New System.Windows.Forms.Button()
        Me.Grid5 = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Lab_date2 = New System.Windows.Forms.Label()
        Me.Lab_thisUserName = New System.Windows.Forms.Label()
        Me.Lab_adminName = New System.Windows.Forms.Label()
        Me.Lab_date1 = New System.Windows.Forms.Label()
        Me.Lab_del_ok = New System.Windows.Forms.Label()
        Me.Lab_Info = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Com_ksmc = New System.Windows.Forms.ComboBox()
        Me.Com_BaseName = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Grid5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Comnj
        '
        Me.Comnj.FormattingEnabled = True
        Me.Comnj.Location = New System.Drawing.Point(24, 39)
        Me.Comnj.Name = "Comnj"
        Me.Comnj.Size = New System.Drawing.Size(122, 20)
        Me.Comnj.TabIndex = 1
        '
        'Text_ksmc1
        '
        Me.Text_ksmc1.ForeColor = System.Drawing.Color.Blue
        Me.Text_ksmc1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Text_ksmc1.Location = New System.Drawing.Point(187, 5)
        Me.Text_ksmc1.Name = "Text_ksmc1"
        Me.Text_ksmc1.Size = New System.Drawing.Size(172, 21)
        Me.Text_ksmc1.TabIndex = 8
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Ckh, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Cyw, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Csx, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Cyy, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ywcj, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.sxcj, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.yycj, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.hxcj, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lscj, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.zzcj, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Cxm, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Cyj, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Csj, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Cwl, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.yjcj, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.sjcj, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.wlcj, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.swcj, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.dlcj, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label17, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label18, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label20, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Csfzh, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Cwj, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Cty, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Czz, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Cdl, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Cls, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Csw, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Chx, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.khcj, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.xmcj, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tycj, 3, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.sfzhcj, 3, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.wjcj, 1, 8)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(329, 88)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(311, 228)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Ckh
        '
        Me.Ckh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Ckh.AutoSize = True
        Me.Ckh.Checked = True
        Me.Ckh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Ckh.Enabled = False
        Me.Ckh.Location = New System.Drawing.Point(15, 29)
        Me.Ckh.Name = "Ckh"
        Me.Ckh.Size = New System.Drawing.Size(48, 18)
        Me.Ckh.TabIndex = 0
        Me.Ckh.Text = "考号"
        Me.Ckh.UseVisualStyleBackColor = True
        '
        'Cyw
        '
        Me.Cyw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cyw.AutoSize = True
        Me.Cyw.Location = New System.Drawing.Point(15, 54)
        Me.Cyw.Name = "Cyw"
        Me.Cyw.Size = New System.Drawing.Size(48, 18)
        Me.Cyw.TabIndex = 0
        Me.Cyw.Text = "语文"
        Me.Cyw.UseVisualStyleBackColor = True
        '
        'Csx
        '
        Me.Csx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Csx.AutoSize = True
        Me.Csx.Location = New System.Drawing.Point(15, 79)
        Me.Csx.Name = "Csx"
        Me.Csx.Size = New System.Drawing.Size(48, 18)
        Me.Csx.TabIndex = 0
        Me.Csx.Text = "数学"
        Me.Csx.UseVisualStyleBackColor = True
        '
        'Cyy
        '
        Me.Cyy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cyy.AutoSize = True
        Me.Cyy.Location = New System.Drawing.Point(15, 104)
        Me.Cyy.Name = "Cyy"
        Me.Cyy.Size = New System.Drawing.Size(48, 18)
        Me.Cyy.TabIndex = 0
        Me.Cyy.Text = "英语"
        Me.Cyy.UseVisualStyleBackColor = True
        '
        'ywcj
        '
        Me.ywcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ywcj.Location = New System.Drawing.Point(81, 54)
        Me.ywcj.Name = "ywcj"
        Me.ywcj.Size = New System.Drawing.Size(70, 21)
        Me.ywcj.TabIndex = 2
        Me.ywcj.Text = "0"
        Me.ywcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sxcj
        '
        Me.sxcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sxcj.Location = New System.Drawing.Point(81, 79)
        Me.sxcj.Name = "sxcj"
        Me.sxcj.Size = New System.Drawing.Size(70, 21)
        Me.sxcj.TabIndex = 2
        Me.sxcj.Text = "0"
        Me.sxcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'yycj
        '
        Me.yycj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.yycj.Location = New System.Drawing.Point(81, 104)
        Me.yycj.Name = "yycj"
        Me.yycj.Size = New System.Drawing.Size(70, 21)
        Me.yycj.TabIndex = 2
        Me.yycj.Text = "0"
        Me.yycj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'hxcj
        '
        Me.hxcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hxcj.Location = New System.Drawing.Point(81, 129)
        Me.hxcj.Name = "hxcj"
        Me.hxcj.Size = New System.Drawing.Size(70, 21)
        Me.hxcj.TabIndex = 2
        Me.hxcj.Text = "0"
        Me.hxcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lscj
        '
        Me.lscj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lscj.Location = New System.Drawing.Point(81, 154)
        Me.lscj.Name = "lscj"
        Me.lscj.Size = New System.Drawing.Size(70, 21)
        Me.lscj.TabIndex = 2
        Me.lscj.Text = "0"
        Me.lscj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'zzcj
        '
        Me.zzcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.zzcj.Location = New System.Drawing.Point(81, 179)
        Me.zzcj.Name = "zzcj"
        Me.zzcj.Size = New System.Drawing.Size(70, 21)
        Me.zzcj.TabIndex = 2
        Me.zzcj.Text = "0"
        Me.zzcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cxm
        '
        Me.Cxm.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cxm.AutoSize = True
        Me.Cxm.Checked = True
        Me.Cxm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Cxm.Enabled = False
        Me.Cxm.Location = New System.Drawing.Point(169, 29)
        Me.Cxm.Name = "Cxm"
        Me.Cxm.Size = New System.Drawing.Size(48, 18)
        Me.Cxm.TabIndex = 0
        Me.Cxm.Text = "姓名"
        Me.Cxm.UseVisualStyleBackColor = True
        '
        'Cyj
        '
        Me.Cyj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cyj.AutoSize = True
        Me.Cyj.Location = New System.Drawing.Point(169, 54)
        Me.Cyj.Name = "Cyj"
        Me.Cyj.Size = New System.Drawing.Size(48, 18)
        Me.Cyj.TabIndex = 0
        Me.Cyj.Text = "语加"
        Me.Cyj.UseVisualStyleBackColor = True
        '
        'Csj
        '
        Me.Csj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Csj.AutoSize = True
        Me.Csj.Location = New System.Drawing.Point(169, 79)
        Me.Csj.Name = "Csj"
        Me.Csj.Size = New System.Drawing.Size(48, 18)
        Me.Csj.TabIndex = 0
        Me.Csj.Text = "数加"
        Me.Csj.UseVisualStyleBackColor = True
        '
        'Cwl
        '
        Me.Cwl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cwl.AutoSize = True
        Me.Cwl.Location = New System.Drawing.Point(169, 104)
        Me.Cwl.Name = "Cwl"
        Me.Cwl.Size = New System.Drawing.Size(48, 18)
        Me.Cwl.TabIndex = 0
        Me.Cwl.Text = "物理"
        Me.Cwl.UseVisualStyleBackColor = True
        '
        'yjcj
        '
        Me.yjcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.yjcj.Location = New System.Drawing.Point(235, 54)
        Me.yjcj.Name = "yjcj"
        Me.yjcj.Size = New System.Drawing.Size(72, 21)
        Me.yjcj.TabIndex = 2
        Me.yjcj.Text = "0"
        Me.yjcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sjcj
        '
        Me.sjcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sjcj.Location = New System.Drawing.Point(235, 79)
        Me.sjcj.Name = "sjcj"
        Me.sjcj.Size = New System.Drawing.Size(72, 21)
        Me.sjcj.TabIndex = 2
        Me.sjcj.Text = "0"
        Me.sjcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'wlcj
        '
        Me.wlcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wlcj.Location = New System.Drawing.Point(235, 104)
        Me.wlcj.Name = "wlcj"
        Me.wlcj.Size = New System.Drawing.Size(72, 21)
        Me.wlcj.TabIndex = 2
        Me.wlcj.Text = "0"
        Me.wlcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'swcj
        '
        Me.swcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.swcj.Location = New System.Drawing.Point(235, 129)
        Me.swcj.Name = "swcj"
        Me.swcj.Size = New System.Drawing.Size(72, 21)
        Me.swcj.TabIndex = 2
        Me.swcj.Text = "0"
        Me.swcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'dlcj
        '
        Me.dlcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dlcj.Location = New System.Drawing.Point(235, 154)
        Me.dlcj.Name = "dlcj"
        Me.dlcj.Size = New System.Drawing.Size(72, 21)
        Me.dlcj.TabIndex = 2
        Me.dlcj.Text = "0"
        Me.dlcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(4, 1)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 24)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "选择"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Location = New System.Drawing.Point(81, 1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 24)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "面卷分值"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Location = New System.Drawing.Point(158, 1)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 24)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "选择"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Location = New System.Drawing.Point(235, 1)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 24)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "面卷分值"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Csfzh
        '
        Me.Csfzh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Csfzh.AutoSize = True
        Me.Csfzh.Location = New System.Drawing.Point(158, 204)
        Me.Csfzh.Name = "Csfzh"
        Me.Csfzh.Size = New System.Drawing.Size(70, 20)
        Me.Csfzh.TabIndex = 0
        Me.Csfzh.Text = "身份证号"
        Me.Csfzh.UseVisualStyleBackColor = True
        '
        'Cwj
        '
        Me.Cwj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cwj.AutoSize = True
        Me.Cwj.Location = New System.Drawing.Point(15, 204)
        Me.Cwj.Name = "Cwj"
        Me.Cwj.Size = New System.Drawing.Size(48, 20)
        Me.Cwj.TabIndex = 0
        Me.Cwj.Text = "往届"
        Me.Cwj.UseVisualStyleBackColor = True
        '
        'Cty
        '
        Me.Cty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cty.AutoSize = True
        Me.Cty.Location = New System.Drawing.Point(169, 179)
        Me.Cty.Name = "Cty"
        Me.Cty.Size = New System.Drawing.Size(48, 18)
        Me.Cty.TabIndex = 0
        Me.Cty.Text = "体艺"
        Me.Cty.UseVisualStyleBackColor = True
        '
        'Czz
        '
        Me.Czz.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Czz.AutoSize = True
        Me.Czz.Location = New System.Drawing.Point(15, 179)
        Me.Czz.Name = "Czz"
        Me.Czz.Size = New System.Drawing.Size(48, 18)
        Me.Czz.TabIndex = 0
        Me.Czz.Text = "政治"
        Me.Czz.UseVisualStyleBackColor = True
        '
        'Cdl
        '
        Me.Cdl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cdl.AutoSize = True
        Me.Cdl.Location = New System.Drawing.Point(169, 154)
        Me.Cdl.Name = "Cdl"
        Me.Cdl.Size = New System.Drawing.Size(48, 18)
        Me.Cdl.TabIndex = 0
        Me.Cdl.Text = "地理"
        Me.Cdl.UseVisualStyleBackColor = True
        '
        'Cls
        '
        Me.Cls.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Cls.AutoSize = True
        Me.Cls.Location = New System.Drawing.Point(15, 154)
        Me.Cls.Name = "Cls"
        Me.Cls.Size = New System.Drawing.Size(48, 18)
        Me.Cls.TabIndex = 0
        Me.Cls.Text = "历史"
        Me.Cls.UseVisualStyleBackColor = True
        '
        'Csw
        '
        Me.Csw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Csw.AutoSize = True
        Me.Csw.Location = New System.Drawing.Point(169, 129)
        Me.Csw.Name = "Csw"
        Me.Csw.Size = New System.Drawing.Size(48, 18)
        Me.Csw.TabIndex = 0
        Me.Csw.Text = "生物"
        Me.Csw.UseVisualStyleBackColor = True
        '
        'Chx
        '
        Me.Chx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Chx.AutoSize = True
        Me.Chx.Location = New System.Drawing.Point(15, 129)
        Me.Chx.Name = "Chx"
        Me.Chx.Size = New System.Drawing.Size(48, 18)
        Me.Chx.TabIndex = 0
        Me.Chx.Text = "化学"
        Me.Chx.UseVisualStyleBackColor = True
        '
        'khcj
        '
        Me.khcj.BackColor = System.Drawing.Color.White
        Me.khcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.khcj.Location = New System.Drawing.Point(81, 29)
        Me.khcj.Name = "khcj"
        Me.khcj.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.khcj.ReadOnly = True
        Me.khcj.Size = New System.Drawing.Size(70, 21)
        Me.khcj.TabIndex = 7
        Me.khcj.Text = "0"
        Me.khcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'xmcj
        '
        Me.xmcj.BackColor = System.Drawing.Color.White
        Me.xmcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xmcj.Location = New System.Drawing.Point(235, 29)
        Me.xmcj.Name = "xmcj"
        Me.xmcj.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.xmcj.ReadOnly = True
        Me.xmcj.Size = New System.Drawing.Size(72, 21)
        Me.xmcj.TabIndex = 7
        Me.xmcj.Text = "0"
        Me.xmcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tycj
        '
        Me.tycj.BackColor = System.Drawing.Color.White
        Me.tycj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tycj.Location = New System.Drawing.Point(235, 179)
        Me.tycj.Name = "tycj"
        Me.tycj.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tycj.ReadOnly = True
        Me.tycj.Size = New System.Drawing.Size(72, 21)
        Me.tycj.TabIndex = 7
        Me.tycj.Text = "0"
        Me.tycj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'sfzhcj
        '
        Me.sfzhcj.BackColor = System.Drawing.Color.White
        Me.sfzhcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sfzhcj.Location = New System.Drawing.Point(235, 204)
        Me.sfzhcj.Name = "sfzhcj"
        Me.sfzhcj.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.sfzhcj.ReadOnly = True
        Me.sfzhcj.Size = New System.Drawing.Size(72, 21)
        Me.sfzhcj.TabIndex = 7
        Me.sfzhcj.Text = "0"
        Me.sfzhcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'wjcj
        '
        Me.wjcj.BackColor = System.Drawing.Color.White
        Me.wjcj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wjcj.Location = New System.Drawing.Point(81, 204)
        Me.wjcj.Name = "wjcj"
        Me.wjcj.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.wjcj.ReadOnly = True
        Me.wjcj.Size = New System.Drawing.Size(70, 21)
        Me.wjcj.TabIndex = 7
        Me.wjcj.Text = "0"
        Me.wjcj.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(26, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 12)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "1. 年级"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(187, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(47, 12)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "2. 学期"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Blue
        Me.Label25.Location = New System.Drawing.Point(331, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(71, 12)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "3. 考试日期"
        '
        'ComXQ
        '
        Me.ComXQ.FormattingEnabled = True
        Me.ComXQ.Items.AddRange(New Object() {"第一学期", "第二学期"})
        Me.ComXQ.Location = New System.Drawing.Point(183, 39)
        Me.ComXQ.Name = "ComXQ"
        Me.ComXQ.Size = New System.Drawing.Size(122, 20)
        Me.ComXQ.TabIndex = 2
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Blue
        Me.Label26.Location = New System.Drawing.Point(333, 73)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(131, 12)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "6. 考试科目及卷面分等"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Blue
        Me.Label27.Location = New System.Drawing.Point(26, 74)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(119, 12)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "5. 选择数据导入用户"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("楷体", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(216, 34)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(199, 29)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "考试项目管理"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(554, 464)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 28)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "创建"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Dksrq
        '
        Me.Dksrq.Location = New System.Drawing.Point(329, 39)
        Me.Dksrq.Name = "Dksrq"
        Me.Dksrq.Size = New System.Drawing.Size(122, 21)
        Me.Dksrq.TabIndex = 3
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.Blue
        Me.Label29.Location = New System.Drawing.Point(26, 395)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(71, 12)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "8. 考试名称"
        '
        'LView
        '
        Me.LView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LView.CheckBoxes = True
        Me.LView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.XK, Me.dw, Me.tel, Me.ID})
        Me.LView.GridLines = True
        Me.LView.Location = New System.Drawing.Point(24, 89)
        Me.LView.Name = "LView"
        Me.LView.Size = New System.Drawing.Size(281, 225)
        Me.LView.TabIndex = 5
        Me.LView.UseCompatibleStateImageBehavior = False
        Me.LView.View = System.Windows.Forms.View.Details
        '
        'XK
        '
        Me.XK.Text = "姓名"
        Me.XK.Width = 80
        '
        'dw
        '
        Me.dw.Text = "单位"
        Me.dw.Width = 120
        '
        'tel
        '
        Me.tel.Text = "电话"
        '
        'ID
        '
        Me.ID.Width = 0
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.Blue
        Me.Label30.Location = New System.Drawing.Point(517, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(119, 12)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "4. 数据导入截止日期"
        '
        'Djzrq
        '
        Me.Djzrq.Location = New System.Drawing.Point(515, 39)
        Me.Djzrq.Name = "Djzrq"
        Me.Djzrq.Size = New System.Drawing.Size(122, 21)
        Me.Djzrq.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Check_WLZF)
        Me.Panel2.Controls.Add(Me.Check_ZZZF)
        Me.Panel2.Controls.Add(Me.Check_YYZF)
        Me.Panel2.Controls.Add(Me.Check_DLZF)
        Me.Panel2.Controls.Add(Me.Check_LSZF)
        Me.Panel2.Controls.Add(Me.Check_SJZF)
        Me.Panel2.Controls.Add(Me.Check_SWZF)
        Me.Panel2.Controls.Add(Me.Check_SXZF)
        Me.Panel2.Controls.Add(Me.Check_HXZF)
        Me.Panel2.Controls.Add(Me.Check_YJZF)
        Me.Panel2.Controls.Add(Me.Check_YWZF)
        Me.Panel2.Location = New System.Drawing.Point(24, 346)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(616, 32)
        Me.Panel2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "总分＝"
        '
        'Check_WLZF
        '
        Me.Check_WLZF.AutoSize = True
        Me.Check_WLZF.Location = New System.Drawing.Point(308, 9)
        Me.Check_WLZF.Name = "Check_WLZF"
        Me.Check_WLZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_WLZF.TabIndex = 0
        Me.Check_WLZF.Text = "物理"
        Me.Check_WLZF.UseVisualStyleBackColor = True
        '
        'Check_ZZZF
        '
        Me.Check_ZZZF.AutoSize = True
        Me.Check_ZZZF.Location = New System.Drawing.Point(563, 8)
        Me.Check_ZZZF.Name = "Check_ZZZF"
        Me.Check_ZZZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_ZZZF.TabIndex = 0
        Me.Check_ZZZF.Text = "政治"
        Me.Check_ZZZF.UseVisualStyleBackColor = True
        '
        'Check_YYZF
        '
        Me.Check_YYZF.AutoSize = True
        Me.Check_YYZF.Location = New System.Drawing.Point(257, 7)
        Me.Check_YYZF.Name = "Check_YYZF"
        Me.Check_YYZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_YYZF.TabIndex = 0
        Me.Check_YYZF.Text = "英语"
        Me.Check_YYZF.UseVisualStyleBackColor = True
        '
        'Check_DLZF
        '
        Me.Check_DLZF.AutoSize = True
        Me.Check_DLZF.Location = New System.Drawing.Point(512, 9)
        Me.Check_DLZF.Name = "Check_DLZF"
        Me.Check_DLZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_DLZF.TabIndex = 0
        Me.Check_DLZF.Text = "地理"
        Me.Check_DLZF.UseVisualStyleBackColor = True
        '
        'Check_LSZF
        '
        Me.Check_LSZF.AutoSize = True
        Me.Check_LSZF.Location = New System.Drawing.Point(461, 7)
        Me.Check_LSZF.Name = "Check_LSZF"
        Me.Check_LSZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_LSZF.TabIndex = 0
        Me.Check_LSZF.Text = "历史"
        Me.Check_LSZF.UseVisualStyleBackColor = True
        '
        'Check_SJZF
        '
        Me.Check_SJZF.AutoSize = True
        Me.Check_SJZF.Enabled = False
        Me.Check_SJZF.Location = New System.Drawing.Point(206, 7)
        Me.Check_SJZF.Name = "Check_SJZF"
        Me.Check_SJZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_SJZF.TabIndex = 0
        Me.Check_SJZF.Text = "数加"
        Me.Check_SJZF.UseVisualStyleBackColor = True
        '
        'Check_SWZF
        '
        Me.Check_SWZF.AutoSize = True
        Me.Check_SWZF.Location = New System.Drawing.Point(410, 9)
        Me.Check_SWZF.Name = "Check_SWZF"
        Me.Check_SWZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_SWZF.TabIndex = 0
        Me.Check_SWZF.Text = "生物"
        Me.Check_SWZF.UseVisualStyleBackColor = True
        '
        'Check_SXZF
        '
        Me.Check_SXZF.AutoSize = True
        Me.Check_SXZF.Location = New System.Drawing.Point(155, 7)
        Me.Check_SXZF.Name = "Check_SXZF"
        Me.Check_SXZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_SXZF.TabIndex = 0
        Me.Check_SXZF.Text = "数学"
        Me.Check_SXZF.UseVisualStyleBackColor = True
        '
        'Check_HXZF
        '
        Me.Check_HXZF.AutoSize = True
        Me.Check_HXZF.Location = New System.Drawing.Point(359, 8)
        Me.Check_HXZF.Name = "Check_HXZF"
        Me.Check_HXZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_HXZF.TabIndex = 0
        Me.Check_HXZF.Text = "化学"
        Me.Check_HXZF.UseVisualStyleBackColor = True
        '
        'Check_YJZF
        '
        Me.Check_YJZF.AutoSize = True
        Me.Check_YJZF.Enabled = False
        Me.Check_YJZF.Location = New System.Drawing.Point(104, 7)
        Me.Check_YJZF.Name = "Check_YJZF"
        Me.Check_YJZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_YJZF.TabIndex = 0
        Me.Check_YJZF.Text = "语加"
        Me.Check_YJZF.UseVisualStyleBackColor = True
        '
        'Check_YWZF
        '
        Me.Check_YWZF.AutoSize = True
        Me.Check_YWZF.Location = New System.Drawing.Point(53, 7)
        Me.Check_YWZF.Name = "Check_YWZF"
        Me.Check_YWZF.Size = New System.Drawing.Size(48, 16)
        Me.Check_YWZF.TabIndex = 0
        Me.Check_YWZF.Text = "语文"
        Me.Check_YWZF.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(26, 331)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "7. 计入总分学科"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(-4, 99)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(677, 540)
        Me.TabControl1.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.Djzrq)
        Me.TabPage1.Controls.Add(Me.ComXQ)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Comnj)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Dksrq)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.LView)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(669, 514)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "创建考试项目"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Text_ksmc1)
        Me.Panel4.Controls.Add(Me.Text_KSMC0)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Location = New System.Drawing.Point(24, 410)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(616, 33)
        Me.Panel4.TabIndex = 9
        '
        'Text_KSMC0
        '
        Me.Text_KSMC0.ForeColor = System.Drawing.Color.Blue
        Me.Text_KSMC0.Location = New System.Drawing.Point(13, 9)
        Me.Text_KSMC0.Name = "Text_KSMC0"
        Me.Text_KSMC0.Size = New System.Drawing.Size(169, 12)
        Me.Text_KSMC0.TabIndex = 3
        Me.Text_KSMC0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(360, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(233, 12)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "（系统自动在考试名称前添加年级和学期）"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.Panel1)
        Me.TabPage2.Controls.Add(Me.Text_AdminPass)
        Me.TabPage2.Controls.Add(Me.Text_thisUserPass)
        Me.TabPage2.Controls.Add(Me.Butt_del)
        Me.TabPage2.Controls.Add(Me.Grid5)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Lab_date2)
        Me.TabPage2.Controls.Add(Me.Lab_thisUserName)
        Me.TabPage2.Controls.Add(Me.Lab_adminName)
        Me.TabPage2.Controls.Add(Me.Lab_date1)
        Me.TabPage2.Controls.Add(Me.Lab_del_ok)
        Me.TabPage2.Controls.Add(Me.Lab_Info)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Com_ksmc)
        Me.TabPage2.Controls.Add(Me.Com_BaseName)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(669, 514)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "删除考试项目"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Location = New System.Drawing.Point(10, 441)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(647, 66)
        Me.Panel1.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(58, 48)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(539, 12)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "3. 当状态为数据导入期，如果数据记录数多于30，需要管理员和操当前用户同时输入密码才能删除。"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(58, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(335, 12)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "2. 当状态为锁定时，如果数据记录数多于30，永久不能删除；"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(24, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(341, 12)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "说明：1.项目数据记录数少于30时，无论是什么状态均可删除；"
        '
        'Text_AdminPass
        '
        Me.Text_AdminPass.Location = New System.Drawing.Point(139, 386)
        Me.Text_AdminPass.Name = "Text_AdminPass"
        Me.Text_AdminPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Text_AdminPass.Size = New System.Drawing.Size(118, 21)
        Me.Text_AdminPass.TabIndex = 5
        '
        'Text_thisUserPass
        '
        Me.Text_thisUserPass.Location = New System.Drawing.Point(381, 386)
        Me.Text_thisUserPass.Name = "Text_thisUserPass"
        Me.Text_thisUserPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Text_thisUserPass.Size = New System.Drawing.Size(123, 21)
        Me.Text_thisUserPass.TabIndex = 5
        '
        'Butt_del
        '
        Me.Butt_del.Enabled = False
        Me.Butt_del.Location = New System.Drawing.Point(517, 384)
        Me.Butt_del.Name = "Butt_del"
        Me.Butt_del.Size = New System.Drawing.Size(89, 25)
        Me.Butt_del.TabIndex = 4
        Me.Butt_del.Text = "删除考试项目"
        Me.Butt_del.UseVisualStyleBackColor = True
        '
        'Grid5
        '
        Me.Grid5.AllowUserToAddRows = False
        Me.Grid5.AllowUserToDeleteRows = False
        Me.Grid5.AllowUserToOrderColumns = True
        Me.Grid5.AllowUserToResizeColumns = False
        Me.Grid5.AllowUserToResizeRows = False
        Me.Grid5.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.Grid5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid5.Location = New System.Drawing.Point(65, 86)
        Me.Grid5.Name = "Grid5"
        Me.Grid5.ReadOnly = True
        Me.Grid5.RowHeadersVisible = False
        Me.Grid5.RowTemplate.Height = 23
        Me.Grid5.Size = New System.Drawing.Size(544, 252)
        Me.Grid5.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(217, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "选择考试项目"
        '
        'Lab_date2
        '
        Me.Lab_date2.AutoSize = True
        Me.Lab_date2.Location = New System.Drawing.Point(342, 348)
        Me.Lab_date2.Name = "Lab_date2"
        Me.Lab_date2.Size = New System.Drawing.Size(53, 12)
        Me.Lab_date2.TabIndex = 2
        Me.Lab_date2.Text = "部分数据"
        '
        'Lab_thisUserName
        '
        Me.Lab_thisUserName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_thisUserName.Location = New System.Drawing.Point(266, 390)
        Me.Lab_thisUserName.Name = "Lab_thisUserName"
        Me.Lab_thisUserName.Size = New System.Drawing.Size(111, 12)
        Me.Lab_thisUserName.TabIndex = 2
        Me.Lab_thisUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab_adminName
        '
        Me.Lab_adminName.AutoSize = True
        Me.Lab_adminName.Location = New System.Drawing.Point(65, 390)
        Me.Lab_adminName.Name = "Lab_adminName"
        Me.Lab_adminName.Size = New System.Drawing.Size(77, 12)
        Me.Lab_adminName.TabIndex = 2
        Me.Lab_adminName.Text = "管理员密码："
        '
        'Lab_date1
        '
        Me.Lab_date1.AutoSize = True
        Me.Lab_date1.Location = New System.Drawing.Point(63, 348)
        Me.Lab_date1.Name = "Lab_date1"
        Me.Lab_date1.Size = New System.Drawing.Size(53, 12)
        Me.Lab_date1.TabIndex = 2
        Me.Lab_date1.Text = "部分数据"
        '
        'Lab_del_ok
        '
        Me.Lab_del_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lab_del_ok.ForeColor = System.Drawing.Color.Red
        Me.Lab_del_ok.Location = New System.Drawing.Point(447, 69)
        Me.Lab_del_ok.Name = "Lab_del_ok"
        Me.Lab_del_ok.Size = New System.Drawing.Size(159, 12)
        Me.Lab_del_ok.TabIndex = 2
        Me.Lab_del_ok.Text = "状态"
        Me.Lab_del_ok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lab_Info
        '
        Me.Lab_Info.AutoSize = True
        Me.Lab_Info.Location = New System.Drawing.Point(65, 69)
        Me.Lab_Info.Name = "Lab_Info"
        Me.Lab_Info.Size = New System.Drawing.Size(53, 12)
        Me.Lab_Info.TabIndex = 2
        Me.Lab_Info.Text = "部分数据"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(65, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "选择毕业年度"
        '
        'Com_ksmc
        '
        Me.Com_ksmc.FormattingEnabled = True
        Me.Com_ksmc.Location = New System.Drawing.Point(219, 37)
        Me.Com_ksmc.Name = "Com_ksmc"
        Me.Com_ksmc.Size = New System.Drawing.Size(392, 20)
        Me.Com_ksmc.TabIndex = 1
        '
        'Com_BaseName
        '
        Me.Com_BaseName.FormattingEnabled = True
        Me.Com_BaseName.Location = New System.Drawing.Point(65, 37)
        Me.Com_BaseName.Name = "Com_BaseName"
        Me.Com_BaseName.Size = New System.Drawing.Size(135, 20)
        Me.Com_BaseName.TabIndex = 0
        '
        '考试项目
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(671, 638)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label28)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "考试项目"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "203.0.113.10"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Grid5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Comnj As System.Windows.Forms.ComboBox
    Friend WithEvents Text_ksmc1 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Ckh As System.Windows.Forms.CheckBox
    Friend WithEvents Cyw As System.Windows.Forms.CheckBox
    Friend WithEvents Csx As System.Windows.Forms.CheckBox
    Friend WithEvents Cyy As System.Windows.Forms.CheckBox
    Friend WithEvents Csw As System.Windows.Forms.CheckBox
    Friend WithEvents Cdl As System.Windows.Forms.CheckBox
    Friend WithEvents Cty As System.Windows.Forms.CheckBox
    Friend WithEvents ywcj As System.Windows.Forms.TextBox
    Friend WithEvents sxcj As System.Windows.Forms.TextBox
    Friend WithEvents yycj As System.Windows.Forms.TextBox
    Friend WithEvents hxcj As System.Windows.Forms.TextBox
    Friend WithEvents lscj As System.Windows.Forms.TextBox
    Friend WithEvents zzcj As System.Windows.Forms.TextBox
    Friend WithEvents Cxm As System.Windows.Forms.CheckBox
    Friend WithEvents Cyj As System.Windows.Forms.CheckBox
    Friend WithEvents Csj As System.Windows.Forms.CheckBox
    Friend WithEvents Cwl As System.Windows.Forms.CheckBox
    Friend WithEvents Cls As System.Windows.Forms.CheckBox
    Friend WithEvents Czz As System.Windows.Forms.CheckBox
    Friend WithEvents Cwj As System.Windows.Forms.CheckBox
    Friend WithEvents yjcj As System.Windows.Forms.TextBox
    Friend WithEvents sjcj As System.Windows.Forms.TextBox
    Friend WithEvents wlcj As System.Windows.Forms.TextBox
    Friend WithEvents swcj As System.Windows.Forms.TextBox
    Friend WithEvents dlcj As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Csfzh As System.Windows.Forms.CheckBox
    Friend WithEvents Chx As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ComXQ As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Dksrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents LView As System.Windows.Forms.ListView
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Djzrq As System.Windows.Forms.DateTimePicker
    Friend WithEvents khcj As System.Windows.Forms.TextBox
    Friend WithEvents xmcj As System.Windows.Forms.TextBox
    Friend WithEvents tycj As System.Windows.Forms.TextBox
    Friend WithEvents sfzhcj As System.Windows.Forms.TextBox
    Friend WithEvents wjcj As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Check_WLZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_ZZZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_YYZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_DLZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_LSZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_SJZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_SWZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_SXZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_HXZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_YJZF As System.Windows.Forms.CheckBox
    Friend WithEvents Check_YWZF As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Text_KSMC0 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Com_BaseName As System.Windows.Forms.ComboBox
    Friend WithEvents Com_ksmc As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents XK As System.Windows.Forms.ColumnHeader
    Friend WithEvents dw As System.Windows.Forms.ColumnHeader
    Friend WithEvents tel As System.Windows.Forms.ColumnHeader
    Friend WithEvents ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents Text_AdminPass As System.Windows.Forms.TextBox
    Friend WithEvents Text_thisUserPass As System.Windows.Forms.TextBox
    Friend WithEvents Butt_del As System.Windows.Forms.Button
    Friend WithEvents Grid5 As System.Windows.Forms.DataGridView
    Friend WithEvents Lab_date2 As System.Windows.Forms.Label
    Friend WithEvents Lab_thisUserName As System.Windows.Forms.Label
    Friend WithEvents Lab_adminName As System.Windows.Forms.Label
    Friend WithEvents Lab_date1 As System.Windows.Forms.Label
    Friend WithEvents Lab_del_ok As System.Windows.Forms.Label
    Friend WithEvents Lab_Info As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
