Imports System.Web.Security.FormsAuthentication
Imports System.IO
''' <summary>
''' Runs a login screen docked in the main window: it lists the available account sets, checks a
''' user name, a password and a numeric check code, and on success fills the shared globals before
''' opening the start page. The site list comes either from MyData\config.ini or, when G_DB_TYPE is
''' 2, from an encrypted string fetched from the web service and kept in My.Settings. OK_Click
''' validates the input and sets the connection string in sysParams(2). getUserResult then hands a
''' query to DatabaseBackDo, and checkUser processes the resulting DataSet. The user name list, last
''' user, selected site and link type persist through My.Settings between runs.
''' </summary>
Public Class frmLG
    Inherits WeifenLuo.WinFormsUI.DockContent

    Dim booClose As Boolean = False
    ''' <summary>
    ''' Holds the code drawn in PictureBox1; OK_Click compares the typed text against it exactly,
    ''' and both Load and PictureBox1_Click replace it.
    ''' </summary>
    Dim mChcekCode As String = ""

    Private Sub CloseallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallToolStripMenuItem.Click
        G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallotherToolStripMenuItem.Click
        G_Main.CloseOtherForm(Me.Tag.ToString())
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The dialog result is not checked: on cancel FileName is empty, contains no backslash, and
    ''' nothing is added.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim vFileName As String
        Dim fd As OpenFileDialog = New OpenFileDialog()
        fd.RestoreDirectory = True
        fd.Filter = "数据帐套文件 (*.mdb)|*.mdb"
        fd.ShowDialog(Me)
        vFileName = fd.FileName
        If vFileName.IndexOf("\") > -1 Then
            Dim vFileStr As String = vFileName
            ' The item's tag keeps the path up to and including the backslash before the first
            ' "\db" (case-insensitive), e.g. "C:\Acct\DB\DB.mdb" gives index 7 and "C:\Acct\".
            ' With no "\db", IndexOf gives -1 and Left(…, 0) yields an empty folder.
            Dim vtem As Struct.itemEx = New Struct.itemEx(Strings.Left(vFileStr, vFileStr.ToLower.IndexOf("\db") + 1), "打开：" & vFileStr)
            ComboBoxSite.Items.Add(vtem)
            ComboBoxSite.SelectedIndex = ComboBoxSite.Items.Count - 1
        End If
    End Sub
    ''' <summary>
    ''' Fills the user name drop-down from the "|"-separated ChangUser setting, e.g. "u1|u2|" adds
    ''' u1 and u2. Nothing is added unless at least one "|" is present, and any error is ignored.
    ''' </summary>
    Private Sub get_suer()
        Try
            If My.Settings.ChangUser.IndexOf("|") > -1 Then
                For Each vstr As String In My.Settings.ChangUser.Split("|")
                    If vstr.Trim() <> "" Then
                        ComboBoxUserName.Items.Add(vstr)
                    End If
                Next
                ComboBoxUserName.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                ComboBoxUserName.AutoCompleteSource = AutoCompleteSource.ListItems
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a server/uid/pwd/database connection string from the settings into sysParams(2) and
    ''' copies the web service address into sysParams(7).
    ''' </summary>
    Private Sub getDataConenct()
        Dim vStr As String = "server=" & My.Settings.Server & ";Enlist=false;uid=" & My.Settings.Uid & ";pwd=" & My.Settings.Pwd & ";database=" & My.Settings.Database
        sysParams(2) = vStr
        sysParams(7) = My.Settings.WebService

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ErrorProvider1.Clear()
        Try
            If ComboBoxUserName.Text.Trim = "" Then
                ErrorProvider1.SetError(ComboBoxUserName, "用户名不能为空！")
                ComboBoxUserName.Focus()
                Exit Sub
            End If
            ' The comparison is case-sensitive and untrimmed, so a typed leading or trailing space
            ' fails the check.
            If TextBoxCheckCode.Text <> mChcekCode Then
                ErrorProvider1.SetError(TextBoxCheckCode, "验证码不正确！")
                TextBoxCheckCode.Focus()
                Exit Sub
            End If
            ' Disables OK and shows the wait image before the query; DoEvents lets them paint at
            ' once. The Catch below and checkUser restore them.
            OK.Enabled = False
            PictureBoxIni.Visible = True
            Button1.Visible = True
            Application.DoEvents()
            Dim vtem As Struct.itemEx
            If ComboBoxUserName.Text.Trim <> "" Then
                ' A "|" is prepended so that the first name also matches as "|name|", e.g.
                ' "|u1|u2|" contains "|u2|". New names are appended with a trailing "|", which
                ' keeps the list format get_suer expects.
                If ("|" & My.Settings.ChangUser).IndexOf("|" & ComboBoxUserName.Text.Trim & "|") = -1 Then
                    My.Settings.ChangUser = My.Settings.ChangUser & ComboBoxUserName.Text.Trim & "|"
                End If
            End If
            ' For G_DB_TYPE 2 the connection settings already in sysParams are used unchanged;
            ' otherwise the selected site gives an Access database path.
            If G_DB_TYPE = 2 Then
            Else
                vtem = ComboBoxSite.SelectedItem
                ' The default entry points to a folder under MyData named after the item's text
                ' and opens it with the password held in PictureBoxIni.Tag.
                If vtem.Tag.ToString() = "默认" Then
                    sysParams(2) = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & G_StartPath & "MyData\" & vtem.Text & "\DB\DB.mdb;Persist Security Info=False;Jet OLEDB:Database Password=" & PictureBoxIni.Tag.ToString()
                    sysParams(3) = G_StartPath & "MyData\" & vtem.Text & "\"
                Else
                    Dim vStr As String = vtem.Tag.ToString().Trim
                    ' Ensures a trailing backslash, e.g. "D:\Acct" becomes "D:\Acct\" and the data
                    ' source becomes "D:\Acct\DB\DB.mdb".
                    If Strings.Right(vStr, 1) <> "\" Then
                        vStr = vStr & "\"
                    End If
                    sysParams(2) = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & vStr & "DB\DB.mdb;Persist Security Info=False"
                    sysParams(3) = vStr
                End If
            End If
            sysParams(6) = 0
            PictureBox2.Visible = True
            Application.DoEvents()
            ' getUserResult only starts the lookup; the form stays in its waiting state until
            ' checkUser runs.
            getUserResult()



        Catch ex As Exception
            OK.Enabled = True
            PictureBoxIni.Visible = False
            PictureBox2.Visible = False
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the credential query and starts it through DatabaseBackDo; the mType value
    ''' "checkUser" matches the name of the public method below.
    ''' </summary>
    Private Sub getUserResult()
        Dim vName As String = ComboBoxUserName.Text.Trim()
        ' A display name with a suffix in parentheses is cut at the "(", e.g. "u1 (dept)" becomes
        ' "u1".
        If ComboBoxUserName.Text.Trim.IndexOf("(") > -1 Then
            vName = Strings.Left(ComboBoxUserName.Text.Trim, ComboBoxUserName.Text.Trim.IndexOf("(")).Trim
        End If
        ' Doubling single quotes keeps a name such as O'Neil inside its SQL string literal.
        vName = vName.Replace("'", "''")
        ' The trimmed password is hashed as an MD5 hex string and compared with USER_PWD. The name
        ' may match either USER_NAME or USER_CODE, and only active users ('Y') are returned.
        Dim vPwd As String = HashPasswordForStoringInConfigFile(PasswordTextBox.Text.Trim, "MD5")
        Dim vSql As String = "SELECT USER_DEPARTMENT,DEPARTMENT_NAME,USER_ID,USER_SITE,USER_NAME,USER_ISADMIN,USER_HS_SYSTEM,USER_PROJECT," & _
            "USER_EX_STR001,USER_EX_STR002,USER_EX_STR003,USER_SIGN_HEADSHIP FROM VUSER WHERE USER_PWD = '" & vPwd & "' and USER_ACTIVE='Y' AND (USER_NAME = '" & vName & "' or USER_CODE='" & vName & "')"
        Dim vDo As DatabaseBackDo = New DatabaseBackDo()
        vDo.mForm = Me
        vDo.mSql = vSql
        vDo.mType = "checkUser"
        vDo.startRunBGSearch()
    End Sub
    ''' <summary>
    ''' Receives the query result. Nothing means the database could not be reached, no rows means
    ''' the credentials failed, and any row means success.
    ''' </summary>
    Public Sub checkUser(ByVal ds As DataSet)
        If ds Is Nothing Then
            PictureBoxIni.Visible = False
            ErrorProvider1.SetError(ComboBoxSite, "数据库连不上，请确定是否有权限访问或者配置是否正确！")
            OK.Enabled = True
            PictureBox2.Visible = False
        Else
            Try
                ' The site text and the DataSet are stored even when no row matched.
                My.Settings.Site = ComboBoxSite.Text
                G_Main.UserDS = ds
                If ds.Tables(0).Rows.Count > 0 Then
                    G_Main.Text = G_Main.Text & " - (" & ComboBoxSite.Text & ")"
                    Hide()
                    Application.DoEvents()
                    My.Settings.LastUser = ComboBoxUserName.Text.Trim()
                    sysParams(1) = ds.Tables(0).Rows(0)("USER_ID").ToString()
                    ' A user id of "admin" in any letter case marks the session as root.
                    If sysParams(1).ToLower = "admin" Then
                        G_USER_TYPE = "root"
                    End If
                    sysParams(0) = ds.Tables(0).Rows(0)("USER_SITE").ToString()
                    sysParams(5) = ds.Tables(0).Rows(0)("USER_HS_SYSTEM").ToString()
                    G_USER_NAME = ds.Tables(0).Rows(0)("USER_NAME").ToString()
                    G_DEPT_NAME = ds.Tables(0).Rows(0)("DEPARTMENT_NAME").ToString()
                    ' Joins the three extension columns with "|", e.g. "a", "", "c" gives "a||c".
                    G_UserLicence = ds.Tables(0).Rows(0)("USER_EX_STR001").ToString() & "|" & ds.Tables(0).Rows(0)("USER_EX_STR002").ToString() & "|" & ds.Tables(0).Rows(0)("USER_EX_STR003").ToString()
                    G_Main.ToolStripRoles.Text = G_USER_NAME & " 的职务与角色"
                    ' Success reveals the main window's panels and timers and opens frmStart in
                    ' its dock panel before this form closes.
                    G_Main.Timer1.Enabled = True
                    booClose = True
                    G_Main.MtSplitter1.Visible = True
                    G_Main.PanelLeft.Visible = True
                    G_Main.Panel1.Visible = True
                    G_Main.StatusStrip.Visible = True
                    Dim frm As frmStart = New frmStart()
                    frm.Show(G_Main.DockPanel)
                    G_Main.Timer3.Enabled = True
                    Me.Close()
                Else
                    ErrorProvider1.SetError(PasswordTextBox, "密码不正确或者账户不存在或被停用，请重新输入,如果输入没有问题请点击确认再次确定！")
                    ' After a failed login, the site list is reloaded through the same path as a
                    ' click on Label6.
                    Label6_Click(Nothing, Nothing)
                    If PictureBoxIni.Visible Then
                        PictureBoxIni.Visible = False
                    End If
                    Button1.Visible = False
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' These resets run after both success and failure, so OK is re-enabled and the title
            ' shown again even after Close.
            OK.Enabled = True
            PictureBox2.Visible = False
            LabelTitle.Visible = True
            Application.DoEvents()
        End If

    End Sub

    Private Sub frmLogin_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows borderless and maximized, capped at the primary screen's working area.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.MaximumSize = New System.Drawing.Size(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        TableLayoutPanel1.Visible = True
        Application.DoEvents()
        ToolTip1.SetToolTip(ComboBoxSite, My.Settings.WebService)
        PictureBoxIni.Image = Image.FromFile(G_StartPath & "login.gif")
        ' The local site list is read from config.ini only when the web service is not the source.
        If G_DB_TYPE = 2 Then
        Else
            getMulData()
        End If
        get_suer()
        ComboBoxUserName.Text = My.Settings.LastUser
        ' Makes a 4-digit numeric code. The box is pre-filled with it, so the check passes unless
        ' the user edits the text.
        Dim vcc As ValidCode = New ValidCode(4, ValidCode.CodeType.Numbers)
        PictureBox1.Image = Image.FromStream(vcc.CreateCheckCodeImage())
        mChcekCode = vcc.CheckCode
        TextBoxCheckCode.Text = mChcekCode
        ' Timer1's first tick hides the wait image and stops the timer.
        Timer1.Enabled = True

    End Sub
    Private Sub getMyData()
        Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Expands the A8_reg.txt template by replacing $PATH$ with the start path with its backslashes
    ''' doubled, e.g. "C:\App\" becomes "C:\\App\\". It writes the result to A8.reg and opens it
    ''' through the shell.
    ''' </summary>
    Private Sub writeReg()
        Try
            Dim vStr As String = My.Computer.FileSystem.ReadAllText(G_StartPath & "A8_reg.txt", System.Text.Encoding.Default)
            vStr = vStr.Replace("$PATH$", G_StartPath.Replace("\", "\\"))
            My.Computer.FileSystem.WriteAllText(G_StartPath & "A8.reg", vStr, False, System.Text.Encoding.Default)
            Dim openProcessInfo As New ProcessStartInfo
            openProcessInfo.FileName = G_StartPath & "A8.reg"
            openProcessInfo.UseShellExecute = True
            Dim openProcess As Process = Process.Start(openProcessInfo)
        Catch ex As Exception
            ShowStandardError(ex, "writeReg")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the path of MP_Setup.exe into Lanvero.txt under the Windows Temp folder, only if that
    ''' file does not exist yet.
    ''' </summary>
    Private Sub makeLanvero()
        Try
            Dim vPath As String = System.Environment.GetEnvironmentVariable("windir") & "\Temp\"
            If Not System.IO.File.Exists(vPath & "Lanvero.txt") Then
                My.Computer.FileSystem.WriteAllText(vPath & "Lanvero.txt", G_StartPath & "MP_Setup.exe", False, System.Text.Encoding.Default)
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Enter in either the password or the check code box submits directly; OK_Click ignores its
    ''' sender and args, so Nothing is passed.
    ''' </summary>
    Private Sub PasswordTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PasswordTextBox.KeyDown, TextBoxCheckCode.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                OK.Focus()
                OK_Click(Nothing, Nothing)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBoxUserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxUserName.KeyDown
        Try
            If ComboBoxUserName.Text.Trim <> "" Then
                ' Enter moves on to the password only once a name has been typed.
                If e.KeyCode = Keys.Enter Then
                    PasswordTextBox.Focus()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBoxUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub

    Private Sub ComboBoxUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Try
            ' Closes the main window, not just this form.
            G_Main.Close()
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Draws a new code but, unlike Load, leaves the text box as it is, so the user must type the
    ''' new code.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim vcc As ValidCode = New ValidCode(4, ValidCode.CodeType.Numbers)
        PictureBox1.Image = Image.FromStream(vcc.CreateCheckCodeImage())
        mChcekCode = vcc.CheckCode
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TextBoxCheckCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxCheckCode.TextChanged
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged

    End Sub

    ''' <summary>
    ''' The two radio button handlers store complementary values, "1" for RadioButton1 and "0" for
    ''' RadioButton2.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        Try
            If RadioButton1.Checked = True Then
                My.Settings.LinkType = "1"
            Else
                My.Settings.LinkType = "0"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        Try
            If RadioButton2.Checked = True Then
                My.Settings.LinkType = "0"
            Else
                My.Settings.LinkType = "1"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads config.ini as "|"-separated segments of "a;b", e.g. "A;C:\A\|B;D:\B\|" gives two
    ''' items. The item whose first field equals the saved Site is selected (index 1 for Site "B"),
    ''' otherwise index 0. A segment without ";" throws on tts(1) and ends in the message box.
    ''' </summary>
    Private Sub getMulData()
        Try
            ComboBoxSite.Items.Clear()
            Dim vStr As String = My.Computer.FileSystem.ReadAllText(G_StartPath & "MyData\config.ini", System.Text.Encoding.Default)
            Dim vSeleNo As Integer = 0
            Dim vi As Integer = 0
            If vStr.IndexOf("|") > -1 Then
                For Each s As String In vStr.Split("|")
                    If s.Trim() <> "" Then
                        Dim tts() As String = s.Split(";")
                        Dim vtem As Struct.itemEx = New Struct.itemEx(tts(1), tts(0))
                        ComboBoxSite.Items.Add(vtem)
                        If My.Settings.Site = tts(0) Then
                            vSeleNo = vi
                        End If
                        vi = vi + 1
                    End If
                Next
                If ComboBoxSite.Items.Count > 0 Then
                    ComboBoxSite.SelectedIndex = vSeleNo
                End If
            End If
        Catch ex As Exception
            MsgBox("获取初始配置出错，请检查 MyData 目录下 config.ini 文件", MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub




    Private Sub getMulSite()
        Try
            ComboBoxSite.Items.Clear()
            ' The stored string is decrypted, then split on "★" into one segment per company.
            Dim vStr As String = DecryptContent(My.Settings.MuSitelLink, "DECRYPT_KEY_PLACEHOLDER")
            If vStr.IndexOf("★") > -1 Then
                For Each s As String In vStr.Split("★")
                    If s.Trim() <> "" Then
                        ' Each segment needs at least three "|" parts, and the third needs at
                        ' least three ";" fields. Fields 0 and 2 are joined as "f0|f2", and the
                        ' whole segment is kept with the item.
                        Dim vtem As Struct.itemEx = New Struct.itemEx(s, s.Split("|")(2).Split(";")(0) & "|" & s.Split("|")(2).Split(";")(2))
                        ComboBoxSite.Items.Add(vtem)
                    End If
                Next
                If ComboBoxSite.Items.Count > 0 Then
                    ' FindString selects the first item whose text starts with the saved Site,
                    ' falling back to 0 if none does. When SiteNo is empty, the first item is
                    ' used.
                    If My.Settings.SiteNo <> "" Then
                        Dim vSeleNo As Integer = ComboBoxSite.FindString(My.Settings.Site)
                        If vSeleNo = -1 Then
                            vSeleNo = 0
                        End If
                        ComboBoxSite.SelectedIndex = vSeleNo
                    Else
                        ComboBoxSite.SelectedIndex = 0
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("多公司配置信息出错,请重新配置 web service 下载 webconfig 里正确信息！", MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' The third "|" part's ";" fields 0 to 4 become Site, SiteAll, SiteNo, SiteProduct and
    ''' WebserviceLocal. The first part's fields 0 to 3 form the connection string, e.g. "a;b;c;d"
    ''' gives "a;Enlist=False;b;c;d", and sysParams(3) is cleared.
    ''' </summary>
    Private Sub getSiteInfo(ByVal s As String)
        My.Settings.Site = s.Split("|")(2).Split(";")(0)
        My.Settings.SiteNo = s.Split("|")(2).Split(";")(2)
        My.Settings.SiteProduct = s.Split("|")(2).Split(";")(3)
        My.Settings.SiteAll = s.Split("|")(2).Split(";")(1)
        My.Settings.WebserviceLocal = s.Split("|")(2).Split(";")(4)
        sysParams(7) = My.Settings.WebService
        sysParams(3) = ""
        sysParams(2) = s.Split("|")(0).Split(";")(0).Trim() & ";Enlist=False;" & s.Split("|")(0).Split(";")(1).Trim().Trim() & ";" & s.Split("|")(0).Split(";")(2).Trim() & ";" & s.Split("|")(0).Split(";")(3).Trim()
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        Try
            ' In web service mode, a fresh site string is fetched with G_WS cleared. Settings are
            ' saved only when the decrypted text contains "★"; the label shows a waiting text
            ' meanwhile.
            If G_DB_TYPE = 2 Then
                G_WS = Nothing
                Label6.Text = "请稍等..."
                Label6.Enabled = False
                Application.DoEvents()
                My.Settings.MuSitelLink = DBBase.FileServer.getDatabaseConnetString(sysParams, G_WS)
                Dim vStr As String = DecryptContent(My.Settings.MuSitelLink, "DECRYPT_KEY_PLACEHOLDER")
                If vStr.IndexOf("★") > -1 Then
                    getMulSite()
                    My.Settings.Save()
                Else
                    MsgBox("获取的系统配置不正确，请正确配置webservice下的webconfig文件！", MsgBoxStyle.Exclamation, "系统提示")
                End If
                Label6.Text = "公司名称"
                Label6.Enabled = True
            Else
                getMulData()
            End If

        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Try
                ' Opens help.chm through its file association; any failure is ignored.
                System.Diagnostics.Process.Start(G_StartPath & "help.chm")
            Catch ex As Exception
            End Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        PictureBoxIni.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub ComboBoxSite_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxSite.KeyPress
        Try
            ' Marking every key press handled stops typing in the site box, so a site can only be
            ' picked from the list.
            e.Handled = True
        Catch ex As Exception

        End Try
    End Sub
    Private Sub ComboBoxSite_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSite.SelectedIndexChanged
        Try
            Dim vtem As Struct.itemEx = ComboBoxSite.SelectedItem
            ' The tooltip shows the selected item's tag; focus then moves to the password box even
            ' if this step failed.
            ToolTip1.SetToolTip(ComboBoxSite, vtem.Tag.ToString())
        Catch ex As Exception
        End Try
        PasswordTextBox.Focus()
    End Sub

    ''' <summary>
    ''' Hides the wait image and this button only; a lookup already started still completes in
    ''' checkUser.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PictureBoxIni.Visible = False
        Button1.Visible = False
    End Sub

End Class
