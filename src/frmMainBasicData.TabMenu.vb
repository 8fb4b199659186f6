' Tab context-menu handlers close all documents, all others, or just this one, passing this form's
' Tag to G_Main for the "others" case. When the content is dragged into a floating window, it is
' closed and disposed rather than left floating. ini_DVData styles DVData as a read-only grid with
' whole-row selection.
Imports MT.help.CommandSet
Imports System.ComponentModel
Imports iExcel.process
Imports iExcel.Entity.Message

Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent

    Private Sub CloseallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallToolStripMenuItem.Click
        ''关闭所有
        G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallotherToolStripMenuItem.Click
        ''关闭其它
        G_Main.CloseOtherForm(Me.Tag.ToString)

    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        ''关闭
        Me.Close()

    End Sub

    Private Sub me_DockStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DockStateChanged
        ' A floating state is not kept: the form hides, closes and disposes, with focus given to
        ' G_Main before and after.
        If IsFloat Then
            G_Main.Focus()
            Me.Visible = False
            Me.Close()
            Me.Dispose()
            G_Main.Focus()

        End If
    End Sub

    Private Sub ini_DVData()
        With DVData
            .AllowUserToAddRows = False

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
            .CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
            .BorderStyle = System.Windows.Forms.BorderStyle.None
            .GridColor = Color.FromArgb(213, 213, 213)

            .RowHeadersVisible = False
            ' With MultiSelect False below, a click selects one full row at a time.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToOrderColumns = True
            .MultiSelect = False

            .BackgroundColor = Color.White
            .ReadOnly = True

            .AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(247, 248, 250)

            .DefaultCellStyle.SelectionBackColor = Color.DarkCyan
            .DefaultCellStyle.SelectionForeColor = Color.White

        End With

    End Sub

End Class
