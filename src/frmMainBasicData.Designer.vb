Partial Class frmMainBasicData

    Private Sub InitializeComponent()
        Throw New NotImplementedException()
    End Sub

    Public Sub Add_NEW_Data(ByVal panel As TableLayoutPanel)
        Throw New NotImplementedException()
    End Sub

End Class
