''' <summary>
''' Chooses the sheets of a bill that are submitted.
''' </summary>
Public Class frmBillExcelSheets
    Inherits Form

    Public mBooOK As Boolean = False
    Friend WithEvents DataGridView1 As DataGridView

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

End Class
