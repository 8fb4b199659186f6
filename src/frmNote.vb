''' <summary>
''' Writes or shows a news item of the start page.
''' </summary>
Public Class frmNote
    Inherits Form

    Public mType As String = ""
    Public booOK As Boolean = False
    Friend WithEvents RichTextBoxContent As RichTextBox
    Friend WithEvents OK_Button As Button

    Public Sub New()
        Throw New NotImplementedException()
    End Sub

End Class
