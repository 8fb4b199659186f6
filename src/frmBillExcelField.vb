''' <summary>
''' The field list of the data table that a template creates.
''' </summary>
Public Class frmBillExcelField
    Inherits Form

    Public mfrmBillExcell As frmBillExcell = Nothing
    Public mField As String = ""

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

End Class
