''' <summary>
''' Changes a user's password.
''' </summary>
Public Class frmModPass
    Inherits Form

    Public mUserName As String = ""
    Friend WithEvents TextBoxOld As TextBox

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

End Class
