<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataConfig
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataConfig))
        Me.DataConfig1 = New iExcel.DataConfig()
        Me.SuspendLayout()
        '
        'DataConfig1
        '
        Me.DataConfig1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataConfig1.Location = New System.Drawing.Point(0, 0)
        Me.DataConfig1.Name = "DataConfig1"
        Me.DataConfig1.Size = New System.Drawing.Size(814, 381)
        Me.DataConfig1.TabIndex = 0
        '
        'frmDataConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(814, 381)
        Me.Controls.Add(Me.DataConfig1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDataConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "数据配置"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataConfig1 As iExcel.DataConfig

End Class
