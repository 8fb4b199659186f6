''' <summary>
''' The trial dialog: this copy runs as a trial; a licence (me.sn, read by frmMain.check_right at
''' the next start) is bound to this machine's hardware number, shown here.
''' </summary>
Public Class frmShiYong

    Private Sub frmShiYong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBoxHardNo.Text = getHardNo()
    End Sub

End Class
