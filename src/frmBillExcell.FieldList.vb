Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''2.设置独立单元格字段：增加一个字段和它的单元格
    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        ErrorProvider1.Clear()
        If TextBox1.Text.Trim = "" Then
            ErrorProvider1.SetError(TextBox1, "字段名称不能为空！")
            TextBox1.Focus()
            Exit Sub
        End If
        If TextBoxSingle.Text.Trim = "" Then
            ErrorProvider1.SetError(TextBoxSingle, "字段值所处单元格不能为空，请点击Excel单元格选择！")
            Exit Sub
        End If
        ' Columns 字段名 and 字段值所处单元格, read back as Cells(0) and Cells(1) by getQYfield and
        ' saveSheetConfig.
        DataGridView1.Rows.Add(TextBox1.Text.Trim, TextBoxSingle.Text.Trim)
    End Sub

    ''删除所选的字段
    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        Try
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
        Catch ex As Exception

        End Try
        LinkLabel8.Visible = False
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim sName As String = DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString
        Dim sCell As String = DataGridView1.Rows(e.RowIndex).Cells(1).Value.ToString
        ' Selecting the field's cell raises RangeSelectionChanged, which fills the boxes from the
        ' sheet; the row's own name and cell then go back into them.
        WorkbookView.GetLock()
        Try
            WorkbookView.ActiveWorksheet.Cells(sCell).Select()
        Catch ex As Exception

        Finally
            WorkbookView.ReleaseLock()
        End Try
        TextBox1.Text = sName
        TextBoxSingle.Text = sCell
        LinkLabel8.Visible = True
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''结束行：字段为空时结束，或指定的行
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Tag is set once LinkLabel2 has filled the list.
        If ComboBox1.Tag Is Nothing Then Exit Sub
        ComboBox2.Items.Clear()
        If ComboBox1.Text = "指定行：" Then
            ' The end row is typed in as a row number.
            ComboBox2.Text = ""
        Else
            ComboBox2.Items.Add("为空")
            ComboBox2.Text = "为空"
        End If
    End Sub

End Class
