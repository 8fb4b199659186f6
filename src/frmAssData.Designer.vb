<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAssData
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAssData))
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.TreeView = New System.Windows.Forms.TreeView()
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBoxTable = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBoxApp = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.texteditorSql = New ICSharpCode.TextEditor.TextEditorControl()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxQuery = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBoxParent = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxName = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBoxValue = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxType = New System.Windows.Forms.ComboBox()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.ComboBoxTreeViewApp = New iExcel.ComboBoxTreeView()
        Me.PowerComboBoxApp = New iExcel.PowerComboBox()
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(322, 191)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(53, 12)
        Me.LinkLabel1.TabIndex = 144
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "执行测试"
        '
        'TreeView
        '
        Me.TreeView.BackColor = System.Drawing.Color.White
        Me.TreeView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TreeView.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView.HideSelection = False
        Me.TreeView.ImageIndex = 0
        Me.TreeView.ImageList = Me.ImageListTree
        Me.TreeView.Indent = 20
        Me.TreeView.ItemHeight = 18
        Me.TreeView.Location = New System.Drawing.Point(0, 0)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.SelectedImageIndex = 0
        Me.TreeView.ShowLines = False
        Me.TreeView.ShowNodeToolTips = True
        Me.TreeView.Size = New System.Drawing.Size(295, 466)
        Me.TreeView.TabIndex = 143
        '
        'ImageListTree
        '
        Me.ImageListTree.ImageStream = CType(resources.GetObject("ImageListTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTree.Images.SetKeyName(0, "00302.ico")
        Me.ImageListTree.Images.SetKeyName(1, "move to.png")
        Me.ImageListTree.Images.SetKeyName(2, "00303.ico")
        Me.ImageListTree.Images.SetKeyName(3, "2.png")
        Me.ImageListTree.Images.SetKeyName(4, "1.png")
        Me.ImageListTree.Images.SetKeyName(5, "file_apply.png")
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.DarkGray
        Me.Label15.Location = New System.Drawing.Point(652, 114)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 12)
        Me.Label15.TabIndex = 142
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.DarkGray
        Me.Label14.Location = New System.Drawing.Point(385, 114)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 12)
        Me.Label14.TabIndex = 141
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.DarkGray
        Me.Label13.Location = New System.Drawing.Point(652, 73)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 12)
        Me.Label13.TabIndex = 140
        '
        'ComboBoxTable
        '
        Me.ComboBoxTable.DropDownWidth = 200
        Me.ComboBoxTable.FormattingEnabled = True
        Me.ComboBoxTable.Items.AddRange(New Object() {"TextBox", "CombBox", "SupperCombBox", "ComboTree", "DateTime", "CheckBox"})
        Me.ComboBoxTable.Location = New System.Drawing.Point(387, 50)
        Me.ComboBoxTable.Name = "ComboBoxTable"
        Me.ComboBoxTable.Size = New System.Drawing.Size(158, 20)
        Me.ComboBoxTable.TabIndex = 138
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(324, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 139
        Me.Label12.Text = "表名："
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(582, 410)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 23)
        Me.Button1.TabIndex = 137
        Me.Button1.Text = "应用"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.DarkGray
        Me.Label11.Location = New System.Drawing.Point(448, 432)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(29, 12)
        Me.Label11.TabIndex = 136
        Me.Label11.Text = "名称"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.DarkGray
        Me.Label10.Location = New System.Drawing.Point(377, 432)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(17, 12)
        Me.Label10.TabIndex = 135
        Me.Label10.Text = "值"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.DarkGray
        Me.Label9.Location = New System.Drawing.Point(318, 432)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 12)
        Me.Label9.TabIndex = 134
        '
        'ComboBoxApp
        '
        Me.ComboBoxApp.DropDownHeight = 200
        Me.ComboBoxApp.DropDownWidth = 180
        Me.ComboBoxApp.FormattingEnabled = True
        Me.ComboBoxApp.IntegralHeight = False
        Me.ComboBoxApp.Location = New System.Drawing.Point(379, 402)
        Me.ComboBoxApp.Name = "ComboBoxApp"
        Me.ComboBoxApp.Size = New System.Drawing.Size(179, 20)
        Me.ComboBoxApp.TabIndex = 133
        Me.ComboBoxApp.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(317, 405)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 132
        Me.Label8.Text = "效果预览："
        '
        'texteditorSql
        '
        Me.texteditorSql.AutoScroll = True
        Me.texteditorSql.IsReadOnly = False
        Me.texteditorSql.Location = New System.Drawing.Point(387, 165)
        Me.texteditorSql.Name = "texteditorSql"
        Me.texteditorSql.ShowEOLMarkers = True
        Me.texteditorSql.ShowSpaces = True
        Me.texteditorSql.ShowTabs = True
        Me.texteditorSql.Size = New System.Drawing.Size(425, 231)
        Me.texteditorSql.TabIndex = 131
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(322, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 12)
        Me.Label7.TabIndex = 130
        Me.Label7.Text = "参考sql："
        '
        'TextBoxQuery
        '
        Me.TextBoxQuery.Location = New System.Drawing.Point(387, 131)
        Me.TextBoxQuery.Name = "TextBoxQuery"
        Me.TextBoxQuery.Size = New System.Drawing.Size(425, 21)
        Me.TextBoxQuery.TabIndex = 129
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(324, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 128
        Me.Label6.Text = "筛选条件："
        '
        'ComboBoxParent
        '
        Me.ComboBoxParent.DropDownWidth = 200
        Me.ComboBoxParent.Enabled = False
        Me.ComboBoxParent.FormattingEnabled = True
        Me.ComboBoxParent.Location = New System.Drawing.Point(654, 91)
        Me.ComboBoxParent.Name = "ComboBoxParent"
        Me.ComboBoxParent.Size = New System.Drawing.Size(158, 20)
        Me.ComboBoxParent.TabIndex = 126
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(571, 94)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 127
        Me.Label5.Text = "父字段："
        '
        'ComboBoxName
        '
        Me.ComboBoxName.DropDownWidth = 200
        Me.ComboBoxName.FormattingEnabled = True
        Me.ComboBoxName.Items.AddRange(New Object() {"TextBox", "CombBox", "SupperCombBox", "ComboTree", "DateTime", "CheckBox"})
        Me.ComboBoxName.Location = New System.Drawing.Point(387, 91)
        Me.ComboBoxName.Name = "ComboBoxName"
        Me.ComboBoxName.Size = New System.Drawing.Size(158, 20)
        Me.ComboBoxName.TabIndex = 124
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(324, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 125
        Me.Label4.Text = "显示字段："
        '
        'ComboBoxValue
        '
        Me.ComboBoxValue.DropDownWidth = 200
        Me.ComboBoxValue.FormattingEnabled = True
        Me.ComboBoxValue.Items.AddRange(New Object() {"TextBox", "CombBox", "SupperCombBox", "ComboTree", "DateTime", "CheckBox"})
        Me.ComboBoxValue.Location = New System.Drawing.Point(654, 50)
        Me.ComboBoxValue.Name = "ComboBoxValue"
        Me.ComboBoxValue.Size = New System.Drawing.Size(158, 20)
        Me.ComboBoxValue.TabIndex = 122
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(571, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "值字段："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(571, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "类型："
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownWidth = 200
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Items.AddRange(New Object() {"CombBox", "SupperCombBox", "ComboTree", "UIIDGetData"})
        Me.ComboBoxType.Location = New System.Drawing.Point(654, 19)
        Me.ComboBoxType.Name = "ComboBoxType"
        Me.ComboBoxType.Size = New System.Drawing.Size(158, 20)
        Me.ComboBoxType.TabIndex = 120
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(387, 19)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(158, 21)
        Me.TextBoxName.TabIndex = 119
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(326, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 118
        Me.Label1.Text = "名称："
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(734, 410)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(70, 23)
        Me.Cancel.TabIndex = 117
        Me.Cancel.Text = "退出"
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(658, 410)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(70, 23)
        Me.OK.TabIndex = 116
        Me.OK.Text = "增加"
        '
        'ComboBoxTreeViewApp
        '
        Me.ComboBoxTreeViewApp.FormattingEnabled = True
        Me.ComboBoxTreeViewApp.Location = New System.Drawing.Point(379, 402)
        Me.ComboBoxTreeViewApp.Name = "ComboBoxTreeViewApp"
        Me.ComboBoxTreeViewApp.Size = New System.Drawing.Size(121, 20)
        Me.ComboBoxTreeViewApp.TabIndex = 146
        '
        'PowerComboBoxApp
        '
        Me.PowerComboBoxApp.CheckBoxes = False
        Me.PowerComboBoxApp.Checked = System.Windows.Forms.CheckState.Unchecked
        Me.PowerComboBoxApp.DividerFormat = ""
        Me.PowerComboBoxApp.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.PowerComboBoxApp.FormattingEnabled = True
        Me.PowerComboBoxApp.GridColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PowerComboBoxApp.GroupColor = System.Drawing.SystemColors.WindowText
        Me.PowerComboBoxApp.ItemSeparator1 = Global.Microsoft.VisualBasic.ChrW(44)
        Me.PowerComboBoxApp.ItemSeparator2 = Global.Microsoft.VisualBasic.ChrW(38)
        Me.PowerComboBoxApp.Location = New System.Drawing.Point(379, 402)
        Me.PowerComboBoxApp.Name = "PowerComboBoxApp"
        Me.PowerComboBoxApp.Size = New System.Drawing.Size(121, 22)
        Me.PowerComboBoxApp.TabIndex = 145
        '
        'frmAssData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(837, 466)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.TreeView)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ComboBoxTable)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ComboBoxApp)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.texteditorSql)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxQuery)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboBoxParent)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBoxName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxValue)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBoxType)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAssData"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "辅助数据"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents TreeView As System.Windows.Forms.TreeView
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxTable As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxApp As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents texteditorSql As ICSharpCode.TextEditor.TextEditorControl
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxQuery As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxParent As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxName As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxType As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents PowerComboBoxApp As iExcel.PowerComboBox
    Friend WithEvents ComboBoxTreeViewApp As iExcel.ComboBoxTreeView
End Class
