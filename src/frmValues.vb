''' <summary>
''' The values of a cell's fixed drop-down list, one a line.
''' </summary>
Public Class frmValues
    Public mBooOK As Boolean = False

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' One value a line: line breaks are kept as line feeds only, and blank lines at the end are
        ' dropped, so the caller's Split(vbLf) gives exactly the values.
        TextBox1.Text = TextBox1.Text.Replace(vbCr, "").TrimEnd(vbLf.ToCharArray)
        mBooOK = True
        Me.Close()
    End Sub

End Class
