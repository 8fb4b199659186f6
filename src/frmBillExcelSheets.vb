''' <summary>
''' Chooses the sheets of a bill that are submitted: the caller lists every sheet (a tick and its
''' name) in workbook order and reads the ticks back after OK.
''' </summary>
Public Class frmBillExcelSheets
    Public mBooOK As Boolean = False

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' A tick still being edited is taken into its cell first.
        DataGridView1.EndEdit()
        mBooOK = True
        Me.Close()
    End Sub

End Class
