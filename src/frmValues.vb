''' <summary>
''' The values of a cell's fixed drop-down list, one a line.
''' </summary>
Public Class frmValues
    Inherits Form

    Public mBooOK As Boolean = False
    Friend WithEvents TextBox1 As TextBox

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

End Class
