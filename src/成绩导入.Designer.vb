<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 成绩导入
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(成绩导入))
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.LView = New System.Windows.Forms.ListView()
        Me.vField = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.VFZ = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FZmax = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Butt_ImportCJ = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Butt_OpenExcelFile = New System.Windows.Forms.Button()
        Me.ComSheet = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Butt_outTemp = New System.Windows.Forms.Button()
        Me.ComXQ = New System.Windows.Forms.ComboBox()
        Me.Comnj = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Grid2 = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Grid4 = New System.Windows.Forms.DataGridView()
        Me.Grid3 = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.字段名列表 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.subTit = New System.Windows.Forms.Label()
        Me.mainTit = New System.Windows.Forms.Label()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.Grid4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AllowUserToOrderColumns = True
        Me.Grid.AllowUserToResizeColumns = False
        Me.Grid.AllowUserToResizeRows = False
        Me.Grid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Grid.EnableHeadersVisualStyles = False
        Me.Grid.Location = New System.Drawing.Point(307, 81)
        Me.Grid.MultiSelect = False
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.RowTemplate.Height = 23
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New System.Drawing.Size(472, 199)
        Me.Grid.TabIndex = 2
        '
        'LView
        '
        Me.LView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.vField, Me.VFZ, Me.FZmax})
        Me.LView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LView.FullRowSelect = True
        Me.LView.GridLines = True
        Me.LView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LView.Location = New System.Drawing.Point(5, 81)
        Me.LView.MultiSelect = False
        Me.LView.Name = "LView"
        Me.LView.Size = New System.Drawing.Size(294, 199)
        Me.LView.TabIndex = 4
        Me.LView.UseCompatibleStateImageBehavior = False
        Me.LView.View = System.Windows.Forms.View.Details
        '
        'vField
        '
        Me.vField.Text = "字段名"
        Me.vField.Width = 120
        '
        'VFZ
        '
        Me.VFZ.Text = "卷面分值"
        '
        'FZmax
        '
        Me.FZmax.Text = "学科最高分"
        Me.FZmax.Width = 120
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1114, 614)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.Inset
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 322.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.Grid, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LView, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Grid2, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel5, 2, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Grid3, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel7, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel8, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel9, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label8, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.字段名列表, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label10, 2, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 103)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 195.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1108, 508)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Butt_ImportCJ)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Butt_OpenExcelFile)
        Me.Panel1.Controls.Add(Me.ComSheet)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(307, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(472, 46)
        Me.Panel1.TabIndex = 5
        '
        'Butt_ImportCJ
        '
        Me.Butt_ImportCJ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Butt_ImportCJ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_ImportCJ.Location = New System.Drawing.Point(380, 18)
        Me.Butt_ImportCJ.Name = "Butt_ImportCJ"
        Me.Butt_ImportCJ.Size = New System.Drawing.Size(79, 23)
        Me.Butt_ImportCJ.TabIndex = 5
        Me.Butt_ImportCJ.Text = "数据校验"
        Me.Butt_ImportCJ.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(129, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "工作表"
        '
        'Butt_OpenExcelFile
        '
        Me.Butt_OpenExcelFile.Enabled = False
        Me.Butt_OpenExcelFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_OpenExcelFile.Location = New System.Drawing.Point(12, 18)
        Me.Butt_OpenExcelFile.Name = "Butt_OpenExcelFile"
        Me.Butt_OpenExcelFile.Size = New System.Drawing.Size(105, 23)
        Me.Butt_OpenExcelFile.TabIndex = 1
        Me.Butt_OpenExcelFile.Text = "打开Excel文件"
        Me.Butt_OpenExcelFile.UseVisualStyleBackColor = True
        '
        'ComSheet
        '
        Me.ComSheet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComSheet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComSheet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComSheet.FormattingEnabled = True
        Me.ComSheet.Location = New System.Drawing.Point(174, 19)
        Me.ComSheet.Name = "ComSheet"
        Me.ComSheet.Size = New System.Drawing.Size(192, 20)
        Me.ComSheet.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.Butt_outTemp)
        Me.Panel2.Controls.Add(Me.ComXQ)
        Me.Panel2.Controls.Add(Me.Comnj)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(5, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(294, 46)
        Me.Panel2.TabIndex = 5
        '
        'Butt_outTemp
        '
        Me.Butt_outTemp.Enabled = False
        Me.Butt_outTemp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Butt_outTemp.Location = New System.Drawing.Point(216, 18)
        Me.Butt_outTemp.Name = "Butt_outTemp"
        Me.Butt_outTemp.Size = New System.Drawing.Size(66, 23)
        Me.Butt_outTemp.TabIndex = 7
        Me.Butt_outTemp.Text = "导出模板"
        Me.Butt_outTemp.UseVisualStyleBackColor = True
        '
        'ComXQ
        '
        Me.ComXQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComXQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComXQ.FormattingEnabled = True
        Me.ComXQ.Items.AddRange(New Object() {"第一学期", "第二学期"})
        Me.ComXQ.Location = New System.Drawing.Point(131, 19)
        Me.ComXQ.Name = "ComXQ"
        Me.ComXQ.Size = New System.Drawing.Size(81, 20)
        Me.ComXQ.TabIndex = 6
        '
        'Comnj
        '
        Me.Comnj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Comnj.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Comnj.FormattingEnabled = True
        Me.Comnj.Location = New System.Drawing.Point(35, 19)
        Me.Comnj.Name = "Comnj"
        Me.Comnj.Size = New System.Drawing.Size(63, 20)
        Me.Comnj.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(102, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "学期"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "年级"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RichTextBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(304, 311)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(478, 195)
        Me.Panel3.TabIndex = 7
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(478, 195)
        Me.RichTextBox1.TabIndex = 8
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        '
        'Grid2
        '
        Me.Grid2.AllowUserToAddRows = False
        Me.Grid2.AllowUserToDeleteRows = False
        Me.Grid2.AllowUserToResizeColumns = False
        Me.Grid2.AllowUserToResizeRows = False
        Me.Grid2.BackgroundColor = System.Drawing.Color.White
        Me.Grid2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.Grid2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid2.EnableHeadersVisualStyles = False
        Me.Grid2.Location = New System.Drawing.Point(787, 81)
        Me.Grid2.Name = "Grid2"
        Me.Grid2.ReadOnly = True
        Me.Grid2.RowHeadersVisible = False
        Me.Grid2.RowTemplate.Height = 23
        Me.Grid2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid2.Size = New System.Drawing.Size(316, 199)
        Me.Grid2.TabIndex = 8
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(787, 5)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(316, 46)
        Me.Panel4.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(70, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(185, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "请检查以下汇总表，是否存在问题"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Grid4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(787, 314)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(316, 189)
        Me.Panel5.TabIndex = 9
        '
        'Grid4
        '
        Me.Grid4.AllowUserToAddRows = False
        Me.Grid4.AllowUserToDeleteRows = False
        Me.Grid4.AllowUserToResizeColumns = False
        Me.Grid4.AllowUserToResizeRows = False
        Me.Grid4.BackgroundColor = System.Drawing.Color.White
        Me.Grid4.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.Grid4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid4.EnableHeadersVisualStyles = False
        Me.Grid4.Location = New System.Drawing.Point(0, 0)
        Me.Grid4.Name = "Grid4"
        Me.Grid4.ReadOnly = True
        Me.Grid4.RowHeadersVisible = False
        Me.Grid4.RowTemplate.Height = 23
        Me.Grid4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid4.Size = New System.Drawing.Size(316, 189)
        Me.Grid4.TabIndex = 0
        '
        'Grid3
        '
        Me.Grid3.AllowUserToAddRows = False
        Me.Grid3.AllowUserToDeleteRows = False
        Me.Grid3.AllowUserToResizeColumns = False
        Me.Grid3.AllowUserToResizeRows = False
        Me.Grid3.BackgroundColor = System.Drawing.Color.White
        Me.Grid3.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.Grid3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.Grid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid3.EnableHeadersVisualStyles = False
        Me.Grid3.Location = New System.Drawing.Point(5, 314)
        Me.Grid3.Name = "Grid3"
        Me.Grid3.ReadOnly = True
        Me.Grid3.RowHeadersVisible = False
        Me.Grid3.RowTemplate.Height = 23
        Me.Grid3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid3.Size = New System.Drawing.Size(294, 189)
        Me.Grid3.TabIndex = 10
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(5, 288)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(294, 18)
        Me.Panel7.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(294, 18)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "" &Global.Microsoft.VisualBasic.ChrW(127) & "本次考试数据导入用户表"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(307, 288)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(472, 18)
        Me.Panel8.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(472, 18)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "请认真阅读以下说明及相关事项"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Label7)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(787, 288)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(316, 18)
        Me.Panel9.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(316, 18)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "重号记录表"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(307, 56)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(472, 20)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "成绩明细表"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '字段名列表
        '
        Me.字段名列表.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.字段名列表.Dock = System.Windows.Forms.DockStyle.Fill
        Me.字段名列表.ForeColor = System.Drawing.Color.White
        Me.字段名列表.Location = New System.Drawing.Point(5, 56)
        Me.字段名列表.Name = "字段名列表"
        Me.字段名列表.Size = New System.Drawing.Size(294, 20)
        Me.字段名列表.TabIndex = 14
        Me.字段名列表.Text = "字段名列表"
        Me.字段名列表.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(787, 56)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(316, 20)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "分类汇总表"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.subTit)
        Me.Panel6.Controls.Add(Me.mainTit)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1108, 94)
        Me.Panel6.TabIndex = 1
        '
        'subTit
        '
        Me.subTit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.subTit.ForeColor = System.Drawing.Color.Red
        Me.subTit.Location = New System.Drawing.Point(3, 76)
        Me.subTit.Name = "subTit"
        Me.subTit.Size = New System.Drawing.Size(1096, 12)
        Me.subTit.TabIndex = 9
        Me.subTit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mainTit
        '
        Me.mainTit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.mainTit.Font = New System.Drawing.Font("楷体", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.mainTit.Location = New System.Drawing.Point(9, 32)
        Me.mainTit.Name = "mainTit"
        Me.mainTit.Size = New System.Drawing.Size(1091, 29)
        Me.mainTit.TabIndex = 8
        Me.mainTit.Text = "学生考试成绩导入"
        Me.mainTit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '成绩导入
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1114, 614)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "成绩导入"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "成绩导入"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.Grid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.Grid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents LView As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Butt_OpenExcelFile As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComSheet As System.Windows.Forms.ComboBox
    Friend WithEvents vField As System.Windows.Forms.ColumnHeader
    Friend WithEvents VFZ As System.Windows.Forms.ColumnHeader
    Friend WithEvents Comnj As System.Windows.Forms.ComboBox
    Friend WithEvents ComXQ As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents Text_ksmc As System.Windows.Forms.TextBox
    Friend WithEvents FZmax As System.Windows.Forms.ColumnHeader
    Friend WithEvents Butt_ImportCJ As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Grid2 As System.Windows.Forms.DataGridView
    Friend WithEvents mainTit As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents subTit As System.Windows.Forms.Label
    Friend WithEvents Grid4 As System.Windows.Forms.DataGridView
    Friend WithEvents Grid3 As System.Windows.Forms.DataGridView
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Butt_outTemp As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents 字段名列表 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
