Imports DBBase
''' <summary>
''' Writes a note or a news item of the start page (TCHAT, CHAT_TYPE mType), or shows one: the
''' caller fills RichTextBoxContent and disables OK_Button.
''' </summary>
Public Class frmNote
    Public mType As String = ""
    ''' <summary>True once the item is saved, so the caller reloads its list.</summary>
    Public booOK As Boolean = False

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim strA() As String
        ReDim strA(8)
        ' "〓" separates the field name from its value in the AddNew arguments. The font and
        ' colour are kept in the form the list's double-click view reads back.
        strA(0) = "CHAT_CONTENT〓" & RichTextBoxContent.Text
        strA(1) = "CHAT_TYPE〓" & mType
        strA(2) = "CHAT_NAME〓" & G_USER_NAME
        strA(3) = "CHAT_SENDER〓" & sysParams(1)
        strA(4) = "CHAT_USERS〓" & sysParams(1)
        strA(5) = "CHAT_DATE〓" & Now.ToString("yyyy-MM-dd HH:mm:ss")
        strA(6) = "CHAT_ICON〓1"
        strA(7) = "CHAT_FONT〓" & System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Font)).ConvertToString(RichTextBoxContent.Font)
        strA(8) = "CHAT_COLOR〓" & RichTextBoxContent.ForeColor.Name
        AppDB.AddNew(sysParams, "TCHAT", "CHAT_ID", strA, True, G_WS)
        booOK = True
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
