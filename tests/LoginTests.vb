''' <summary>
''' The login window: frmLG's OK through DatabaseBackDo "checkUser" to checkUser.
''' </summary>
Public Class LoginTests

    ''' <summary>
    ''' Builds a fresh account set and a new main window before the click, because the login check
    ''' works against G_Main; the form is returned so callers can wait on it.
    ''' </summary>
    Private Function StartLogin(ByVal user As String, ByVal password As String) As frmLG
        FreshAccountSet()
        G_Main = New frmMain()
        Dim lg As New frmLG()
        lg.Show()
        lg.ComboBoxUserName.Text = user
        lg.PasswordTextBox.Text = password
        lg.OK.PerformClick()
        Return lg
    End Function

    <Fact>
    Public Sub GoodLoginSetsSysParamsFromTheUserRow()
        sysParams(0) = "" : sysParams(1) = "" : sysParams(5) = ""
        Dim lg As frmLG = StartLogin("zhang", "123456")
        ' Success shows only as the login window closing itself, so Pump waits for that before the
        ' session values are read.
        Pump(Function() lg.IsDisposed)
        Assert.Equal("u001", sysParams(1))
        Assert.Equal("S0001", sysParams(0))
        Assert.Equal("HS_PUBLIC", sysParams(5))
        Assert.EndsWith(" - (Demo)", G_Main.Text)
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        sysParams(1) = ""
        Dim lg As frmLG = StartLogin("zhang", "wrong")
        ' The refusal arrives later through the password box's error, so any error text is waited
        ' for first.
        Pump(Function() lg.ErrorProvider1.GetError(lg.PasswordTextBox) <> "")
        Assert.StartsWith("密码不正确", lg.ErrorProvider1.GetError(lg.PasswordTextBox))
        Assert.False(lg.IsDisposed)
        Assert.Equal("", sysParams(1))
        lg.Dispose()
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub EmptyUserNameIsRefused()
        Dim lg As frmLG = StartLogin("", "123456")
        ' Read at once with no wait, because an empty user name is refused within the click.
        Assert.Equal("用户名不能为空！", lg.ErrorProvider1.GetError(lg.ComboBoxUserName))
        lg.Dispose()
        G_Main.Dispose()
    End Sub

End Class
