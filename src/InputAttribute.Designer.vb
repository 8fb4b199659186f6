<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputAttribute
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InputAttribute))
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtValue = New ICSharpCode.TextEditor.TextEditorControl
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.gbxResults = New System.Windows.Forms.GroupBox
        Me.rtbResults = New System.Windows.Forms.RichTextBox
        Me.gbxExpression = New System.Windows.Forms.GroupBox
        Me.optValueOnly = New System.Windows.Forms.RadioButton
        Me.optOuterXml = New System.Windows.Forms.RadioButton
        Me.optInnerXml = New System.Windows.Forms.RadioButton
        Me.btnTest = New System.Windows.Forms.Button
        Me.txtTestExpression = New System.Windows.Forms.TextBox
        Me.gbxResults.SuspendLayout()
        Me.gbxExpression.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(85, 15)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(471, 21)
        Me.txtName.TabIndex = 13
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(466, 178)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(371, 178)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 23)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "确定"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "属性名称："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "属性值："
        '
        'txtValue
        '
        Me.txtValue.AutoScroll = True
        Me.txtValue.Encoding = CType(resources.GetObject("txtValue.Encoding"), System.Text.Encoding)
        Me.txtValue.IsIconBarVisible = False
        Me.txtValue.Location = New System.Drawing.Point(16, 56)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ShowEOLMarkers = True
        Me.txtValue.ShowInvalidLines = False
        Me.txtValue.ShowSpaces = True
        Me.txtValue.ShowTabs = True
        Me.txtValue.ShowVRuler = True
        Me.txtValue.Size = New System.Drawing.Size(559, 112)
        Me.txtValue.TabIndex = 53
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(21, 183)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(71, 12)
        Me.LinkLabel1.TabIndex = 54
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "SQL执行测试"
        Me.LinkLabel1.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(98, 183)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(59, 12)
        Me.LinkLabel2.TabIndex = 55
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "复制Xpath"
        Me.LinkLabel2.Visible = False
        '
        'gbxResults
        '
        Me.gbxResults.Controls.Add(Me.rtbResults)
        Me.gbxResults.Location = New System.Drawing.Point(581, 5)
        Me.gbxResults.Name = "gbxResults"
        Me.gbxResults.Size = New System.Drawing.Size(216, 294)
        Me.gbxResults.TabIndex = 58
        Me.gbxResults.TabStop = False
        Me.gbxResults.Text = "测试结果"
        '
        'rtbResults
        '
        Me.rtbResults.Location = New System.Drawing.Point(6, 18)
        Me.rtbResults.Name = "rtbResults"
        Me.rtbResults.Size = New System.Drawing.Size(204, 270)
        Me.rtbResults.TabIndex = 0
        Me.rtbResults.Text = ""
        '
        'gbxExpression
        '
        Me.gbxExpression.Controls.Add(Me.optValueOnly)
        Me.gbxExpression.Controls.Add(Me.optOuterXml)
        Me.gbxExpression.Controls.Add(Me.optInnerXml)
        Me.gbxExpression.Controls.Add(Me.btnTest)
        Me.gbxExpression.Controls.Add(Me.txtTestExpression)
        Me.gbxExpression.Location = New System.Drawing.Point(16, 207)
        Me.gbxExpression.Name = "gbxExpression"
        Me.gbxExpression.Size = New System.Drawing.Size(559, 92)
        Me.gbxExpression.TabIndex = 57
        Me.gbxExpression.TabStop = False
        Me.gbxExpression.Text = "XPATH计算公式"
        '
        'optValueOnly
        '
        Me.optValueOnly.AutoSize = True
        Me.optValueOnly.Location = New System.Drawing.Point(183, 56)
        Me.optValueOnly.Name = "optValueOnly"
        Me.optValueOnly.Size = New System.Drawing.Size(83, 16)
        Me.optValueOnly.TabIndex = 4
        Me.optValueOnly.Text = "Value Only"
        Me.optValueOnly.UseVisualStyleBackColor = True
        '
        'optOuterXml
        '
        Me.optOuterXml.AutoSize = True
        Me.optOuterXml.Location = New System.Drawing.Point(101, 56)
        Me.optOuterXml.Name = "optOuterXml"
        Me.optOuterXml.Size = New System.Drawing.Size(77, 16)
        Me.optOuterXml.TabIndex = 3
        Me.optOuterXml.Text = "Outer XML"
        Me.optOuterXml.UseVisualStyleBackColor = True
        '
        'optInnerXml
        '
        Me.optInnerXml.AutoSize = True
        Me.optInnerXml.Checked = True
        Me.optInnerXml.Location = New System.Drawing.Point(20, 56)
        Me.optInnerXml.Name = "optInnerXml"
        Me.optInnerXml.Size = New System.Drawing.Size(77, 16)
        Me.optInnerXml.TabIndex = 2
        Me.optInnerXml.TabStop = True
        Me.optInnerXml.Text = "Inner XML"
        Me.optInnerXml.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(465, 56)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(75, 21)
        Me.btnTest.TabIndex = 1
        Me.btnTest.Text = "执行测试"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'txtTestExpression
        '
        Me.txtTestExpression.Location = New System.Drawing.Point(20, 28)
        Me.txtTestExpression.Name = "txtTestExpression"
        Me.txtTestExpression.Size = New System.Drawing.Size(520, 21)
        Me.txtTestExpression.TabIndex = 0
        '
        'InputAttribute
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 306)
        Me.Controls.Add(Me.gbxResults)
        Me.Controls.Add(Me.gbxExpression)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.txtValue)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InputAttribute"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "属性"
        Me.gbxResults.ResumeLayout(False)
        Me.gbxExpression.ResumeLayout(False)
        Me.gbxExpression.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtName As System.Windows.Forms.TextBox
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtValue As ICSharpCode.TextEditor.TextEditorControl
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Private WithEvents gbxResults As System.Windows.Forms.GroupBox
    Private WithEvents rtbResults As System.Windows.Forms.RichTextBox
    Private WithEvents gbxExpression As System.Windows.Forms.GroupBox
    Private WithEvents optValueOnly As System.Windows.Forms.RadioButton
    Private WithEvents optOuterXml As System.Windows.Forms.RadioButton
    Private WithEvents optInnerXml As System.Windows.Forms.RadioButton
    Private WithEvents btnTest As System.Windows.Forms.Button
    Private WithEvents txtTestExpression As System.Windows.Forms.TextBox
End Class
