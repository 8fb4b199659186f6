Partial Class DataConfig
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataConfig))
        Me.tabControlMain = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.texteditor1 = New ICSharpCode.TextEditor.TextEditorControl
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBoxObjectDept = New System.Windows.Forms.ComboBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ComboBoxParams = New System.Windows.Forms.ComboBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel11 = New System.Windows.Forms.ToolStripLabel
        Me.TextBoxUIID = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBox11 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBoxTable = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBoxView = New System.Windows.Forms.ToolStripComboBox
        Me.Button1 = New System.Windows.Forms.ToolStripButton
        Me.Button2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ComboBoxField = New System.Windows.Forms.ComboBox
        Me.ComboBoxType = New System.Windows.Forms.ComboBox
        Me.ComboBoxYN = New System.Windows.Forms.ComboBox
        Me.ComboBoxColor = New System.Windows.Forms.ComboBox
        Me.DVMtList = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckedField = New System.Windows.Forms.CheckedListBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Button11 = New System.Windows.Forms.ToolStripButton
        Me.Button19 = New System.Windows.Forms.ToolStripButton
        Me.TextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.Button6 = New System.Windows.Forms.ToolStripButton
        Me.Button18 = New System.Windows.Forms.ToolStripButton
        Me.Button21 = New System.Windows.Forms.ToolStripButton
        Me.Button3 = New System.Windows.Forms.ToolStripButton
        Me.Button4 = New System.Windows.Forms.ToolStripButton
        Me.Button5 = New System.Windows.Forms.ToolStripButton
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.ComboBoxAssData = New System.Windows.Forms.ComboBox
        Me.CBFiled = New System.Windows.Forms.ComboBox
        Me.ComboBoxData = New System.Windows.Forms.ComboBox
        Me.ComboBoxCompare = New System.Windows.Forms.ComboBox
        Me.ComboBoxControl = New System.Windows.Forms.ComboBox
        Me.DVQuery = New System.Windows.Forms.DataGridView
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.Button12 = New System.Windows.Forms.ToolStripButton
        Me.Button20 = New System.Windows.Forms.ToolStripButton
        Me.Button7 = New System.Windows.Forms.ToolStripButton
        Me.Button10 = New System.Windows.Forms.ToolStripButton
        Me.Button9 = New System.Windows.Forms.ToolStripButton
        Me.Button8 = New System.Windows.Forms.ToolStripButton
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.ComboBoxNewControl = New System.Windows.Forms.ComboBox
        Me.ComboBoxFormat = New System.Windows.Forms.ComboBox
        Me.ComboBoxNewField = New System.Windows.Forms.ComboBox
        Me.DVNew = New System.Windows.Forms.DataGridView
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBoxNewTable = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBoxNewKey = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBoxModfield = New System.Windows.Forms.ToolStripComboBox
        Me.Button13 = New System.Windows.Forms.ToolStripButton
        Me.Button22 = New System.Windows.Forms.ToolStripButton
        Me.Button15 = New System.Windows.Forms.ToolStripButton
        Me.Button14 = New System.Windows.Forms.ToolStripButton
        Me.Button17 = New System.Windows.Forms.ToolStripButton
        Me.Button16 = New System.Windows.Forms.ToolStripButton
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.ComboBoxChartField = New System.Windows.Forms.ComboBox
        Me.ComboBoxDataType = New System.Windows.Forms.ComboBox
        Me.ComboBoxChartType = New System.Windows.Forms.ComboBox
        Me.DVChart = New System.Windows.Forms.DataGridView
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip
        Me.Button23 = New System.Windows.Forms.ToolStripButton
        Me.Button25 = New System.Windows.Forms.ToolStripButton
        Me.Button24 = New System.Windows.Forms.ToolStripButton
        Me.Button27 = New System.Windows.Forms.ToolStripButton
        Me.Button26 = New System.Windows.Forms.ToolStripButton
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.DVDel = New System.Windows.Forms.DataGridView
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel8 = New System.Windows.Forms.ToolStripLabel
        Me.TextBox2 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripLabel9 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBoxDelTable = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel10 = New System.Windows.Forms.ToolStripLabel
        Me.ComboBoxDelField = New System.Windows.Forms.ToolStripComboBox
        Me.Button28 = New System.Windows.Forms.ToolStripButton
        Me.Button30 = New System.Windows.Forms.ToolStripButton
        Me.Button29 = New System.Windows.Forms.ToolStripButton
        Me.Button31 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.TextEditorControlDel = New ICSharpCode.TextEditor.TextEditorControl
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Button34 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button33 = New System.Windows.Forms.Button
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button32 = New System.Windows.Forms.Button
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.texteditorXml = New ICSharpCode.TextEditor.TextEditorControl
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel12 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel13 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel15 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripLabel14 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tabControlMain.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DVMtList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DVQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.DVNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.DVChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.DVDel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabControlMain
        '
        Me.tabControlMain.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabControlMain.Controls.Add(Me.TabPage1)
        Me.tabControlMain.Controls.Add(Me.TabPage2)
        Me.tabControlMain.Controls.Add(Me.TabPage3)
        Me.tabControlMain.Controls.Add(Me.TabPage4)
        Me.tabControlMain.Controls.Add(Me.TabPage5)
        Me.tabControlMain.Controls.Add(Me.TabPage6)
        Me.tabControlMain.Controls.Add(Me.TabPage7)
        Me.tabControlMain.Controls.Add(Me.TabPage8)
        Me.tabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControlMain.Location = New System.Drawing.Point(0, 0)
        Me.tabControlMain.Name = "tabControlMain"
        Me.tabControlMain.SelectedIndex = 0
        Me.tabControlMain.Size = New System.Drawing.Size(953, 326)
        Me.tabControlMain.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DataGridView1)
        Me.TabPage1.Controls.Add(Me.texteditor1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.ComboBoxParams)
        Me.TabPage1.Controls.Add(Me.ToolStrip2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(945, 300)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "数据源"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(344, 119)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 23
        Me.DataGridView1.Size = New System.Drawing.Size(141, 66)
        Me.DataGridView1.TabIndex = 83
        Me.DataGridView1.Visible = False
        '
        'texteditor1
        '
        Me.texteditor1.AutoScroll = True
        Me.texteditor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.texteditor1.IsReadOnly = False
        Me.texteditor1.Location = New System.Drawing.Point(3, 28)
        Me.texteditor1.Name = "texteditor1"
        Me.texteditor1.ShowEOLMarkers = True
        Me.texteditor1.ShowSpaces = True
        Me.texteditor1.ShowTabs = True
        Me.texteditor1.Size = New System.Drawing.Size(939, 211)
        Me.texteditor1.TabIndex = 80
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 239)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(939, 58)
        Me.Panel1.TabIndex = 82
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxObjectDept)
        Me.GroupBox1.Controls.Add(Me.CheckBox5)
        Me.GroupBox1.Controls.Add(Me.CheckBox4)
        Me.GroupBox1.Controls.Add(Me.CheckBox3)
        Me.GroupBox1.Controls.Add(Me.CheckBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(163, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(762, 45)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownWidth = 200
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(651, 16)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(96, 20)
        Me.ComboBox4.TabIndex = 12
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownWidth = 200
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(480, 16)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(108, 20)
        Me.ComboBox3.TabIndex = 11
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownWidth = 200
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(260, 16)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(135, 20)
        Me.ComboBox2.TabIndex = 10
        '
        'ComboBoxObjectDept
        '
        Me.ComboBoxObjectDept.DropDownWidth = 200
        Me.ComboBoxObjectDept.FormattingEnabled = True
        Me.ComboBoxObjectDept.Location = New System.Drawing.Point(69, 16)
        Me.ComboBoxObjectDept.Name = "ComboBoxObjectDept"
        Me.ComboBoxObjectDept.Size = New System.Drawing.Size(135, 20)
        Me.ComboBoxObjectDept.TabIndex = 9
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(594, 18)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox5.TabIndex = 8
        Me.CheckBox5.Text = "模板："
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(401, 18)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(84, 16)
        Me.CheckBox4.TabIndex = 7
        Me.CheckBox4.Text = "核算体系："
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(210, 18)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox3.TabIndex = 6
        Me.CheckBox3.Text = "项目："
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(16, 18)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox2.TabIndex = 5
        Me.CheckBox2.Text = "部门："
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(27, 22)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(120, 16)
        Me.CheckBox1.TabIndex = 0
        Me.CheckBox1.Tag = "N"
        Me.CheckBox1.Text = "开启角色对象授权"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboBoxParams
        '
        Me.ComboBoxParams.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxParams.FormattingEnabled = True
        Me.ComboBoxParams.Items.AddRange(New Object() {"$G_SITE", "$G_HS", "$G_USER", "$G_BILL_ID", "$G_DEL_VALUE"})
        Me.ComboBoxParams.Location = New System.Drawing.Point(688, 134)
        Me.ComboBoxParams.Name = "ComboBoxParams"
        Me.ComboBoxParams.Size = New System.Drawing.Size(84, 20)
        Me.ComboBoxParams.TabIndex = 81
        Me.ComboBoxParams.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel11, Me.TextBoxUIID, Me.ToolStripLabel1, Me.ComboBox11, Me.ToolStripLabel2, Me.ComboBoxTable, Me.ToolStripLabel3, Me.ComboBoxView, Me.Button1, Me.Button2, Me.ToolStripButton1})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(939, 25)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripLabel11
        '
        Me.ToolStripLabel11.Name = "ToolStripLabel11"
        Me.ToolStripLabel11.Size = New System.Drawing.Size(37, 22)
        Me.ToolStripLabel11.Text = "UIID:"
        '
        'TextBoxUIID
        '
        Me.TextBoxUIID.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBoxUIID.Name = "TextBoxUIID"
        Me.TextBoxUIID.ReadOnly = True
        Me.TextBoxUIID.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(68, 22)
        Me.ToolStripLabel1.Text = "全局变量："
        '
        'ComboBox11
        '
        Me.ComboBox11.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBox11.Items.AddRange(New Object() {"$G_SITE", "$G_HS", "$G_USER", "$G_BILL_ID", "$G_DEL_VALUE", "$G_YEAR"})
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel2.Text = "参考表："
        '
        'ComboBoxTable
        '
        Me.ComboBoxTable.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxTable.Name = "ComboBoxTable"
        Me.ComboBoxTable.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(68, 22)
        Me.ToolStripLabel3.Text = "参考视图："
        '
        'ComboBoxView
        '
        Me.ComboBoxView.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxView.Name = "ComboBoxView"
        Me.ComboBoxView.Size = New System.Drawing.Size(121, 25)
        '
        'Button1
        '
        Me.Button1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(36, 22)
        Me.Button1.Text = "应用"
        '
        'Button2
        '
        Me.Button2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(36, 22)
        Me.Button2.Text = "保存"
        Me.Button2.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(108, 22)
        Me.ToolStripButton1.Text = "切换为局域网连接"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ComboBoxField)
        Me.TabPage2.Controls.Add(Me.ComboBoxType)
        Me.TabPage2.Controls.Add(Me.ComboBoxYN)
        Me.TabPage2.Controls.Add(Me.ComboBoxColor)
        Me.TabPage2.Controls.Add(Me.DVMtList)
        Me.TabPage2.Controls.Add(Me.CheckedField)
        Me.TabPage2.Controls.Add(Me.ToolStrip1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(945, 300)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "显示设置"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ComboBoxField
        '
        Me.ComboBoxField.DropDownWidth = 230
        Me.ComboBoxField.FormattingEnabled = True
        Me.ComboBoxField.Location = New System.Drawing.Point(659, 128)
        Me.ComboBoxField.Name = "ComboBoxField"
        Me.ComboBoxField.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxField.TabIndex = 109
        Me.ComboBoxField.Visible = False
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownWidth = 200
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Items.AddRange(New Object() {"Text", "Number", "Date", "Other"})
        Me.ComboBoxType.Location = New System.Drawing.Point(515, 128)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxType.TabIndex = 108
        Me.ComboBoxType.Visible = False
        '
        'ComboBoxYN
        '
        Me.ComboBoxYN.DropDownWidth = 100
        Me.ComboBoxYN.FormattingEnabled = True
        Me.ComboBoxYN.Items.AddRange(New Object() {"Y", "N"})
        Me.ComboBoxYN.Location = New System.Drawing.Point(361, 128)
        Me.ComboBoxYN.Name = "ComboBoxYN"
        Me.ComboBoxYN.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxYN.TabIndex = 107
        Me.ComboBoxYN.Visible = False
        '
        'ComboBoxColor
        '
        Me.ComboBoxColor.DropDownWidth = 200
        Me.ComboBoxColor.FormattingEnabled = True
        Me.ComboBoxColor.Location = New System.Drawing.Point(207, 128)
        Me.ComboBoxColor.Name = "ComboBoxColor"
        Me.ComboBoxColor.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxColor.TabIndex = 106
        Me.ComboBoxColor.Visible = False
        '
        'DVMtList
        '
        Me.DVMtList.AllowUserToAddRows = False
        Me.DVMtList.AllowUserToDeleteRows = False
        Me.DVMtList.AllowUserToResizeColumns = False
        Me.DVMtList.AllowUserToResizeRows = False
        Me.DVMtList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DVMtList.BackgroundColor = System.Drawing.Color.White
        Me.DVMtList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DVMtList.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DVMtList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DVMtList.Location = New System.Drawing.Point(3, 28)
        Me.DVMtList.Name = "DVMtList"
        Me.DVMtList.RowHeadersVisible = False
        Me.DVMtList.RowTemplate.Height = 23
        Me.DVMtList.Size = New System.Drawing.Size(939, 269)
        Me.DVMtList.TabIndex = 105
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(101, 26)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.CopyToolStripMenuItem.Text = "复制"
        '
        'CheckedField
        '
        Me.CheckedField.FormattingEnabled = True
        Me.CheckedField.Location = New System.Drawing.Point(340, 87)
        Me.CheckedField.Name = "CheckedField"
        Me.CheckedField.Size = New System.Drawing.Size(142, 84)
        Me.CheckedField.TabIndex = 110
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Button11, Me.Button19, Me.TextBox1, Me.Button6, Me.Button18, Me.Button21, Me.Button3, Me.Button4, Me.Button5})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(939, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Button11
        '
        Me.Button11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(60, 22)
        Me.Button11.Text = "获取数据"
        '
        'Button19
        '
        Me.Button19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), System.Drawing.Image)
        Me.Button19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(60, 22)
        Me.Button19.Text = "增加辅数"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 25)
        Me.TextBox1.Text = "8"
        '
        'Button6
        '
        Me.Button6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(60, 22)
        Me.Button6.Text = "自动宽度"
        '
        'Button18
        '
        Me.Button18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(36, 22)
        Me.Button18.Text = "删除"
        '
        'Button21
        '
        Me.Button21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), System.Drawing.Image)
        Me.Button21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(60, 22)
        Me.Button21.Text = "全部删除"
        '
        'Button3
        '
        Me.Button3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(36, 22)
        Me.Button3.Text = "增加"
        '
        'Button4
        '
        Me.Button4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(36, 22)
        Me.Button4.Text = "应用"
        '
        'Button5
        '
        Me.Button5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(36, 22)
        Me.Button5.Text = "保存"
        Me.Button5.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ComboBoxAssData)
        Me.TabPage3.Controls.Add(Me.CBFiled)
        Me.TabPage3.Controls.Add(Me.ComboBoxData)
        Me.TabPage3.Controls.Add(Me.ComboBoxCompare)
        Me.TabPage3.Controls.Add(Me.ComboBoxControl)
        Me.TabPage3.Controls.Add(Me.DVQuery)
        Me.TabPage3.Controls.Add(Me.ToolStrip3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(945, 300)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "查询配置"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ComboBoxAssData
        '
        Me.ComboBoxAssData.DropDownWidth = 200
        Me.ComboBoxAssData.FormattingEnabled = True
        Me.ComboBoxAssData.Items.AddRange(New Object() {"=", "<>", ">", ">=", "<", "<=", "like", "not like", "in", "not in"})
        Me.ComboBoxAssData.Location = New System.Drawing.Point(162, 115)
        Me.ComboBoxAssData.Name = "ComboBoxAssData"
        Me.ComboBoxAssData.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxAssData.TabIndex = 108
        Me.ComboBoxAssData.Visible = False
        '
        'CBFiled
        '
        Me.CBFiled.DropDownWidth = 200
        Me.CBFiled.FormattingEnabled = True
        Me.CBFiled.Items.AddRange(New Object() {"=", "<>", ">", ">=", "<", "<=", "like", "not like", "in", "not in"})
        Me.CBFiled.Location = New System.Drawing.Point(670, 115)
        Me.CBFiled.Name = "CBFiled"
        Me.CBFiled.Size = New System.Drawing.Size(121, 20)
        Me.CBFiled.TabIndex = 107
        Me.CBFiled.Visible = False
        '
        'ComboBoxData
        '
        Me.ComboBoxData.DropDownWidth = 200
        Me.ComboBoxData.FormattingEnabled = True
        Me.ComboBoxData.Items.AddRange(New Object() {"Normal", "HeadshipTree", "DepartmentTree", "ProjectTree"})
        Me.ComboBoxData.Location = New System.Drawing.Point(289, 115)
        Me.ComboBoxData.Name = "ComboBoxData"
        Me.ComboBoxData.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxData.TabIndex = 106
        Me.ComboBoxData.Visible = False
        '
        'ComboBoxCompare
        '
        Me.ComboBoxCompare.DropDownWidth = 200
        Me.ComboBoxCompare.FormattingEnabled = True
        Me.ComboBoxCompare.Items.AddRange(New Object() {"=", "<>", ">", ">=", "<", "<=", "like", "not like", "in", "not in"})
        Me.ComboBoxCompare.Location = New System.Drawing.Point(543, 115)
        Me.ComboBoxCompare.Name = "ComboBoxCompare"
        Me.ComboBoxCompare.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxCompare.TabIndex = 105
        Me.ComboBoxCompare.Visible = False
        '
        'ComboBoxControl
        '
        Me.ComboBoxControl.DropDownWidth = 200
        Me.ComboBoxControl.FormattingEnabled = True
        Me.ComboBoxControl.Items.AddRange(New Object() {"TextBox", "CombBox", "SupperCombBox", "ComboTree", "DateTime", "CheckBox"})
        Me.ComboBoxControl.Location = New System.Drawing.Point(416, 115)
        Me.ComboBoxControl.Name = "ComboBoxControl"
        Me.ComboBoxControl.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxControl.TabIndex = 104
        Me.ComboBoxControl.Visible = False
        '
        'DVQuery
        '
        Me.DVQuery.AllowUserToAddRows = False
        Me.DVQuery.AllowUserToDeleteRows = False
        Me.DVQuery.AllowUserToResizeColumns = False
        Me.DVQuery.AllowUserToResizeRows = False
        Me.DVQuery.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DVQuery.BackgroundColor = System.Drawing.Color.White
        Me.DVQuery.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DVQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DVQuery.Location = New System.Drawing.Point(0, 25)
        Me.DVQuery.Name = "DVQuery"
        Me.DVQuery.RowHeadersVisible = False
        Me.DVQuery.RowTemplate.Height = 23
        Me.DVQuery.Size = New System.Drawing.Size(945, 275)
        Me.DVQuery.TabIndex = 103
        '
        'ToolStrip3
        '
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Button12, Me.Button20, Me.Button7, Me.Button10, Me.Button9, Me.Button8})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(945, 25)
        Me.ToolStrip3.TabIndex = 1
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'Button12
        '
        Me.Button12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(60, 22)
        Me.Button12.Text = "获取数据"
        '
        'Button20
        '
        Me.Button20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(60, 22)
        Me.Button20.Text = "增加辅数"
        '
        'Button7
        '
        Me.Button7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(36, 22)
        Me.Button7.Text = "增加"
        '
        'Button10
        '
        Me.Button10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(36, 22)
        Me.Button10.Text = "删除"
        '
        'Button9
        '
        Me.Button9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(36, 22)
        Me.Button9.Text = "应用"
        '
        'Button8
        '
        Me.Button8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(36, 22)
        Me.Button8.Text = "保存"
        Me.Button8.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ComboBoxNewControl)
        Me.TabPage4.Controls.Add(Me.ComboBoxFormat)
        Me.TabPage4.Controls.Add(Me.ComboBoxNewField)
        Me.TabPage4.Controls.Add(Me.DVNew)
        Me.TabPage4.Controls.Add(Me.ToolStrip4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(945, 300)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "新增修改配置"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'ComboBoxNewControl
        '
        Me.ComboBoxNewControl.DropDownWidth = 200
        Me.ComboBoxNewControl.FormattingEnabled = True
        Me.ComboBoxNewControl.Items.AddRange(New Object() {"TextBox", "CombBox", "ComboTree", "DateTime", "CheckBox", "FixedValue"})
        Me.ComboBoxNewControl.Location = New System.Drawing.Point(318, 115)
        Me.ComboBoxNewControl.Name = "ComboBoxNewControl"
        Me.ComboBoxNewControl.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxNewControl.TabIndex = 124
        Me.ComboBoxNewControl.Visible = False
        '
        'ComboBoxFormat
        '
        Me.ComboBoxFormat.DropDownWidth = 200
        Me.ComboBoxFormat.FormattingEnabled = True
        Me.ComboBoxFormat.Items.AddRange(New Object() {"Normal", "HeadshipTree", "DepartmentTree", "ProjectTree"})
        Me.ComboBoxFormat.Location = New System.Drawing.Point(445, 115)
        Me.ComboBoxFormat.Name = "ComboBoxFormat"
        Me.ComboBoxFormat.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxFormat.TabIndex = 123
        Me.ComboBoxFormat.Visible = False
        '
        'ComboBoxNewField
        '
        Me.ComboBoxNewField.DropDownWidth = 200
        Me.ComboBoxNewField.FormattingEnabled = True
        Me.ComboBoxNewField.Items.AddRange(New Object() {"Normal", "HeadshipTree", "DepartmentTree", "ProjectTree"})
        Me.ComboBoxNewField.Location = New System.Drawing.Point(622, 115)
        Me.ComboBoxNewField.Name = "ComboBoxNewField"
        Me.ComboBoxNewField.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxNewField.TabIndex = 122
        Me.ComboBoxNewField.Visible = False
        '
        'DVNew
        '
        Me.DVNew.AllowUserToAddRows = False
        Me.DVNew.AllowUserToDeleteRows = False
        Me.DVNew.AllowUserToResizeColumns = False
        Me.DVNew.AllowUserToResizeRows = False
        Me.DVNew.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DVNew.BackgroundColor = System.Drawing.Color.White
        Me.DVNew.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DVNew.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DVNew.Location = New System.Drawing.Point(0, 25)
        Me.DVNew.Name = "DVNew"
        Me.DVNew.RowHeadersVisible = False
        Me.DVNew.RowTemplate.Height = 23
        Me.DVNew.Size = New System.Drawing.Size(945, 275)
        Me.DVNew.TabIndex = 121
        '
        'ToolStrip4
        '
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.ComboBoxNewTable, Me.ToolStripLabel5, Me.ToolStripLabel6, Me.ComboBoxNewKey, Me.ToolStripLabel7, Me.ComboBoxModfield, Me.Button13, Me.Button22, Me.Button15, Me.Button14, Me.Button17, Me.Button16})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(945, 25)
        Me.ToolStrip4.TabIndex = 1
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel4.Text = "目标表："
        '
        'ComboBoxNewTable
        '
        Me.ComboBoxNewTable.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxNewTable.Name = "ComboBoxNewTable"
        Me.ComboBoxNewTable.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(0, 22)
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        Me.ToolStripLabel6.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripLabel6.Text = "目标表主键："
        '
        'ComboBoxNewKey
        '
        Me.ComboBoxNewKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxNewKey.Name = "ComboBoxNewKey"
        Me.ComboBoxNewKey.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(68, 22)
        Me.ToolStripLabel7.Text = "修改取数："
        '
        'ComboBoxModfield
        '
        Me.ComboBoxModfield.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxModfield.Name = "ComboBoxModfield"
        Me.ComboBoxModfield.Size = New System.Drawing.Size(121, 25)
        '
        'Button13
        '
        Me.Button13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(60, 22)
        Me.Button13.Text = "获取数据"
        '
        'Button22
        '
        Me.Button22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button22.Image = CType(resources.GetObject("Button22.Image"), System.Drawing.Image)
        Me.Button22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(60, 22)
        Me.Button22.Text = "增加辅数"
        '
        'Button15
        '
        Me.Button15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(36, 22)
        Me.Button15.Text = "增加"
        '
        'Button14
        '
        Me.Button14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(36, 22)
        Me.Button14.Text = "删除"
        '
        'Button17
        '
        Me.Button17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(36, 22)
        Me.Button17.Text = "应用"
        '
        'Button16
        '
        Me.Button16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(36, 22)
        Me.Button16.Text = "保存"
        Me.Button16.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.ComboBoxChartField)
        Me.TabPage5.Controls.Add(Me.ComboBoxDataType)
        Me.TabPage5.Controls.Add(Me.ComboBoxChartType)
        Me.TabPage5.Controls.Add(Me.DVChart)
        Me.TabPage5.Controls.Add(Me.ToolStrip5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(945, 300)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "图表配置"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'ComboBoxChartField
        '
        Me.ComboBoxChartField.DropDownWidth = 200
        Me.ComboBoxChartField.FormattingEnabled = True
        Me.ComboBoxChartField.Items.AddRange(New Object() {"BarChart", "LineChart", "PieChart"})
        Me.ComboBoxChartField.Location = New System.Drawing.Point(353, 114)
        Me.ComboBoxChartField.Name = "ComboBoxChartField"
        Me.ComboBoxChartField.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxChartField.TabIndex = 117
        Me.ComboBoxChartField.Visible = False
        '
        'ComboBoxDataType
        '
        Me.ComboBoxDataType.DropDownWidth = 200
        Me.ComboBoxDataType.FormattingEnabled = True
        Me.ComboBoxDataType.Items.AddRange(New Object() {"SumValue", "SumCount"})
        Me.ComboBoxDataType.Location = New System.Drawing.Point(607, 114)
        Me.ComboBoxDataType.Name = "ComboBoxDataType"
        Me.ComboBoxDataType.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxDataType.TabIndex = 116
        Me.ComboBoxDataType.Visible = False
        '
        'ComboBoxChartType
        '
        Me.ComboBoxChartType.DropDownWidth = 200
        Me.ComboBoxChartType.FormattingEnabled = True
        Me.ComboBoxChartType.Items.AddRange(New Object() {"BarChart", "LineChart", "PieChart"})
        Me.ComboBoxChartType.Location = New System.Drawing.Point(480, 114)
        Me.ComboBoxChartType.Name = "ComboBoxChartType"
        Me.ComboBoxChartType.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxChartType.TabIndex = 115
        Me.ComboBoxChartType.Visible = False
        '
        'DVChart
        '
        Me.DVChart.AllowUserToAddRows = False
        Me.DVChart.AllowUserToDeleteRows = False
        Me.DVChart.AllowUserToResizeColumns = False
        Me.DVChart.AllowUserToResizeRows = False
        Me.DVChart.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DVChart.BackgroundColor = System.Drawing.Color.White
        Me.DVChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DVChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DVChart.Location = New System.Drawing.Point(0, 25)
        Me.DVChart.Name = "DVChart"
        Me.DVChart.RowHeadersVisible = False
        Me.DVChart.RowTemplate.Height = 23
        Me.DVChart.Size = New System.Drawing.Size(945, 275)
        Me.DVChart.TabIndex = 114
        '
        'ToolStrip5
        '
        Me.ToolStrip5.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Button23, Me.Button25, Me.Button24, Me.Button27, Me.Button26})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(945, 25)
        Me.ToolStrip5.TabIndex = 1
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'Button23
        '
        Me.Button23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button23.Image = CType(resources.GetObject("Button23.Image"), System.Drawing.Image)
        Me.Button23.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(60, 22)
        Me.Button23.Text = "获取数据"
        '
        'Button25
        '
        Me.Button25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(36, 22)
        Me.Button25.Text = "增加"
        '
        'Button24
        '
        Me.Button24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(36, 22)
        Me.Button24.Text = "删除"
        '
        'Button27
        '
        Me.Button27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button27.Image = CType(resources.GetObject("Button27.Image"), System.Drawing.Image)
        Me.Button27.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(36, 22)
        Me.Button27.Text = "应用"
        '
        'Button26
        '
        Me.Button26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button26.Image = CType(resources.GetObject("Button26.Image"), System.Drawing.Image)
        Me.Button26.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(36, 22)
        Me.Button26.Text = "保存"
        Me.Button26.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.DVDel)
        Me.TabPage6.Controls.Add(Me.ToolStrip6)
        Me.TabPage6.Controls.Add(Me.TextEditorControlDel)
        Me.TabPage6.Location = New System.Drawing.Point(4, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(945, 300)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "删除配置"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'DVDel
        '
        Me.DVDel.AllowUserToAddRows = False
        Me.DVDel.AllowUserToDeleteRows = False
        Me.DVDel.AllowUserToResizeColumns = False
        Me.DVDel.AllowUserToResizeRows = False
        Me.DVDel.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DVDel.BackgroundColor = System.Drawing.Color.White
        Me.DVDel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DVDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DVDel.Location = New System.Drawing.Point(0, 138)
        Me.DVDel.Name = "DVDel"
        Me.DVDel.RowHeadersVisible = False
        Me.DVDel.RowTemplate.Height = 23
        Me.DVDel.Size = New System.Drawing.Size(945, 162)
        Me.DVDel.TabIndex = 130
        '
        'ToolStrip6
        '
        Me.ToolStrip6.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel8, Me.TextBox2, Me.ToolStripLabel9, Me.ComboBoxDelTable, Me.ToolStripLabel10, Me.ComboBoxDelField, Me.Button28, Me.Button30, Me.Button29, Me.Button31, Me.ToolStripButton2})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 113)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(945, 25)
        Me.ToolStrip6.TabIndex = 1
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripLabel8
        '
        Me.ToolStripLabel8.Name = "ToolStripLabel8"
        Me.ToolStripLabel8.Size = New System.Drawing.Size(100, 22)
        Me.ToolStripLabel8.Text = "删除语句(变量)："
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 25)
        Me.TextBox2.Text = "$G_DEL_VALUE"
        '
        'ToolStripLabel9
        '
        Me.ToolStripLabel9.Name = "ToolStripLabel9"
        Me.ToolStripLabel9.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel9.Text = "目标表："
        '
        'ComboBoxDelTable
        '
        Me.ComboBoxDelTable.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxDelTable.Name = "ComboBoxDelTable"
        Me.ComboBoxDelTable.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStripLabel10
        '
        Me.ToolStripLabel10.Name = "ToolStripLabel10"
        Me.ToolStripLabel10.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripLabel10.Text = "目标表主键："
        '
        'ComboBoxDelField
        '
        Me.ComboBoxDelField.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComboBoxDelField.Name = "ComboBoxDelField"
        Me.ComboBoxDelField.Size = New System.Drawing.Size(121, 25)
        '
        'Button28
        '
        Me.Button28.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), System.Drawing.Image)
        Me.Button28.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(60, 22)
        Me.Button28.Text = "获取数据"
        '
        'Button30
        '
        Me.Button30.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button30.Image = CType(resources.GetObject("Button30.Image"), System.Drawing.Image)
        Me.Button30.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(36, 22)
        Me.Button30.Text = "增加"
        '
        'Button29
        '
        Me.Button29.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button29.Image = CType(resources.GetObject("Button29.Image"), System.Drawing.Image)
        Me.Button29.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(36, 22)
        Me.Button29.Text = "删除"
        '
        'Button31
        '
        Me.Button31.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Button31.Image = CType(resources.GetObject("Button31.Image"), System.Drawing.Image)
        Me.Button31.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(36, 22)
        Me.Button31.Text = "保存"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripButton2.Text = "举例"
        '
        'TextEditorControlDel
        '
        Me.TextEditorControlDel.AutoScroll = True
        Me.TextEditorControlDel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextEditorControlDel.IsReadOnly = False
        Me.TextEditorControlDel.Location = New System.Drawing.Point(0, 0)
        Me.TextEditorControlDel.Name = "TextEditorControlDel"
        Me.TextEditorControlDel.ShowEOLMarkers = True
        Me.TextEditorControlDel.ShowSpaces = True
        Me.TextEditorControlDel.ShowTabs = True
        Me.TextEditorControlDel.Size = New System.Drawing.Size(945, 113)
        Me.TextEditorControlDel.TabIndex = 129
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Button34)
        Me.TabPage7.Controls.Add(Me.Label4)
        Me.TabPage7.Controls.Add(Me.Button33)
        Me.TabPage7.Controls.Add(Me.TextBox5)
        Me.TabPage7.Controls.Add(Me.Label3)
        Me.TabPage7.Controls.Add(Me.TextBox4)
        Me.TabPage7.Controls.Add(Me.Label2)
        Me.TabPage7.Controls.Add(Me.Button32)
        Me.TabPage7.Controls.Add(Me.TextBox3)
        Me.TabPage7.Controls.Add(Me.Label1)
        Me.TabPage7.Location = New System.Drawing.Point(4, 4)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(945, 300)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "报表配置"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(213, 113)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(98, 20)
        Me.Button34.TabIndex = 24
        Me.Button34.Text = "打开编辑"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(332, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(329, 12)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "如果您安装了 Crystal Report 2008 可以直接点击打开编辑 "
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(39, 163)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(86, 23)
        Me.Button33.TabIndex = 22
        Me.Button33.Text = "保存"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(102, 112)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(95, 21)
        Me.TextBox5.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(37, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "报表版本："
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(102, 72)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(380, 21)
        Me.TextBox4.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "报表名称："
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(488, 30)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(34, 20)
        Me.Button32.TabIndex = 17
        Me.Button32.Text = "..."
        Me.Button32.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(102, 31)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(380, 21)
        Me.TextBox3.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(37, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "报表文件："
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.texteditorXml)
        Me.TabPage8.Controls.Add(Me.ToolStrip7)
        Me.TabPage8.Location = New System.Drawing.Point(4, 4)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(945, 300)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "数据批量导入"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'texteditorXml
        '
        Me.texteditorXml.AutoScroll = True
        Me.texteditorXml.Dock = System.Windows.Forms.DockStyle.Fill
        Me.texteditorXml.IsReadOnly = False
        Me.texteditorXml.Location = New System.Drawing.Point(0, 25)
        Me.texteditorXml.Name = "texteditorXml"
        Me.texteditorXml.ShowEOLMarkers = True
        Me.texteditorXml.ShowSpaces = True
        Me.texteditorXml.ShowTabs = True
        Me.texteditorXml.Size = New System.Drawing.Size(945, 275)
        Me.texteditorXml.TabIndex = 56
        '
        'ToolStrip7
        '
        Me.ToolStrip7.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel12, Me.ToolStripComboBox1, Me.ToolStripLabel13, Me.ToolStripComboBox2, Me.ToolStripLabel15, Me.ToolStripComboBox3, Me.ToolStripLabel14, Me.ToolStripButton7, Me.ToolStripButton3, Me.ToolStripButton4})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(945, 25)
        Me.ToolStrip7.TabIndex = 57
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'ToolStripLabel12
        '
        Me.ToolStripLabel12.Name = "ToolStripLabel12"
        Me.ToolStripLabel12.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel12.Text = "目标表："
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(200, 25)
        '
        'ToolStripLabel13
        '
        Me.ToolStripLabel13.Name = "ToolStripLabel13"
        Me.ToolStripLabel13.Size = New System.Drawing.Size(80, 22)
        Me.ToolStripLabel13.Text = "目标表主键："
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(160, 25)
        '
        'ToolStripLabel15
        '
        Me.ToolStripLabel15.Name = "ToolStripLabel15"
        Me.ToolStripLabel15.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel15.Text = "插入行："
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(160, 25)
        '
        'ToolStripLabel14
        '
        Me.ToolStripLabel14.Name = "ToolStripLabel14"
        Me.ToolStripLabel14.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel14.Text = "       "
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripButton7.Text = "保存"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripButton3.Text = "范例"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton4.Text = "全部产生"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DataConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabControlMain)
        Me.Name = "DataConfig"
        Me.Size = New System.Drawing.Size(953, 326)
        Me.tabControlMain.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DVMtList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.DVQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.DVNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.DVChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.DVDel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
