Imports System.Web.Security.FormsAuthentication
Imports DBBase
''' <summary>
''' Changes the password of the user named mUserName (USER_NAME). The password is kept as the
''' login hashes it (MD5 of the trimmed text). The old password must match, unless the caller
''' disabled TextBoxOld (the root user resetting another user's password).
''' </summary>
Public Class frmModPass
    Public mUserName As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ErrorProvider1.Clear()
        If TextBoxNew.Text <> TextBoxNew2.Text Then
            ErrorProvider1.SetError(TextBoxNew2, "两次输入的新密码不一致！")
            Exit Sub
        End If
        If TextBoxOld.Enabled Then
            Dim vSql As String = "SELECT USER_ID FROM TUSER WHERE USER_NAME = '" & mUserName.Replace("'", "''") & "' and USER_PWD = '" & HashPasswordForStoringInConfigFile(TextBoxOld.Text.Trim, "MD5") & "'"
            If AppDB.getDataSet(sysParams, vSql, G_WS).Tables(0).Rows.Count = 0 Then
                ErrorProvider1.SetError(TextBoxOld, "原密码不正确！")
                Exit Sub
            End If
        End If
        Dim strA() As String = {"USER_PWD〓" & HashPasswordForStoringInConfigFile(TextBoxNew.Text.Trim, "MD5")}
        AppDB.UpdateData(sysParams, "TUSER", "USER_NAME", mUserName, False, strA, G_WS)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
