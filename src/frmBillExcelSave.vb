''' <summary>
''' Names a saved summary or search.
''' </summary>
Public Class frmBillExcelSave
    Inherits Form

    Public mfrmBillExcelDataUnion As frmBillExcelDataUnion = Nothing
    Public mfrmBillExcelFind As frmBillExcelFind = Nothing
    Public mType As String = ""
    Public mBooOK As Boolean = False
    Public mValue As String = ""
    Friend WithEvents TextBox1 As TextBox

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

End Class
