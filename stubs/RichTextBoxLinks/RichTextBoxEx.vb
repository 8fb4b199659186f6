' Stand-in for RichTextBoxLinks.RichTextBoxEx: a RichTextBox that shows URLs as links, written from
' its use in frmSubmitMsg.designer.vb; only New() is used.

Public Class RichTextBoxEx
    Inherits RichTextBox

    Public Sub New()
        MyBase.New()
        Me.DetectUrls = True
    End Sub

End Class
