<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReAudit
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxKindName = New System.Windows.Forms.ComboBox()
        Me.ComboBoxKindValue = New System.Windows.Forms.ComboBox()
        Me.CheckBoxLoanPay = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.CheckBoxModify = New System.Windows.Forms.CheckBox()
        Me.CheckBoxAttachment = New System.Windows.Forms.CheckBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "审批类型："
        '
        'ComboBoxKindName
        '
        Me.ComboBoxKindName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKindName.FormattingEnabled = True
        Me.ComboBoxKindName.Items.AddRange(New Object() {"业务审批", "出纳付款", "财务审核", "会计记账"})
        Me.ComboBoxKindName.Location = New System.Drawing.Point(83, 12)
        Me.ComboBoxKindName.Name = "ComboBoxKindName"
        Me.ComboBoxKindName.Size = New System.Drawing.Size(110, 20)
        Me.ComboBoxKindName.TabIndex = 1
        '
        'ComboBoxKindValue
        '
        Me.ComboBoxKindValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKindValue.FormattingEnabled = True
        Me.ComboBoxKindValue.Items.AddRange(New Object() {"APP", "CASH", "ADT", "JZ"})
        Me.ComboBoxKindValue.Location = New System.Drawing.Point(199, 12)
        Me.ComboBoxKindValue.Name = "ComboBoxKindValue"
        Me.ComboBoxKindValue.Size = New System.Drawing.Size(60, 20)
        Me.ComboBoxKindValue.TabIndex = 2
        Me.ComboBoxKindValue.Visible = False
        '
        'CheckBoxLoanPay
        '
        Me.CheckBoxLoanPay.AutoSize = True
        Me.CheckBoxLoanPay.Location = New System.Drawing.Point(206, 14)
        Me.CheckBoxLoanPay.Name = "CheckBoxLoanPay"
        Me.CheckBoxLoanPay.Size = New System.Drawing.Size(72, 16)
        Me.CheckBoxLoanPay.TabIndex = 3
        Me.CheckBoxLoanPay.Text = "借款付款"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(137, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "请勾选审批岗位（可多选）："
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Location = New System.Drawing.Point(12, 60)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(290, 210)
        Me.TreeView1.TabIndex = 5
        '
        'CheckBoxModify
        '
        Me.CheckBoxModify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxModify.AutoSize = True
        Me.CheckBoxModify.Location = New System.Drawing.Point(12, 278)
        Me.CheckBoxModify.Name = "CheckBoxModify"
        Me.CheckBoxModify.Size = New System.Drawing.Size(84, 16)
        Me.CheckBoxModify.TabIndex = 6
        Me.CheckBoxModify.Text = "可修改单据"
        '
        'CheckBoxAttachment
        '
        Me.CheckBoxAttachment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAttachment.AutoSize = True
        Me.CheckBoxAttachment.Location = New System.Drawing.Point(120, 278)
        Me.CheckBoxAttachment.Name = "CheckBoxAttachment"
        Me.CheckBoxAttachment.Size = New System.Drawing.Size(84, 16)
        Me.CheckBoxAttachment.TabIndex = 7
        Me.CheckBoxAttachment.Text = "可增删附件"
        '
        'OK
        '
        Me.OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK.Location = New System.Drawing.Point(126, 304)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(85, 23)
        Me.OK.TabIndex = 8
        Me.OK.Text = "确定(&O)"
        '
        'Cancel
        '
        Me.Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(217, 304)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(85, 23)
        Me.Cancel.TabIndex = 9
        Me.Cancel.Text = "取消(&C)"
        '
        'frmReAudit
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel
        Me.ClientSize = New System.Drawing.Size(314, 339)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.CheckBoxAttachment)
        Me.Controls.Add(Me.CheckBoxModify)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CheckBoxLoanPay)
        Me.Controls.Add(Me.ComboBoxKindValue)
        Me.Controls.Add(Me.ComboBoxKindName)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReAudit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "审批节点"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxKindName As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxKindValue As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxLoanPay As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents CheckBoxModify As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAttachment As System.Windows.Forms.CheckBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancel As System.Windows.Forms.Button
End Class
