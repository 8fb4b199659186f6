Partial Class frmMainBasicData

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainBasicData))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TBRefresh = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.TBCheck = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TBNew = New System.Windows.Forms.ToolStripButton
        Me.TBModify = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.TBQuery = New System.Windows.Forms.ToolStripButton
        Me.TBDel = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButtonOK = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.TBConfig = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButtonExcel = New System.Windows.Forms.ToolStripButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TreeView = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.CheckBoxActive = New System.Windows.Forms.CheckBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.MtSplitter1 = New MT.WindowsUI.MTSplitter
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutButton = New System.Windows.Forms.TableLayoutPanel
        Me.LinkLabelNew = New System.Windows.Forms.LinkLabel
        Me.LinkLabelMod = New System.Windows.Forms.LinkLabel
        Me.LinkLabelQuery = New System.Windows.Forms.LinkLabel
        Me.PanelDegradado1 = New System.Windows.Forms.Panel
        Me.DVData = New System.Windows.Forms.DataGridView
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseallotherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutButton.SuspendLayout()
        CType(Me.DVData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TBRefresh, Me.ToolStripSeparator5, Me.TBCheck, Me.ToolStripSeparator1, Me.TBNew, Me.TBModify, Me.ToolStripSeparator3, Me.TBQuery, Me.TBDel, Me.ToolStripSeparator6, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton7, Me.ToolStripButtonOK, Me.ToolStripButton12, Me.ToolStripLabel1, Me.ToolStripButton3, Me.TBConfig, Me.ToolStripSeparator2, Me.ToolStripButtonExcel})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TBRefresh
        '
        Me.TBRefresh.Image = CType(resources.GetObject("TBRefresh.Image"), System.Drawing.Image)
        Me.TBRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBRefresh.Name = "TBRefresh"
        Me.TBRefresh.Size = New System.Drawing.Size(79, 22)
        Me.TBRefresh.Text = " 刷新 "
        Me.TBRefresh.ToolTipText = "重新读取列表"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'TBCheck
        '
        Me.TBCheck.Image = CType(resources.GetObject("TBCheck.Image"), System.Drawing.Image)
        Me.TBCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBCheck.Name = "TBCheck"
        Me.TBCheck.Size = New System.Drawing.Size(55, 22)
        Me.TBCheck.Text = "全选"
        Me.TBCheck.ToolTipText = "增加或去掉勾选列"
        Me.TBCheck.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'TBNew
        '
        Me.TBNew.Image = CType(resources.GetObject("TBNew.Image"), System.Drawing.Image)
        Me.TBNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBNew.Name = "TBNew"
        Me.TBNew.Size = New System.Drawing.Size(55, 22)
        Me.TBNew.Text = "新增"
        Me.TBNew.Visible = False
        '
        'TBModify
        '
        Me.TBModify.Image = CType(resources.GetObject("TBModify.Image"), System.Drawing.Image)
        Me.TBModify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBModify.Name = "TBModify"
        Me.TBModify.Size = New System.Drawing.Size(55, 22)
        Me.TBModify.Text = "修改"
        Me.TBModify.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator3.Visible = False
        '
        'TBQuery
        '
        Me.TBQuery.Image = CType(resources.GetObject("TBQuery.Image"), System.Drawing.Image)
        Me.TBQuery.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBQuery.Name = "TBQuery"
        Me.TBQuery.Size = New System.Drawing.Size(55, 22)
        Me.TBQuery.Text = "查询"
        Me.TBQuery.Visible = False
        '
        'TBDel
        '
        Me.TBDel.Image = CType(resources.GetObject("TBDel.Image"), System.Drawing.Image)
        Me.TBDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBDel.Name = "TBDel"
        Me.TBDel.Size = New System.Drawing.Size(55, 22)
        Me.TBDel.Text = "删除"
        Me.TBDel.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(79, 22)
        Me.ToolStripButton1.Text = "用户角色"
        Me.ToolStripButton1.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(79, 22)
        Me.ToolStripButton2.Text = "用户职位"
        Me.ToolStripButton2.Visible = False
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton7.Text = "改密码"
        Me.ToolStripButton7.Visible = False
        '
        'ToolStripButtonOK
        '
        Me.ToolStripButtonOK.Image = CType(resources.GetObject("ToolStripButtonOK.Image"), System.Drawing.Image)
        Me.ToolStripButtonOK.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOK.Name = "ToolStripButtonOK"
        Me.ToolStripButtonOK.Size = New System.Drawing.Size(55, 22)
        Me.ToolStripButtonOK.Text = "确定"
        Me.ToolStripButtonOK.Visible = False
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(55, 22)
        Me.ToolStripButton12.Text = "帮助"
        Me.ToolStripButton12.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(0, 22)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton3.Text = "SQL"
        Me.ToolStripButton3.Visible = False
        '
        'TBConfig
        '
        Me.TBConfig.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TBConfig.Image = CType(resources.GetObject("TBConfig.Image"), System.Drawing.Image)
        Me.TBConfig.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TBConfig.Name = "TBConfig"
        Me.TBConfig.Size = New System.Drawing.Size(55, 22)
        Me.TBConfig.Text = "配置"
        Me.TBConfig.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonExcel
        '
        Me.ToolStripButtonExcel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButtonExcel.Image = CType(resources.GetObject("ToolStripButtonExcel.Image"), System.Drawing.Image)
        Me.ToolStripButtonExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExcel.Name = "ToolStripButtonExcel"
        Me.ToolStripButtonExcel.Size = New System.Drawing.Size(55, 22)
        Me.ToolStripButtonExcel.Text = "导出"
        Me.ToolStripButtonExcel.ToolTipText = "导出到Excel"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.TreeView)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Controls.Add(Me.LinkLabel3)
        Me.Panel1.Controls.Add(Me.CheckBoxActive)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 54, 0, 0)
        Me.Panel1.Size = New System.Drawing.Size(240, 453)
        Me.Panel1.TabIndex = 1
        Me.Panel1.Visible = False
        '
        'TreeView
        '
        Me.TreeView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView.HideSelection = False
        Me.TreeView.ImageIndex = 1
        Me.TreeView.ImageList = Me.ImageList1
        Me.TreeView.Location = New System.Drawing.Point(0, 54)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.SelectedImageIndex = 0
        Me.TreeView.Size = New System.Drawing.Size(240, 399)
        Me.TreeView.TabIndex = 5
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "open.ico")
        Me.ImageList1.Images.SetKeyName(1, "close.ico")
        Me.ImageList1.Images.SetKeyName(2, "leaf.ico")
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(4, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(190, 21)
        Me.TextBox1.TabIndex = 0
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(202, 8)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabel3.TabIndex = 1
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "查找"
        '
        'CheckBoxActive
        '
        Me.CheckBoxActive.AutoSize = True
        Me.CheckBoxActive.Location = New System.Drawing.Point(4, 31)
        Me.CheckBoxActive.Name = "CheckBoxActive"
        Me.CheckBoxActive.Size = New System.Drawing.Size(108, 16)
        Me.CheckBoxActive.TabIndex = 2
        Me.CheckBoxActive.Text = "是否包括禁用项"
        Me.CheckBoxActive.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(170, 33)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "展开"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(202, 33)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(29, 12)
        Me.LinkLabel2.TabIndex = 4
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "折叠"
        '
        'MtSplitter1
        '
        Me.MtSplitter1.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.MtSplitter1.Location = New System.Drawing.Point(240, 25)
        Me.MtSplitter1.Name = "MtSplitter1"
        Me.MtSplitter1.Size = New System.Drawing.Size(4, 453)
        Me.MtSplitter1.SplitterBorderColor = System.Drawing.Color.Transparent
        Me.MtSplitter1.SplitterDarkColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MtSplitter1.SplitterLightColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MtSplitter1.SplitterPaintAngle = 90.0!
        Me.MtSplitter1.SplitterPointCount = 3
        Me.MtSplitter1.TabIndex = 2
        Me.MtSplitter1.TabStop = False
        Me.MtSplitter1.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.Controls.Add(Me.TableLayoutPanel3)
        Me.Panel3.Controls.Add(Me.TableLayoutButton)
        Me.Panel3.Controls.Add(Me.PanelDegradado1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(244, 25)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(6, 0, 6, 6)
        Me.Panel3.Size = New System.Drawing.Size(556, 124)
        Me.Panel3.TabIndex = 3
        Me.Panel3.Visible = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 7
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.33!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.34!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(6, 8)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(544, 82)
        Me.TableLayoutPanel3.TabIndex = 0
        Me.TableLayoutPanel3.Tag = ""
        '
        'TableLayoutButton
        '
        Me.TableLayoutButton.ColumnCount = 7
        Me.TableLayoutButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.33!))
        Me.TableLayoutButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.33!))
        Me.TableLayoutButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.TableLayoutButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.34!))
        Me.TableLayoutButton.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutButton.Controls.Add(Me.LinkLabelNew, 5, 0)
        Me.TableLayoutButton.Controls.Add(Me.LinkLabelMod, 5, 0)
        Me.TableLayoutButton.Controls.Add(Me.LinkLabelQuery, 5, 0)
        Me.TableLayoutButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutButton.Location = New System.Drawing.Point(6, 90)
        Me.TableLayoutButton.Name = "TableLayoutButton"
        Me.TableLayoutButton.RowCount = 1
        Me.TableLayoutButton.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutButton.Size = New System.Drawing.Size(544, 28)
        Me.TableLayoutButton.TabIndex = 1
        '
        'LinkLabelNew
        '
        Me.LinkLabelNew.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabelNew.AutoSize = True
        Me.LinkLabelNew.Location = New System.Drawing.Point(3, 0)
        Me.LinkLabelNew.Name = "LinkLabelNew"
        Me.LinkLabelNew.Size = New System.Drawing.Size(53, 12)
        Me.LinkLabelNew.TabIndex = 0
        Me.LinkLabelNew.TabStop = True
        Me.LinkLabelNew.Text = "开始查询"
        Me.LinkLabelNew.Visible = False
        '
        'LinkLabelMod
        '
        Me.LinkLabelMod.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabelMod.AutoSize = True
        Me.LinkLabelMod.Location = New System.Drawing.Point(3, 0)
        Me.LinkLabelMod.Name = "LinkLabelMod"
        Me.LinkLabelMod.Size = New System.Drawing.Size(53, 12)
        Me.LinkLabelMod.TabIndex = 1
        Me.LinkLabelMod.TabStop = True
        Me.LinkLabelMod.Text = "保存新增"
        Me.LinkLabelMod.Visible = False
        '
        'LinkLabelQuery
        '
        Me.LinkLabelQuery.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LinkLabelQuery.AutoSize = True
        Me.LinkLabelQuery.Location = New System.Drawing.Point(3, 0)
        Me.LinkLabelQuery.Name = "LinkLabelQuery"
        Me.LinkLabelQuery.Size = New System.Drawing.Size(53, 12)
        Me.LinkLabelQuery.TabIndex = 2
        Me.LinkLabelQuery.TabStop = True
        Me.LinkLabelQuery.Text = "保存修改"
        Me.LinkLabelQuery.Visible = False
        '
        'PanelDegradado1
        '
        Me.PanelDegradado1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelDegradado1.Location = New System.Drawing.Point(6, 0)
        Me.PanelDegradado1.Name = "PanelDegradado1"
        Me.PanelDegradado1.Size = New System.Drawing.Size(544, 8)
        Me.PanelDegradado1.TabIndex = 2
        '
        'DVData
        '
        Me.DVData.AllowUserToAddRows = False
        Me.DVData.AllowUserToDeleteRows = False
        Me.DVData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DVData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DVData.Location = New System.Drawing.Point(244, 149)
        Me.DVData.Name = "DVData"
        Me.DVData.ReadOnly = True
        Me.DVData.RowTemplate.Height = 23
        Me.DVData.Size = New System.Drawing.Size(556, 307)
        Me.DVData.TabIndex = 4
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(244, 149)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(556, 307)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 478)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(800, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(59, 17)
        Me.ToolStripStatusLabel1.Text = "记录数: 0"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.ForeColor = System.Drawing.Color.DarkCyan
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(0, 17)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripMenuItem, Me.CloseallToolStripMenuItem, Me.CloseallotherToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 70)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Image = CType(resources.GetObject("CloseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CloseToolStripMenuItem.Text = "关闭"
        '
        'CloseallToolStripMenuItem
        '
        Me.CloseallToolStripMenuItem.Name = "CloseallToolStripMenuItem"
        Me.CloseallToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CloseallToolStripMenuItem.Text = "关闭所有"
        '
        'CloseallotherToolStripMenuItem
        '
        Me.CloseallotherToolStripMenuItem.Name = "CloseallotherToolStripMenuItem"
        Me.CloseallotherToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.CloseallotherToolStripMenuItem.Text = "关闭其他所有"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'frmMainBasicData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.DVData)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.MtSplitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMainBasicData"
        Me.TabPageContextMenuStrip = Me.ContextMenuStrip1
        Me.TabText = "基础数据"
        Me.Text = "基础数据"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutButton.ResumeLayout(False)
        Me.TableLayoutButton.PerformLayout()
        CType(Me.DVData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Mono's ErrorProvider puts a hidden icon window beside each control it marks, in the control's
    ''' parent; in the panel's table that window would take a cell and shift every field after it,
    ''' so it goes to the panel itself.
    ''' </summary>
    Private Sub TableLayoutPanel3_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles TableLayoutPanel3.ControlAdded
        If e.Control.GetType.Name = "ErrorWindow" Then
            ' It is moved once the ErrorProvider has finished placing it.
            BeginInvoke(New MethodInvoker(Sub()
                                              Panel3.Controls.Add(e.Control)
                                              e.Control.BringToFront()
                                          End Sub))
        End If
    End Sub

    ''' <summary>
    ''' Saves the add panel as a new row of the object table (element 13 of each control's Tag,
    ''' keyed by element 14, a key made by AddNew when no field gives it); a field whose element 15
    ''' is "N" must not repeat a stored value, as in Add_Modify_Data. The new row joins the loaded
    ''' list with its shown texts (element 18, or 7 for a combo whose element 18 is the field), and
    ''' on the tree screens becomes a node under its parent's node.
    ''' </summary>
    Public Sub Add_NEW_Data(ByVal panel As TableLayoutPanel)
        Dim mInsertData() As String = Nothing
        Dim IntStructure As Integer = 0
        Dim mTableName As String = ""
        Dim mKeyName As String = ""
        Dim mShowText As New System.Collections.Generic.Dictionary(Of String, String)
        Try
            Dim mControls As New System.Collections.Generic.List(Of Control)
            For Each c As Control In PanelDegradado1.Controls
                mControls.Add(c)
            Next
            For Each c As Control In panel.Controls
                mControls.Add(c)
            Next
            For Each c As Control In mControls
                If c.Tag Is Nothing Then Continue For
                Dim mstrField() As String = c.Tag.ToString.Split("|")
                Dim mValue As String
                Select Case Microsoft.VisualBasic.Left(c.Name, 4)
                    Case "FIXV", "UITB"
                        mValue = c.Text.Trim
                    Case "UICB"
                        mValue = getComboSelectValue(c)
                        mShowText(If(mstrField(0) = mstrField(18), mstrField(7), mstrField(18))) = c.Text.Trim
                    Case "UICT"
                        mValue = mstrField(mstrField.Length - 1)
                        If mstrField(0) <> mstrField(18) Then mShowText(mstrField(18)) = c.Text.Trim
                    Case "UICK"
                        mValue = getCheckBoxValue(c)
                    Case "UIDT"
                        mValue = getDateTimeValue(c)
                    Case Else
                        Continue For
                End Select
                If mTableName = "" Then
                    mTableName = mstrField(13)
                    mKeyName = mstrField(14)
                End If
                '判断是否需要对该字段数据进行唯一性检查
                If getFieldValueBoo(mTableName, mKeyName, "", mstrField(0), mValue, c, mstrField(15)) = False Then Exit Sub
                ReDim Preserve mInsertData(IntStructure)
                mInsertData(IntStructure) = mstrField(0) & "〓" & mValue
                IntStructure = IntStructure + 1
            Next
            If IntStructure = 0 Then Exit Sub

            Dim mRow As DataRow = AppDB.AddNew(sysParams, mTableName, mKeyName, mInsertData, True, G_WS).Tables(0).Rows(0)

            '加入已读出的数据
            Dim mTableDataSet As DataSet = DVData.Tag
            Dim mNewRow As DataRow = mTableDataSet.Tables(0).NewRow
            For Each col As DataColumn In mRow.Table.Columns
                If mTableDataSet.Tables(0).Columns.Contains(getNowLangValue(col.ColumnName)) Then mNewRow(getNowLangValue(col.ColumnName)) = mRow(col)
            Next
            For Each mShow As System.Collections.Generic.KeyValuePair(Of String, String) In mShowText
                If mTableDataSet.Tables(0).Columns.Contains(getNowLangValue(mShow.Key)) Then mNewRow(getNowLangValue(mShow.Key)) = mShow.Value
            Next
            mTableDataSet.Tables(0).Rows.Add(mNewRow)

            Dim mField As String = ""
            Dim mParent As String = ""
            Select Case mUIID
                Case "1.2.1.1"
                    mField = "DEPARTMENT" : mParent = "DEPARTMENT_PARENT_DEPT"
                Case "1.2.1.3"
                    mField = "PROJECT" : mParent = "PROJECT_PARENT_PRJ"
                Case "1.2.1.6"
                    mField = "HEADSHIP" : mParent = "HEADSHIP_PARENT_HEADSHIP"
                Case "1.2.6.1"
                    mField = "SUBJECTA" : mParent = "SUBJECTA_PARENT_SUBJECT"
                Case "1.2.6.2"
                    mField = "SUBJECTF" : mParent = "SUBJECTF_PARENT_SUBJECT"
                Case "1.2.6.3"
                    mField = "SUBJECTB" : mParent = "SUBJECTB_PARENT_SUBJECT"
            End Select
            If mField <> "" Then
                ' A disabled item gets a node only while disabled items are shown, as in the
                ' tree builders.
                If mRow(mField & "_ACTIVE").ToString <> "N" Or CheckBoxActive.Checked Then
                    mParentNode = Nothing
                    If mRow(mParent).ToString <> "" Then getTraverseNode(TreeView.Nodes, "|" & mRow(mParent).ToString & "|")
                    Dim mNodes As TreeNodeCollection = If(mParentNode Is Nothing, TreeView.Nodes, mParentNode.Nodes)
                    Dim pn As TreeNode = mNodes.Add(mRow(mField & "_ID").ToString, mRow(mField & "_NAME").ToString & "(" & mRow(mField & "_CODE").ToString & ")", 1, 0)
                    pn.Tag = "|" & mRow(mField & "_ID").ToString & "|" & mIntCount.ToString
                    If mRow(mField & "_ACTIVE").ToString = "N" Then pn.ForeColor = System.Drawing.Color.DarkGray
                    mIntCount = mIntCount + 1
                    Me.CheckBoxActive.Text = "是否包括禁用项(总 " & mIntCount & ")"
                    TreeView.SelectedNode = pn
                End If
                '新项目可作为上级
                setTreeControlsUpdate(panel, mTableName)
            Else
                For Each dvRow As DataGridViewRow In DVData.Rows
                    If CType(dvRow.DataBoundItem, DataRowView).Row Is mNewRow Then
                        For Each cell As DataGridViewCell In dvRow.Cells
                            If cell.Visible Then
                                DVData.CurrentCell = cell
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ShowStandardError(ex, "Add_NEW_Data")
        End Try
    End Sub

End Class
