Partial Class 报表
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(报表))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitC = New System.Windows.Forms.SplitContainer()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.Grid2 = New System.Windows.Forms.DataGridView()
        Me.Pic = New System.Windows.Forms.PictureBox()
        Me.TabC = New System.Windows.Forms.TabControl()
        Me.TabFSD = New System.Windows.Forms.TabPage()
        Me.Check_D1B1C = New System.Windows.Forms.CheckBox()
        Me.Check_ysw = New System.Windows.Forms.CheckBox()
        Me.Lab_hxf = New System.Windows.Forms.Label()
        Me.Butt_fsd_help = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextVal = New System.Windows.Forms.TextBox()
        Me.Butt_fsd_out = New System.Windows.Forms.Button()
        Me.Butt_FSD_OK = New System.Windows.Forms.Button()
        Me.TabJF = New System.Windows.Forms.TabPage()
        Me.Butt_jf_help = New System.Windows.Forms.Button()
        Me.Butt_jf_out = New System.Windows.Forms.Button()
        Me.Butt_jf_ok = New System.Windows.Forms.Button()
        Me.RadDL = New System.Windows.Forms.RadioButton()
        Me.RadSW = New System.Windows.Forms.RadioButton()
        Me.RadWL = New System.Windows.Forms.RadioButton()
        Me.RadSJ = New System.Windows.Forms.RadioButton()
        Me.RadYJ = New System.Windows.Forms.RadioButton()
        Me.RadZZ = New System.Windows.Forms.RadioButton()
        Me.RadLS = New System.Windows.Forms.RadioButton()
        Me.RadHX = New System.Windows.Forms.RadioButton()
        Me.RadYY = New System.Windows.Forms.RadioButton()
        Me.RadSX = New System.Windows.Forms.RadioButton()
        Me.RadYW = New System.Windows.Forms.RadioButton()
        Me.Tabjf2 = New System.Windows.Forms.TabPage()
        Me.Butt_JF2_HELP = New System.Windows.Forms.Button()
        Me.Butt_JF2_OUT = New System.Windows.Forms.Button()
        Me.Butt_JF2_OK = New System.Windows.Forms.Button()
        Me.TabABC1 = New System.Windows.Forms.TabPage()
        Me.Lab_abchx = New System.Windows.Forms.Label()
        Me.Butt_abc1_help = New System.Windows.Forms.Button()
        Me.Butt1_ABC_OUT = New System.Windows.Forms.Button()
        Me.Butt1_ABC_OK = New System.Windows.Forms.Button()
        Me.RadDLA = New System.Windows.Forms.RadioButton()
        Me.RadSWA = New System.Windows.Forms.RadioButton()
        Me.RadWLA = New System.Windows.Forms.RadioButton()
        Me.RadZZA = New System.Windows.Forms.RadioButton()
        Me.RadLSA = New System.Windows.Forms.RadioButton()
        Me.RadHXA = New System.Windows.Forms.RadioButton()
        Me.TabABC2 = New System.Windows.Forms.TabPage()
        Me.Butt_abc2_help = New System.Windows.Forms.Button()
        Me.Butt2_ABC_OUT = New System.Windows.Forms.Button()
        Me.Butt2_ABC_OK = New System.Windows.Forms.Button()
        Me.Radlsdl = New System.Windows.Forms.RadioButton()
        Me.Radwlhx = New System.Windows.Forms.RadioButton()
        Me.Radlszz = New System.Windows.Forms.RadioButton()
        Me.Radwlsw = New System.Windows.Forms.RadioButton()
        Me.Tab4A = New System.Windows.Forms.TabPage()
        Me.Butt_4A_HELP = New System.Windows.Forms.Button()
        Me.Butt_4A_OUT = New System.Windows.Forms.Button()
        Me.Butt_1A_OK = New System.Windows.Forms.Button()
        Me.Butt_4A_OK = New System.Windows.Forms.Button()
        Me.Tabby = New System.Windows.Forms.TabPage()
        Me.Text_byf = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Butt_by_help = New System.Windows.Forms.Button()
        Me.Butt_6_mx_out = New System.Windows.Forms.Button()
        Me.Butt_6_out = New System.Windows.Forms.Button()
        Me.Butt_6_ok = New System.Windows.Forms.Button()
        Me.Text_2hxf = New System.Windows.Forms.TextBox()
        Me.Text_1hxf = New System.Windows.Forms.TextBox()
        Me.Tabyx = New System.Windows.Forms.TabPage()
        Me.Check_ys = New System.Windows.Forms.CheckBox()
        Me.Rad_xx = New System.Windows.Forms.RadioButton()
        Me.Rad_xQ = New System.Windows.Forms.RadioButton()
        Me.Rad_s = New System.Windows.Forms.RadioButton()
        Me.前N名 = New System.Windows.Forms.Label()
        Me.Butt_ys_help = New System.Windows.Forms.Button()
        Me.Butt_ys_out = New System.Windows.Forms.Button()
        Me.Butt_ys_ok = New System.Windows.Forms.Button()
        Me.Text_ys = New System.Windows.Forms.TextBox()
        Me.TabCX = New System.Windows.Forms.TabPage()
        Me.Butt_cx_help = New System.Windows.Forms.Button()
        Me.Butt_cx_out = New System.Windows.Forms.Button()
        Me.Butt_cx_ok = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Text_cx_xm = New System.Windows.Forms.TextBox()
        Me.Com_cx_xx = New System.Windows.Forms.ComboBox()
        Me.Com_cx_xq = New System.Windows.Forms.ComboBox()
        Me.OUTCJ = New System.Windows.Forms.TabPage()
        Me.TabYT = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.G2WL = New System.Windows.Forms.CheckBox()
        Me.Check_hwj = New System.Windows.Forms.CheckBox()
        Me.Com_dsq = New System.Windows.Forms.ComboBox()
        Me.PanKL = New System.Windows.Forms.Panel()
        Me.Rad3 = New System.Windows.Forms.RadioButton()
        Me.Rad0 = New System.Windows.Forms.RadioButton()
        Me.Rad1 = New System.Windows.Forms.RadioButton()
        Me.Rad2 = New System.Windows.Forms.RadioButton()
        Me.Lab_dsq = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Com_MC = New System.Windows.Forms.ComboBox()
        Me.ComJC = New System.Windows.Forms.ComboBox()
        Me.Com_NJ = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Prog = New System.Windows.Forms.ProgressBar()
        Me.LabFZ = New System.Windows.Forms.Label()
        Me.LabDate = New System.Windows.Forms.Label()
        Me.LabLM = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitC.Panel1.SuspendLayout()
        Me.SplitC.Panel2.SuspendLayout()
        Me.SplitC.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabC.SuspendLayout()
        Me.TabFSD.SuspendLayout()
        Me.TabJF.SuspendLayout()
        Me.Tabjf2.SuspendLayout()
        Me.TabABC1.SuspendLayout()
        Me.TabABC2.SuspendLayout()
        Me.Tab4A.SuspendLayout()
        Me.Tabby.SuspendLayout()
        Me.Tabyx.SuspendLayout()
        Me.TabCX.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PanKL.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.SplitC, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TabC, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 72.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1049, 523)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'SplitC
        '
        Me.SplitC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitC.Location = New System.Drawing.Point(2, 215)
        Me.SplitC.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitC.Name = "SplitC"
        '
        'SplitC.Panel1
        '
        Me.SplitC.Panel1.Controls.Add(Me.Grid)
        Me.SplitC.Panel1MinSize = 0
        '
        'SplitC.Panel2
        '
        Me.SplitC.Panel2.Controls.Add(Me.Grid2)
        Me.SplitC.Panel2.Controls.Add(Me.Pic)
        Me.SplitC.Panel2MinSize = 0
        Me.SplitC.Size = New System.Drawing.Size(1045, 246)
        Me.SplitC.SplitterDistance = 346
        Me.SplitC.TabIndex = 5
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToResizeColumns = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        Me.Grid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.EnableHeadersVisualStyles = False
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.MultiSelect = False
        Me.Grid.Name = "Grid"
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.Grid.RowHeadersVisible = False
        Me.Grid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.Grid.RowTemplate.Height = 23
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(346, 246)
        Me.Grid.TabIndex = 3
        '
        'Grid2
        '
        Me.Grid2.AllowUserToAddRows = False
        Me.Grid2.AllowUserToDeleteRows = False
        Me.Grid2.AllowUserToResizeColumns = False
        Me.Grid2.AllowUserToResizeRows = False
        Me.Grid2.BackgroundColor = System.Drawing.Color.White
        Me.Grid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid2.Location = New System.Drawing.Point(0, 0)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.ReadOnly = True
        Me.Grid2.RowHeadersVisible = False
        Me.Grid2.RowTemplate.Height = 23
        Me.Grid2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid2.Size = New System.Drawing.Size(695, 246)
        Me.Grid2.TabIndex = 0
        '
        'Pic
        '
        Me.Pic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pic.Location = New System.Drawing.Point(0, 0)
        Me.Pic.Name = "Pic"
        Me.Pic.Size = New System.Drawing.Size(695, 246)
        Me.Pic.TabIndex = 0
        Me.Pic.TabStop = False
        '
        'TabC
        '
        Me.TabC.Controls.Add(Me.TabFSD)
        Me.TabC.Controls.Add(Me.TabJF)
        Me.TabC.Controls.Add(Me.Tabjf2)
        Me.TabC.Controls.Add(Me.TabABC1)
        Me.TabC.Controls.Add(Me.TabABC2)
        Me.TabC.Controls.Add(Me.Tab4A)
        Me.TabC.Controls.Add(Me.Tabby)
        Me.TabC.Controls.Add(Me.Tabyx)
        Me.TabC.Controls.Add(Me.TabCX)
        Me.TabC.Controls.Add(Me.OUTCJ)
        Me.TabC.Controls.Add(Me.TabYT)
        Me.TabC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabC.Enabled = False
        Me.TabC.Location = New System.Drawing.Point(5, 144)
        Me.TabC.Name = "TabC"
        Me.TabC.SelectedIndex = 0
        Me.TabC.Size = New System.Drawing.Size(1039, 66)
        Me.TabC.TabIndex = 0
        '
        'TabFSD
        '
        Me.TabFSD.BackColor = System.Drawing.Color.White
        Me.TabFSD.Controls.Add(Me.Check_D1B1C)
        Me.TabFSD.Controls.Add(Me.Check_ysw)
        Me.TabFSD.Controls.Add(Me.Lab_hxf)
        Me.TabFSD.Controls.Add(Me.Butt_fsd_help)
        Me.TabFSD.Controls.Add(Me.Label4)
        Me.TabFSD.Controls.Add(Me.TextVal)
        Me.TabFSD.Controls.Add(Me.Butt_fsd_out)
        Me.TabFSD.Controls.Add(Me.Butt_FSD_OK)
        Me.TabFSD.Location = New System.Drawing.Point(4, 22)
        Me.TabFSD.Name = "TabFSD"
        Me.TabFSD.Padding = New System.Windows.Forms.Padding(3)
        Me.TabFSD.Size = New System.Drawing.Size(1031, 40)
        Me.TabFSD.TabIndex = 0
        Me.TabFSD.Text = "分数段"
        '
        'Check_D1B1C
        '
        Me.Check_D1B1C.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Check_D1B1C.AutoSize = True
        Me.Check_D1B1C.Location = New System.Drawing.Point(736, 14)
        Me.Check_D1B1C.Name = "Check_D1B1C"
        Me.Check_D1B1C.Size = New System.Drawing.Size(60, 16)
        Me.Check_D1B1C.TabIndex = 26
        Me.Check_D1B1C.Text = "达1B1C"
        Me.Check_D1B1C.UseVisualStyleBackColor = True
        Me.Check_D1B1C.Visible = False
        '
        'Check_ysw
        '
        Me.Check_ysw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Check_ysw.AutoSize = True
        Me.Check_ysw.Location = New System.Drawing.Point(802, 14)
        Me.Check_ysw.Name = "Check_ysw"
        Me.Check_ysw.Size = New System.Drawing.Size(72, 16)
        Me.Check_ysw.TabIndex = 26
        Me.Check_ysw.Text = "仅语数外"
        Me.Check_ysw.UseVisualStyleBackColor = True
        '
        'Lab_hxf
        '
        Me.Lab_hxf.Location = New System.Drawing.Point(721, 13)
        Me.Lab_hxf.Name = "Lab_hxf"
        Me.Lab_hxf.Size = New System.Drawing.Size(79, 17)
        Me.Lab_hxf.TabIndex = 25
        '
        'Butt_fsd_help
        '
        Me.Butt_fsd_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_fsd_help.Location = New System.Drawing.Point(978, 11)
        Me.Butt_fsd_help.Name = "Butt_fsd_help"
        Me.Butt_fsd_help.Size = New System.Drawing.Size(46, 21)
        Me.Butt_fsd_help.TabIndex = 24
        Me.Butt_fsd_help.Text = "帮助"
        Me.Butt_fsd_help.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(317, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "可输入名次或分数段，并用空格分隔（高分在前低分在后）"
        '
        'TextVal
        '
        Me.TextVal.Location = New System.Drawing.Point(347, 11)
        Me.TextVal.Name = "TextVal"
        Me.TextVal.Size = New System.Drawing.Size(367, 21)
        Me.TextVal.TabIndex = 6
        Me.TextVal.Text = "400 390 380 370 360 350 340 330 320 310 300 290 280 270 260"
        '
        'Butt_fsd_out
        '
        Me.Butt_fsd_out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_fsd_out.Enabled = False
        Me.Butt_fsd_out.Location = New System.Drawing.Point(926, 11)
        Me.Butt_fsd_out.Name = "Butt_fsd_out"
        Me.Butt_fsd_out.Size = New System.Drawing.Size(46, 21)
        Me.Butt_fsd_out.TabIndex = 5
        Me.Butt_fsd_out.Text = "导出"
        Me.Butt_fsd_out.UseVisualStyleBackColor = True
        '
        'Butt_FSD_OK
        '
        Me.Butt_FSD_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_FSD_OK.Enabled = False
        Me.Butt_FSD_OK.Location = New System.Drawing.Point(879, 11)
        Me.Butt_FSD_OK.Name = "Butt_FSD_OK"
        Me.Butt_FSD_OK.Size = New System.Drawing.Size(46, 21)
        Me.Butt_FSD_OK.TabIndex = 5
        Me.Butt_FSD_OK.Text = "确定"
        Me.Butt_FSD_OK.UseVisualStyleBackColor = True
        '
        'TabJF
        '
        Me.TabJF.BackColor = System.Drawing.Color.White
        Me.TabJF.Controls.Add(Me.Butt_jf_help)
        Me.TabJF.Controls.Add(Me.Butt_jf_out)
        Me.TabJF.Controls.Add(Me.Butt_jf_ok)
        Me.TabJF.Controls.Add(Me.RadDL)
        Me.TabJF.Controls.Add(Me.RadSW)
        Me.TabJF.Controls.Add(Me.RadWL)
        Me.TabJF.Controls.Add(Me.RadSJ)
        Me.TabJF.Controls.Add(Me.RadYJ)
        Me.TabJF.Controls.Add(Me.RadZZ)
        Me.TabJF.Controls.Add(Me.RadLS)
        Me.TabJF.Controls.Add(Me.RadHX)
        Me.TabJF.Controls.Add(Me.RadYY)
        Me.TabJF.Controls.Add(Me.RadSX)
        Me.TabJF.Controls.Add(Me.RadYW)
        Me.TabJF.Location = New System.Drawing.Point(4, 22)
        Me.TabJF.Name = "TabJF"
        Me.TabJF.Padding = New System.Windows.Forms.Padding(3)
        Me.TabJF.Size = New System.Drawing.Size(1031, 40)
        Me.TabJF.TabIndex = 1
        Me.TabJF.Text = "单科分析"
        '
        'Butt_jf_help
        '
        Me.Butt_jf_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_jf_help.Location = New System.Drawing.Point(978, 11)
        Me.Butt_jf_help.Name = "Butt_jf_help"
        Me.Butt_jf_help.Size = New System.Drawing.Size(46, 21)
        Me.Butt_jf_help.TabIndex = 24
        Me.Butt_jf_help.Text = "帮助"
        Me.Butt_jf_help.UseVisualStyleBackColor = True
        '
        'Butt_jf_out
        '
        Me.Butt_jf_out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_jf_out.Location = New System.Drawing.Point(926, 11)
        Me.Butt_jf_out.Name = "Butt_jf_out"
        Me.Butt_jf_out.Size = New System.Drawing.Size(46, 21)
        Me.Butt_jf_out.TabIndex = 7
        Me.Butt_jf_out.Text = "导出"
        Me.Butt_jf_out.UseVisualStyleBackColor = True
        '
        'Butt_jf_ok
        '
        Me.Butt_jf_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_jf_ok.Enabled = False
        Me.Butt_jf_ok.Location = New System.Drawing.Point(879, 11)
        Me.Butt_jf_ok.Name = "Butt_jf_ok"
        Me.Butt_jf_ok.Size = New System.Drawing.Size(46, 21)
        Me.Butt_jf_ok.TabIndex = 6
        Me.Butt_jf_ok.Text = "确定"
        Me.Butt_jf_ok.UseVisualStyleBackColor = True
        '
        'RadDL
        '
        Me.RadDL.AutoSize = True
        Me.RadDL.Location = New System.Drawing.Point(510, 13)
        Me.RadDL.Name = "RadDL"
        Me.RadDL.Size = New System.Drawing.Size(47, 16)
        Me.RadDL.TabIndex = 0
        Me.RadDL.Text = "地理"
        Me.RadDL.UseVisualStyleBackColor = True
        '
        'RadSW
        '
        Me.RadSW.AutoSize = True
        Me.RadSW.Location = New System.Drawing.Point(401, 13)
        Me.RadSW.Name = "RadSW"
        Me.RadSW.Size = New System.Drawing.Size(47, 16)
        Me.RadSW.TabIndex = 0
        Me.RadSW.Text = "生物"
        Me.RadSW.UseVisualStyleBackColor = True
        '
        'RadWL
        '
        Me.RadWL.AutoSize = True
        Me.RadWL.Location = New System.Drawing.Point(295, 13)
        Me.RadWL.Name = "RadWL"
        Me.RadWL.Size = New System.Drawing.Size(47, 16)
        Me.RadWL.TabIndex = 0
        Me.RadWL.Text = "物理"
        Me.RadWL.UseVisualStyleBackColor = True
        '
        'RadSJ
        '
        Me.RadSJ.AutoSize = True
        Me.RadSJ.Location = New System.Drawing.Point(184, 13)
        Me.RadSJ.Name = "RadSJ"
        Me.RadSJ.Size = New System.Drawing.Size(47, 16)
        Me.RadSJ.TabIndex = 0
        Me.RadSJ.Text = "数加"
        Me.RadSJ.UseVisualStyleBackColor = True
        '
        'RadYJ
        '
        Me.RadYJ.AutoSize = True
        Me.RadYJ.Location = New System.Drawing.Point(78, 13)
        Me.RadYJ.Name = "RadYJ"
        Me.RadYJ.Size = New System.Drawing.Size(47, 16)
        Me.RadYJ.TabIndex = 0
        Me.RadYJ.Text = "语加"
        Me.RadYJ.UseVisualStyleBackColor = True
        '
        'RadZZ
        '
        Me.RadZZ.AutoSize = True
        Me.RadZZ.Location = New System.Drawing.Point(563, 13)
        Me.RadZZ.Name = "RadZZ"
        Me.RadZZ.Size = New System.Drawing.Size(47, 16)
        Me.RadZZ.TabIndex = 0
        Me.RadZZ.Text = "政治"
        Me.RadZZ.UseVisualStyleBackColor = True
        '
        'RadLS
        '
        Me.RadLS.AutoSize = True
        Me.RadLS.Location = New System.Drawing.Point(454, 13)
        Me.RadLS.Name = "RadLS"
        Me.RadLS.Size = New System.Drawing.Size(47, 16)
        Me.RadLS.TabIndex = 0
        Me.RadLS.Text = "历史"
        Me.RadLS.UseVisualStyleBackColor = True
        '
        'RadHX
        '
        Me.RadHX.AutoSize = True
        Me.RadHX.Location = New System.Drawing.Point(348, 13)
        Me.RadHX.Name = "RadHX"
        Me.RadHX.Size = New System.Drawing.Size(47, 16)
        Me.RadHX.TabIndex = 0
        Me.RadHX.Text = "化学"
        Me.RadHX.UseVisualStyleBackColor = True
        '
        'RadYY
        '
        Me.RadYY.AutoSize = True
        Me.RadYY.Location = New System.Drawing.Point(237, 13)
        Me.RadYY.Name = "RadYY"
        Me.RadYY.Size = New System.Drawing.Size(47, 16)
        Me.RadYY.TabIndex = 0
        Me.RadYY.Text = "英语"
        Me.RadYY.UseVisualStyleBackColor = True
        '
        'RadSX
        '
        Me.RadSX.AutoSize = True
        Me.RadSX.Location = New System.Drawing.Point(131, 13)
        Me.RadSX.Name = "RadSX"
        Me.RadSX.Size = New System.Drawing.Size(47, 16)
        Me.RadSX.TabIndex = 0
        Me.RadSX.Text = "数学"
        Me.RadSX.UseVisualStyleBackColor = True
        '
        'RadYW
        '
        Me.RadYW.AutoSize = True
        Me.RadYW.Location = New System.Drawing.Point(25, 13)
        Me.RadYW.Name = "RadYW"
        Me.RadYW.Size = New System.Drawing.Size(47, 16)
        Me.RadYW.TabIndex = 0
        Me.RadYW.Text = "语文"
        Me.RadYW.UseVisualStyleBackColor = True
        '
        'Tabjf2
        '
        Me.Tabjf2.Controls.Add(Me.Butt_JF2_HELP)
        Me.Tabjf2.Controls.Add(Me.Butt_JF2_OUT)
        Me.Tabjf2.Controls.Add(Me.Butt_JF2_OK)
        Me.Tabjf2.Location = New System.Drawing.Point(4, 22)
        Me.Tabjf2.Name = "Tabjf2"
        Me.Tabjf2.Padding = New System.Windows.Forms.Padding(3)
        Me.Tabjf2.Size = New System.Drawing.Size(1031, 40)
        Me.Tabjf2.TabIndex = 8
        Me.Tabjf2.Text = "单科均分"
        Me.Tabjf2.UseVisualStyleBackColor = True
        '
        'Butt_JF2_HELP
        '
        Me.Butt_JF2_HELP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_JF2_HELP.Location = New System.Drawing.Point(978, 11)
        Me.Butt_JF2_HELP.Name = "Butt_JF2_HELP"
        Me.Butt_JF2_HELP.Size = New System.Drawing.Size(46, 21)
        Me.Butt_JF2_HELP.TabIndex = 27
        Me.Butt_JF2_HELP.Text = "帮助"
        Me.Butt_JF2_HELP.UseVisualStyleBackColor = True
        '
        'Butt_JF2_OUT
        '
        Me.Butt_JF2_OUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_JF2_OUT.Location = New System.Drawing.Point(926, 11)
        Me.Butt_JF2_OUT.Name = "Butt_JF2_OUT"
        Me.Butt_JF2_OUT.Size = New System.Drawing.Size(46, 21)
        Me.Butt_JF2_OUT.TabIndex = 26
        Me.Butt_JF2_OUT.Text = "导出"
        Me.Butt_JF2_OUT.UseVisualStyleBackColor = True
        '
        'Butt_JF2_OK
        '
        Me.Butt_JF2_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_JF2_OK.Enabled = False
        Me.Butt_JF2_OK.Location = New System.Drawing.Point(879, 11)
        Me.Butt_JF2_OK.Name = "Butt_JF2_OK"
        Me.Butt_JF2_OK.Size = New System.Drawing.Size(46, 21)
        Me.Butt_JF2_OK.TabIndex = 25
        Me.Butt_JF2_OK.Text = "确定"
        Me.Butt_JF2_OK.UseVisualStyleBackColor = True
        '
        'TabABC1
        '
        Me.TabABC1.BackColor = System.Drawing.Color.White
        Me.TabABC1.Controls.Add(Me.Lab_abchx)
        Me.TabABC1.Controls.Add(Me.Butt_abc1_help)
        Me.TabABC1.Controls.Add(Me.Butt1_ABC_OUT)
        Me.TabABC1.Controls.Add(Me.Butt1_ABC_OK)
        Me.TabABC1.Controls.Add(Me.RadDLA)
        Me.TabABC1.Controls.Add(Me.RadSWA)
        Me.TabABC1.Controls.Add(Me.RadWLA)
        Me.TabABC1.Controls.Add(Me.RadZZA)
        Me.TabABC1.Controls.Add(Me.RadLSA)
        Me.TabABC1.Controls.Add(Me.RadHXA)
        Me.TabABC1.Location = New System.Drawing.Point(4, 22)
        Me.TabABC1.Name = "TabABC1"
        Me.TabABC1.Size = New System.Drawing.Size(1031, 40)
        Me.TabABC1.TabIndex = 2
        Me.TabABC1.Text = "选科ABC分析"
        '
        'Lab_abchx
        '
        Me.Lab_abchx.AutoSize = True
        Me.Lab_abchx.Location = New System.Drawing.Point(499, 16)
        Me.Lab_abchx.Name = "Lab_abchx"
        Me.Lab_abchx.Size = New System.Drawing.Size(0, 12)
        Me.Lab_abchx.TabIndex = 26
        '
        'Butt_abc1_help
        '
        Me.Butt_abc1_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_abc1_help.Location = New System.Drawing.Point(978, 11)
        Me.Butt_abc1_help.Name = "Butt_abc1_help"
        Me.Butt_abc1_help.Size = New System.Drawing.Size(46, 21)
        Me.Butt_abc1_help.TabIndex = 24
        Me.Butt_abc1_help.Text = "帮助"
        Me.Butt_abc1_help.UseVisualStyleBackColor = True
        '
        'Butt1_ABC_OUT
        '
        Me.Butt1_ABC_OUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt1_ABC_OUT.Enabled = False
        Me.Butt1_ABC_OUT.Location = New System.Drawing.Point(926, 11)
        Me.Butt1_ABC_OUT.Name = "Butt1_ABC_OUT"
        Me.Butt1_ABC_OUT.Size = New System.Drawing.Size(46, 21)
        Me.Butt1_ABC_OUT.TabIndex = 15
        Me.Butt1_ABC_OUT.Text = "导出"
        Me.Butt1_ABC_OUT.UseVisualStyleBackColor = True
        '
        'Butt1_ABC_OK
        '
        Me.Butt1_ABC_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt1_ABC_OK.Enabled = False
        Me.Butt1_ABC_OK.Location = New System.Drawing.Point(879, 11)
        Me.Butt1_ABC_OK.Name = "Butt1_ABC_OK"
        Me.Butt1_ABC_OK.Size = New System.Drawing.Size(46, 21)
        Me.Butt1_ABC_OK.TabIndex = 14
        Me.Butt1_ABC_OK.Text = "确定"
        Me.Butt1_ABC_OK.UseVisualStyleBackColor = True
        '
        'RadDLA
        '
        Me.RadDLA.AutoSize = True
        Me.RadDLA.Location = New System.Drawing.Point(265, 13)
        Me.RadDLA.Name = "RadDLA"
        Me.RadDLA.Size = New System.Drawing.Size(47, 16)
        Me.RadDLA.TabIndex = 13
        Me.RadDLA.Text = "地理"
        Me.RadDLA.UseVisualStyleBackColor = True
        '
        'RadSWA
        '
        Me.RadSWA.AutoSize = True
        Me.RadSWA.Location = New System.Drawing.Point(145, 13)
        Me.RadSWA.Name = "RadSWA"
        Me.RadSWA.Size = New System.Drawing.Size(47, 16)
        Me.RadSWA.TabIndex = 12
        Me.RadSWA.Text = "生物"
        Me.RadSWA.UseVisualStyleBackColor = True
        '
        'RadWLA
        '
        Me.RadWLA.AutoSize = True
        Me.RadWLA.Location = New System.Drawing.Point(25, 13)
        Me.RadWLA.Name = "RadWLA"
        Me.RadWLA.Size = New System.Drawing.Size(47, 16)
        Me.RadWLA.TabIndex = 8
        Me.RadWLA.Text = "物理"
        Me.RadWLA.UseVisualStyleBackColor = True
        '
        'RadZZA
        '
        Me.RadZZA.AutoSize = True
        Me.RadZZA.Location = New System.Drawing.Point(332, 13)
        Me.RadZZA.Name = "RadZZA"
        Me.RadZZA.Size = New System.Drawing.Size(47, 16)
        Me.RadZZA.TabIndex = 9
        Me.RadZZA.Text = "政治"
        Me.RadZZA.UseVisualStyleBackColor = True
        '
        'RadLSA
        '
        Me.RadLSA.AutoSize = True
        Me.RadLSA.Location = New System.Drawing.Point(205, 13)
        Me.RadLSA.Name = "RadLSA"
        Me.RadLSA.Size = New System.Drawing.Size(47, 16)
        Me.RadLSA.TabIndex = 10
        Me.RadLSA.Text = "历史"
        Me.RadLSA.UseVisualStyleBackColor = True
        '
        'RadHXA
        '
        Me.RadHXA.AutoSize = True
        Me.RadHXA.Location = New System.Drawing.Point(85, 13)
        Me.RadHXA.Name = "RadHXA"
        Me.RadHXA.Size = New System.Drawing.Size(47, 16)
        Me.RadHXA.TabIndex = 11
        Me.RadHXA.Text = "化学"
        Me.RadHXA.UseVisualStyleBackColor = True
        '
        'TabABC2
        '
        Me.TabABC2.BackColor = System.Drawing.Color.White
        Me.TabABC2.Controls.Add(Me.Butt_abc2_help)
        Me.TabABC2.Controls.Add(Me.Butt2_ABC_OUT)
        Me.TabABC2.Controls.Add(Me.Butt2_ABC_OK)
        Me.TabABC2.Controls.Add(Me.Radlsdl)
        Me.TabABC2.Controls.Add(Me.Radwlhx)
        Me.TabABC2.Controls.Add(Me.Radlszz)
        Me.TabABC2.Controls.Add(Me.Radwlsw)
        Me.TabABC2.Location = New System.Drawing.Point(4, 22)
        Me.TabABC2.Name = "TabABC2"
        Me.TabABC2.Size = New System.Drawing.Size(1031, 40)
        Me.TabABC2.TabIndex = 6
        Me.TabABC2.Text = "选科双ABC分析"
        '
        'Butt_abc2_help
        '
        Me.Butt_abc2_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_abc2_help.Location = New System.Drawing.Point(978, 11)
        Me.Butt_abc2_help.Name = "Butt_abc2_help"
        Me.Butt_abc2_help.Size = New System.Drawing.Size(46, 21)
        Me.Butt_abc2_help.TabIndex = 24
        Me.Butt_abc2_help.Text = "帮助"
        Me.Butt_abc2_help.UseVisualStyleBackColor = True
        '
        'Butt2_ABC_OUT
        '
        Me.Butt2_ABC_OUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt2_ABC_OUT.Enabled = False
        Me.Butt2_ABC_OUT.Location = New System.Drawing.Point(926, 11)
        Me.Butt2_ABC_OUT.Name = "Butt2_ABC_OUT"
        Me.Butt2_ABC_OUT.Size = New System.Drawing.Size(46, 21)
        Me.Butt2_ABC_OUT.TabIndex = 21
        Me.Butt2_ABC_OUT.Text = "导出"
        Me.Butt2_ABC_OUT.UseVisualStyleBackColor = True
        '
        'Butt2_ABC_OK
        '
        Me.Butt2_ABC_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt2_ABC_OK.Enabled = False
        Me.Butt2_ABC_OK.Location = New System.Drawing.Point(879, 11)
        Me.Butt2_ABC_OK.Name = "Butt2_ABC_OK"
        Me.Butt2_ABC_OK.Size = New System.Drawing.Size(46, 21)
        Me.Butt2_ABC_OK.TabIndex = 20
        Me.Butt2_ABC_OK.Text = "确定"
        Me.Butt2_ABC_OK.UseVisualStyleBackColor = True
        '
        'Radlsdl
        '
        Me.Radlsdl.AutoSize = True
        Me.Radlsdl.Location = New System.Drawing.Point(234, 13)
        Me.Radlsdl.Name = "Radlsdl"
        Me.Radlsdl.Size = New System.Drawing.Size(77, 16)
        Me.Radlsdl.TabIndex = 19
        Me.Radlsdl.Text = "历史+地理"
        Me.Radlsdl.UseVisualStyleBackColor = True
        '
        'Radwlhx
        '
        Me.Radwlhx.AutoSize = True
        Me.Radwlhx.Location = New System.Drawing.Point(22, 13)
        Me.Radwlhx.Name = "Radwlhx"
        Me.Radwlhx.Size = New System.Drawing.Size(77, 16)
        Me.Radwlhx.TabIndex = 16
        Me.Radwlhx.Text = "物理+化学"
        Me.Radwlhx.UseVisualStyleBackColor = True
        '
        'Radlszz
        '
        Me.Radlszz.AutoSize = True
        Me.Radlszz.Location = New System.Drawing.Point(340, 13)
        Me.Radlszz.Name = "Radlszz"
        Me.Radlszz.Size = New System.Drawing.Size(77, 16)
        Me.Radlszz.TabIndex = 17
        Me.Radlszz.Text = "历史+政治"
        Me.Radlszz.UseVisualStyleBackColor = True
        '
        'Radwlsw
        '
        Me.Radwlsw.AutoSize = True
        Me.Radwlsw.Location = New System.Drawing.Point(128, 13)
        Me.Radwlsw.Name = "Radwlsw"
        Me.Radwlsw.Size = New System.Drawing.Size(77, 16)
        Me.Radwlsw.TabIndex = 18
        Me.Radwlsw.Text = "物理+生物"
        Me.Radwlsw.UseVisualStyleBackColor = True
        '
        'Tab4A
        '
        Me.Tab4A.Controls.Add(Me.Butt_4A_HELP)
        Me.Tab4A.Controls.Add(Me.Butt_4A_OUT)
        Me.Tab4A.Controls.Add(Me.Butt_1A_OK)
        Me.Tab4A.Controls.Add(Me.Butt_4A_OK)
        Me.Tab4A.Location = New System.Drawing.Point(4, 22)
        Me.Tab4A.Name = "Tab4A"
        Me.Tab4A.Size = New System.Drawing.Size(1031, 40)
        Me.Tab4A.TabIndex = 9
        Me.Tab4A.Text = "4A分析"
        Me.Tab4A.UseVisualStyleBackColor = True
        '
        'Butt_4A_HELP
        '
        Me.Butt_4A_HELP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_4A_HELP.Location = New System.Drawing.Point(978, 11)
        Me.Butt_4A_HELP.Name = "Butt_4A_HELP"
        Me.Butt_4A_HELP.Size = New System.Drawing.Size(46, 21)
        Me.Butt_4A_HELP.TabIndex = 30
        Me.Butt_4A_HELP.Text = "帮助"
        Me.Butt_4A_HELP.UseVisualStyleBackColor = True
        '
        'Butt_4A_OUT
        '
        Me.Butt_4A_OUT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_4A_OUT.Location = New System.Drawing.Point(926, 11)
        Me.Butt_4A_OUT.Name = "Butt_4A_OUT"
        Me.Butt_4A_OUT.Size = New System.Drawing.Size(46, 21)
        Me.Butt_4A_OUT.TabIndex = 29
        Me.Butt_4A_OUT.Text = "导出"
        Me.Butt_4A_OUT.UseVisualStyleBackColor = True
        '
        'Butt_1A_OK
        '
        Me.Butt_1A_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_1A_OK.Location = New System.Drawing.Point(781, 11)
        Me.Butt_1A_OK.Name = "Butt_1A_OK"
        Me.Butt_1A_OK.Size = New System.Drawing.Size(64, 21)
        Me.Butt_1A_OK.TabIndex = 28
        Me.Butt_1A_OK.Text = "确定1A"
        Me.Butt_1A_OK.UseVisualStyleBackColor = True
        '
        'Butt_4A_OK
        '
        Me.Butt_4A_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_4A_OK.Enabled = False
        Me.Butt_4A_OK.Location = New System.Drawing.Point(861, 11)
        Me.Butt_4A_OK.Name = "Butt_4A_OK"
        Me.Butt_4A_OK.Size = New System.Drawing.Size(64, 21)
        Me.Butt_4A_OK.TabIndex = 28
        Me.Butt_4A_OK.Text = "确定4A"
        Me.Butt_4A_OK.UseVisualStyleBackColor = True
        '
        'Tabby
        '
        Me.Tabby.BackColor = System.Drawing.Color.White
        Me.Tabby.Controls.Add(Me.Text_byf)
        Me.Tabby.Controls.Add(Me.Label6)
        Me.Tabby.Controls.Add(Me.Label11)
        Me.Tabby.Controls.Add(Me.Label5)
        Me.Tabby.Controls.Add(Me.Butt_by_help)
        Me.Tabby.Controls.Add(Me.Butt_6_mx_out)
        Me.Tabby.Controls.Add(Me.Butt_6_out)
        Me.Tabby.Controls.Add(Me.Butt_6_ok)
        Me.Tabby.Controls.Add(Me.Text_2hxf)
        Me.Tabby.Controls.Add(Me.Text_1hxf)
        Me.Tabby.Location = New System.Drawing.Point(4, 22)
        Me.Tabby.Name = "Tabby"
        Me.Tabby.Size = New System.Drawing.Size(1031, 40)
        Me.Tabby.TabIndex = 3
        Me.Tabby.Text = "达线分析"
        '
        'Text_byf
        '
        Me.Text_byf.Location = New System.Drawing.Point(408, 11)
        Me.Text_byf.Name = "Text_byf"
        Me.Text_byf.Size = New System.Drawing.Size(43, 21)
        Me.Text_byf.TabIndex = 0
        Me.Text_byf.Text = "15"
        Me.Text_byf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(352, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(167, 12)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "比二本低         分为边缘生"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(157, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "二本划线分"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "一本划线分"
        '
        'Butt_by_help
        '
        Me.Butt_by_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_by_help.Location = New System.Drawing.Point(978, 11)
        Me.Butt_by_help.Name = "Butt_by_help"
        Me.Butt_by_help.Size = New System.Drawing.Size(46, 21)
        Me.Butt_by_help.TabIndex = 23
        Me.Butt_by_help.Text = "帮助"
        Me.Butt_by_help.UseVisualStyleBackColor = True
        '
        'Butt_6_mx_out
        '
        Me.Butt_6_mx_out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_6_mx_out.Enabled = False
        Me.Butt_6_mx_out.Location = New System.Drawing.Point(899, 11)
        Me.Butt_6_mx_out.Name = "Butt_6_mx_out"
        Me.Butt_6_mx_out.Size = New System.Drawing.Size(77, 21)
        Me.Butt_6_mx_out.TabIndex = 23
        Me.Butt_6_mx_out.Text = "导出明细表"
        Me.Butt_6_mx_out.UseVisualStyleBackColor = True
        '
        'Butt_6_out
        '
        Me.Butt_6_out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_6_out.Enabled = False
        Me.Butt_6_out.Location = New System.Drawing.Point(820, 11)
        Me.Butt_6_out.Name = "Butt_6_out"
        Me.Butt_6_out.Size = New System.Drawing.Size(77, 21)
        Me.Butt_6_out.TabIndex = 23
        Me.Butt_6_out.Text = "导出汇总表"
        Me.Butt_6_out.UseVisualStyleBackColor = True
        '
        'Butt_6_ok
        '
        Me.Butt_6_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_6_ok.Enabled = False
        Me.Butt_6_ok.Location = New System.Drawing.Point(772, 11)
        Me.Butt_6_ok.Name = "Butt_6_ok"
        Me.Butt_6_ok.Size = New System.Drawing.Size(46, 21)
        Me.Butt_6_ok.TabIndex = 22
        Me.Butt_6_ok.Text = "确定"
        Me.Butt_6_ok.UseVisualStyleBackColor = True
        '
        'Text_2hxf
        '
        Me.Text_2hxf.Location = New System.Drawing.Point(224, 11)
        Me.Text_2hxf.Name = "Text_2hxf"
        Me.Text_2hxf.Size = New System.Drawing.Size(50, 21)
        Me.Text_2hxf.TabIndex = 0
        Me.Text_2hxf.Text = "310"
        Me.Text_2hxf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Text_1hxf
        '
        Me.Text_1hxf.Location = New System.Drawing.Point(78, 11)
        Me.Text_1hxf.Name = "Text_1hxf"
        Me.Text_1hxf.Size = New System.Drawing.Size(50, 21)
        Me.Text_1hxf.TabIndex = 0
        Me.Text_1hxf.Text = "350"
        Me.Text_1hxf.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Tabyx
        '
        Me.Tabyx.BackColor = System.Drawing.Color.White
        Me.Tabyx.Controls.Add(Me.Check_ys)
        Me.Tabyx.Controls.Add(Me.前N名)
        Me.Tabyx.Controls.Add(Me.Butt_ys_help)
        Me.Tabyx.Controls.Add(Me.Butt_ys_out)
        Me.Tabyx.Controls.Add(Me.Butt_ys_ok)
        Me.Tabyx.Controls.Add(Me.Text_ys)
        Me.Tabyx.Location = New System.Drawing.Point(4, 22)
        Me.Tabyx.Name = "Tabyx"
        Me.Tabyx.Size = New System.Drawing.Size(1031, 40)
        Me.Tabyx.TabIndex = 4
        Me.Tabyx.Text = "优秀生名单"
        '
        'Check_ys
        '
        Me.Check_ys.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Check_ys.AutoSize = True
        Me.Check_ys.Location = New System.Drawing.Point(798, 15)
        Me.Check_ys.Name = "Check_ys"
        Me.Check_ys.Size = New System.Drawing.Size(72, 16)
        Me.Check_ys.TabIndex = 30
        Me.Check_ys.Text = "仅语数外"
        Me.Check_ys.UseVisualStyleBackColor = True
        '
        'Rad_xx
        '
        Me.Rad_xx.AutoSize = True
        Me.Rad_xx.Location = New System.Drawing.Point(726, 36)
        Me.Rad_xx.Name = "Rad_xx"
        Me.Rad_xx.Size = New System.Drawing.Size(47, 16)
        Me.Rad_xx.TabIndex = 29
        Me.Rad_xx.Text = "本校"
        Me.Rad_xx.UseVisualStyleBackColor = True
        '
        'Rad_xQ
        '
        Me.Rad_xQ.AutoSize = True
        Me.Rad_xQ.Location = New System.Drawing.Point(659, 36)
        Me.Rad_xQ.Name = "Rad_xQ"
        Me.Rad_xQ.Size = New System.Drawing.Size(47, 16)
        Me.Rad_xQ.TabIndex = 29
        Me.Rad_xQ.Text = "本县"
        Me.Rad_xQ.UseVisualStyleBackColor = True
        '
        'Rad_s
        '
        Me.Rad_s.AutoSize = True
        Me.Rad_s.Checked = True
        Me.Rad_s.Location = New System.Drawing.Point(592, 36)
        Me.Rad_s.Name = "Rad_s"
        Me.Rad_s.Size = New System.Drawing.Size(47, 16)
        Me.Rad_s.TabIndex = 29
        Me.Rad_s.TabStop = True
        Me.Rad_s.Text = "本市"
        Me.Rad_s.UseVisualStyleBackColor = True
        '
        '前N名
        '
        Me.前N名.AutoSize = True
        Me.前N名.Location = New System.Drawing.Point(60, 15)
        Me.前N名.Name = "前N名"
        Me.前N名.Size = New System.Drawing.Size(35, 12)
        Me.前N名.TabIndex = 28
        Me.前N名.Text = "前N名"
        '
        'Butt_ys_help
        '
        Me.Butt_ys_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ys_help.Location = New System.Drawing.Point(977, 13)
        Me.Butt_ys_help.Name = "Butt_ys_help"
        Me.Butt_ys_help.Size = New System.Drawing.Size(46, 21)
        Me.Butt_ys_help.TabIndex = 27
        Me.Butt_ys_help.Text = "帮助"
        Me.Butt_ys_help.UseVisualStyleBackColor = True
        '
        'Butt_ys_out
        '
        Me.Butt_ys_out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ys_out.Enabled = False
        Me.Butt_ys_out.Location = New System.Drawing.Point(926, 13)
        Me.Butt_ys_out.Name = "Butt_ys_out"
        Me.Butt_ys_out.Size = New System.Drawing.Size(46, 21)
        Me.Butt_ys_out.TabIndex = 26
        Me.Butt_ys_out.Text = "导出"
        Me.Butt_ys_out.UseVisualStyleBackColor = True
        '
        'Butt_ys_ok
        '
        Me.Butt_ys_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ys_ok.Enabled = False
        Me.Butt_ys_ok.Location = New System.Drawing.Point(876, 13)
        Me.Butt_ys_ok.Name = "Butt_ys_ok"
        Me.Butt_ys_ok.Size = New System.Drawing.Size(46, 21)
        Me.Butt_ys_ok.TabIndex = 25
        Me.Butt_ys_ok.Text = "确定"
        Me.Butt_ys_ok.UseVisualStyleBackColor = True
        '
        'Text_ys
        '
        Me.Text_ys.Location = New System.Drawing.Point(101, 11)
        Me.Text_ys.Name = "Text_ys"
        Me.Text_ys.Size = New System.Drawing.Size(81, 21)
        Me.Text_ys.TabIndex = 0
        Me.Text_ys.Text = "100"
        '
        'TabCX
        '
        Me.TabCX.BackColor = System.Drawing.Color.White
        Me.TabCX.Controls.Add(Me.Butt_cx_help)
        Me.TabCX.Controls.Add(Me.Butt_cx_out)
        Me.TabCX.Controls.Add(Me.Butt_cx_ok)
        Me.TabCX.Controls.Add(Me.Label9)
        Me.TabCX.Controls.Add(Me.Label8)
        Me.TabCX.Controls.Add(Me.Label7)
        Me.TabCX.Controls.Add(Me.Text_cx_xm)
        Me.TabCX.Controls.Add(Me.Com_cx_xx)
        Me.TabCX.Controls.Add(Me.Com_cx_xq)
        Me.TabCX.Location = New System.Drawing.Point(4, 22)
        Me.TabCX.Name = "TabCX"
        Me.TabCX.Size = New System.Drawing.Size(1031, 40)
        Me.TabCX.TabIndex = 7
        Me.TabCX.Text = "学生成绩查询"
        '
        'Butt_cx_help
        '
        Me.Butt_cx_help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_cx_help.Location = New System.Drawing.Point(978, 11)
        Me.Butt_cx_help.Name = "Butt_cx_help"
        Me.Butt_cx_help.Size = New System.Drawing.Size(46, 21)
        Me.Butt_cx_help.TabIndex = 30
        Me.Butt_cx_help.Text = "帮助"
        Me.Butt_cx_help.UseVisualStyleBackColor = True
        '
        'Butt_cx_out
        '
        Me.Butt_cx_out.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_cx_out.Enabled = False
        Me.Butt_cx_out.Location = New System.Drawing.Point(926, 11)
        Me.Butt_cx_out.Name = "Butt_cx_out"
        Me.Butt_cx_out.Size = New System.Drawing.Size(46, 21)
        Me.Butt_cx_out.TabIndex = 29
        Me.Butt_cx_out.Text = "导出"
        Me.Butt_cx_out.UseVisualStyleBackColor = True
        '
        'Butt_cx_ok
        '
        Me.Butt_cx_ok.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_cx_ok.Enabled = False
        Me.Butt_cx_ok.Location = New System.Drawing.Point(879, 11)
        Me.Butt_cx_ok.Name = "Butt_cx_ok"
        Me.Butt_cx_ok.Size = New System.Drawing.Size(46, 21)
        Me.Butt_cx_ok.TabIndex = 28
        Me.Butt_cx_ok.Text = "确定"
        Me.Butt_cx_ok.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(429, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(113, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "姓名（或其中部分）"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(204, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "学校"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "县区"
        '
        'Text_cx_xm
        '
        Me.Text_cx_xm.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.Text_cx_xm.Location = New System.Drawing.Point(548, 11)
        Me.Text_cx_xm.Name = "Text_cx_xm"
        Me.Text_cx_xm.Size = New System.Drawing.Size(155, 21)
        Me.Text_cx_xm.TabIndex = 2
        '
        'Com_cx_xx
        '
        Me.Com_cx_xx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_cx_xx.FormattingEnabled = True
        Me.Com_cx_xx.Location = New System.Drawing.Point(249, 11)
        Me.Com_cx_xx.Name = "Com_cx_xx"
        Me.Com_cx_xx.Size = New System.Drawing.Size(164, 20)
        Me.Com_cx_xx.TabIndex = 1
        '
        'Com_cx_xq
        '
        Me.Com_cx_xq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_cx_xq.FormattingEnabled = True
        Me.Com_cx_xq.Location = New System.Drawing.Point(64, 11)
        Me.Com_cx_xq.Name = "Com_cx_xq"
        Me.Com_cx_xq.Size = New System.Drawing.Size(112, 20)
        Me.Com_cx_xq.TabIndex = 0
        '
        'OUTCJ
        '
        Me.OUTCJ.Location = New System.Drawing.Point(4, 22)
        Me.OUTCJ.Name = "OUTCJ"
        Me.OUTCJ.Padding = New System.Windows.Forms.Padding(3)
        Me.OUTCJ.Size = New System.Drawing.Size(1031, 40)
        Me.OUTCJ.TabIndex = 10
        Me.OUTCJ.Text = "导出成绩"
        Me.OUTCJ.UseVisualStyleBackColor = True
        '
        'TabYT
        '
        Me.TabYT.BackColor = System.Drawing.Color.White
        Me.TabYT.Location = New System.Drawing.Point(4, 22)
        Me.TabYT.Name = "TabYT"
        Me.TabYT.Size = New System.Drawing.Size(1031, 40)
        Me.TabYT.TabIndex = 5
        Me.TabYT.Text = "研讨"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 1045.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 66)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1045, 73)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.G2WL)
        Me.GroupBox1.Controls.Add(Me.Rad_xx)
        Me.GroupBox1.Controls.Add(Me.Check_hwj)
        Me.GroupBox1.Controls.Add(Me.Rad_xQ)
        Me.GroupBox1.Controls.Add(Me.Rad_s)
        Me.GroupBox1.Controls.Add(Me.Com_dsq)
        Me.GroupBox1.Controls.Add(Me.PanKL)
        Me.GroupBox1.Controls.Add(Me.Lab_dsq)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Com_MC)
        Me.GroupBox1.Controls.Add(Me.ComJC)
        Me.GroupBox1.Controls.Add(Me.Com_NJ)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1039, 67)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "公共选项"
        '
        'G2WL
        '
        Me.G2WL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.G2WL.AutoSize = True
        Me.G2WL.Enabled = False
        Me.G2WL.Location = New System.Drawing.Point(918, 43)
        Me.G2WL.Name = "G2WL"
        Me.G2WL.Size = New System.Drawing.Size(96, 16)
        Me.G2WL.TabIndex = 10
        Me.G2WL.Text = "高二文理取反"
        Me.G2WL.UseVisualStyleBackColor = True
        '
        'Check_hwj
        '
        Me.Check_hwj.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Check_hwj.AutoSize = True
        Me.Check_hwj.Enabled = False
        Me.Check_hwj.Location = New System.Drawing.Point(918, 20)
        Me.Check_hwj.Name = "Check_hwj"
        Me.Check_hwj.Size = New System.Drawing.Size(108, 16)
        Me.Check_hwj.TabIndex = 10
        Me.Check_hwj.Text = "学校分析含往届"
        Me.Check_hwj.UseVisualStyleBackColor = True
        '
        'Com_dsq
        '
        Me.Com_dsq.FormattingEnabled = True
        Me.Com_dsq.Items.AddRange(New Object() {"宿迁市", "连云港市", "徐州市", "淮安市"})
        Me.Com_dsq.Location = New System.Drawing.Point(27, 34)
        Me.Com_dsq.Name = "Com_dsq"
        Me.Com_dsq.Size = New System.Drawing.Size(57, 20)
        Me.Com_dsq.TabIndex = 9
        Me.Com_dsq.Visible = False
        '
        'PanKL
        '
        Me.PanKL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanKL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanKL.Controls.Add(Me.Rad3)
        Me.PanKL.Controls.Add(Me.Rad0)
        Me.PanKL.Controls.Add(Me.Rad1)
        Me.PanKL.Controls.Add(Me.Rad2)
        Me.PanKL.Enabled = False
        Me.PanKL.Location = New System.Drawing.Point(790, 19)
        Me.PanKL.Name = "PanKL"
        Me.PanKL.Size = New System.Drawing.Size(107, 42)
        Me.PanKL.TabIndex = 8
        '
        'Rad3
        '
        Me.Rad3.AutoSize = True
        Me.Rad3.Location = New System.Drawing.Point(5, 23)
        Me.Rad3.Name = "Rad3"
        Me.Rad3.Size = New System.Drawing.Size(47, 16)
        Me.Rad3.TabIndex = 0
        Me.Rad3.Text = "体艺"
        Me.Rad3.UseVisualStyleBackColor = True
        '
        'Rad0
        '
        Me.Rad0.AutoSize = True
        Me.Rad0.Location = New System.Drawing.Point(5, 5)
        Me.Rad0.Name = "Rad0"
        Me.Rad0.Size = New System.Drawing.Size(47, 16)
        Me.Rad0.TabIndex = 0
        Me.Rad0.Text = "全部"
        Me.Rad0.UseVisualStyleBackColor = True
        '
        'Rad1
        '
        Me.Rad1.AutoSize = True
        Me.Rad1.Location = New System.Drawing.Point(54, 5)
        Me.Rad1.Name = "Rad1"
        Me.Rad1.Size = New System.Drawing.Size(47, 16)
        Me.Rad1.TabIndex = 0
        Me.Rad1.Text = "文科"
        Me.Rad1.UseVisualStyleBackColor = True
        '
        'Rad2
        '
        Me.Rad2.AutoSize = True
        Me.Rad2.Location = New System.Drawing.Point(53, 23)
        Me.Rad2.Name = "Rad2"
        Me.Rad2.Size = New System.Drawing.Size(47, 16)
        Me.Rad2.TabIndex = 0
        Me.Rad2.Text = "理科"
        Me.Rad2.UseVisualStyleBackColor = True
        '
        'Lab_dsq
        '
        Me.Lab_dsq.AutoSize = True
        Me.Lab_dsq.Location = New System.Drawing.Point(25, 19)
        Me.Lab_dsq.Name = "Lab_dsq"
        Me.Lab_dsq.Size = New System.Drawing.Size(41, 12)
        Me.Lab_dsq.TabIndex = 4
        Me.Lab_dsq.Text = "大市区"
        Me.Lab_dsq.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(349, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "考试名称"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "毕业年度"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(203, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "年级/学期"
        '
        'Com_MC
        '
        Me.Com_MC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_MC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Com_MC.FormattingEnabled = True
        Me.Com_MC.Location = New System.Drawing.Point(351, 34)
        Me.Com_MC.Name = "Com_MC"
        Me.Com_MC.Size = New System.Drawing.Size(223, 20)
        Me.Com_MC.TabIndex = 3
        '
        'ComJC
        '
        Me.ComJC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComJC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComJC.FormattingEnabled = True
        Me.ComJC.Location = New System.Drawing.Point(104, 34)
        Me.ComJC.Name = "ComJC"
        Me.ComJC.Size = New System.Drawing.Size(95, 20)
        Me.ComJC.TabIndex = 1
        '
        'Com_NJ
        '
        Me.Com_NJ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Com_NJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Com_NJ.FormattingEnabled = True
        Me.Com_NJ.Items.AddRange(New Object() {"高中", "初中", "小学"})
        Me.Com_NJ.Location = New System.Drawing.Point(205, 34)
        Me.Com_NJ.Name = "Com_NJ"
        Me.Com_NJ.Size = New System.Drawing.Size(138, 20)
        Me.Com_NJ.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Prog)
        Me.Panel1.Controls.Add(Me.LabFZ)
        Me.Panel1.Controls.Add(Me.LabDate)
        Me.Panel1.Controls.Add(Me.LabLM)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 463)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1045, 58)
        Me.Panel1.TabIndex = 6
        '
        'Prog
        '
        Me.Prog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Prog.Location = New System.Drawing.Point(10, 50)
        Me.Prog.Name = "Prog"
        Me.Prog.Size = New System.Drawing.Size(1035, 5)
        Me.Prog.TabIndex = 1
        '
        'LabFZ
        '
        Me.LabFZ.AutoSize = True
        Me.LabFZ.Location = New System.Drawing.Point(444, 11)
        Me.LabFZ.Name = "LabFZ"
        Me.LabFZ.Size = New System.Drawing.Size(65, 12)
        Me.LabFZ.TabIndex = 0
        Me.LabFZ.Text = "考试单位："
        '
        'LabDate
        '
        Me.LabDate.AutoSize = True
        Me.LabDate.Location = New System.Drawing.Point(31, 11)
        Me.LabDate.Name = "LabDate"
        Me.LabDate.Size = New System.Drawing.Size(65, 12)
        Me.LabDate.TabIndex = 0
        Me.LabDate.Text = "考试日期："
        '
        'LabLM
        '
        Me.LabLM.AutoSize = True
        Me.LabLM.Location = New System.Drawing.Point(31, 35)
        Me.LabLM.Name = "LabLM"
        Me.LabLM.Size = New System.Drawing.Size(65, 12)
        Me.LabLM.TabIndex = 0
        Me.LabLM.Text = "上报栏目："
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("黑体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(398, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(253, 29)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "成绩数据基本分析"
        '
        '报表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1049, 523)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "报表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "报表"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitC.Panel1.ResumeLayout(False)
        Me.SplitC.Panel2.ResumeLayout(False)
        CType(Me.SplitC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitC.ResumeLayout(False)
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabC.ResumeLayout(False)
        Me.TabFSD.ResumeLayout(False)
        Me.TabFSD.PerformLayout()
        Me.TabJF.ResumeLayout(False)
        Me.TabJF.PerformLayout()
        Me.Tabjf2.ResumeLayout(False)
        Me.TabABC1.ResumeLayout(False)
        Me.TabABC1.PerformLayout()
        Me.TabABC2.ResumeLayout(False)
        Me.TabABC2.PerformLayout()
        Me.Tab4A.ResumeLayout(False)
        Me.Tabby.ResumeLayout(False)
        Me.Tabby.PerformLayout()
        Me.Tabyx.ResumeLayout(False)
        Me.Tabyx.PerformLayout()
        Me.TabCX.ResumeLayout(False)
        Me.TabCX.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanKL.ResumeLayout(False)
        Me.PanKL.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
