' A docked start page. On load it registers itself as G_StartForm, tags itself "home", and starts
' background queries for today's calendar, the news list and the Bill_Focus1 data. Each background
' query is a DatabaseBackDo given this form plus an mType string that identifies the request. Menu
' handlers close windows through G_Main, and floating the page closes it.
Imports DBBase
Imports System.Web
Imports MT.WindowsUI
Imports System.Data.SqlClient

Public Class frmStart

    Private Sub CloseallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallToolStripMenuItem.Click
        G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallotherToolStripMenuItem.Click
        ' Tag is set to "home" in Load, so this passes "home"; a Nothing Tag would make ToString
        ' throw.
        G_Main.CloseOtherForm(Tag.ToString)
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub me_DockStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DockStateChanged
        ' Once the page is undocked into a floating window it is hidden, closed and disposed, and
        ' focus is returned to G_Main before and after.
        If IsFloat Then
            G_Main.Focus()
            Me.Visible = False
            Me.Close()
            Me.Dispose()
            G_Main.Focus()
        End If
    End Sub

    Private Sub frmStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This is set first so that G_StartForm already points at this form before the background
        ' searches below start.
        G_StartForm = Me
        Me.Tag = "home"
        getTodayCal()
        MyNote1.mType = "mynews"
        MyNote1.ToolStripLabel1.Text = "新闻公告"
        MyNote1.getList("")

        Bill_Focus1.mForm = Me
        Bill_Focus1.getData()
      
    End Sub
    '加载出需要审核的数量
    Public Sub getAuditListCount(ByVal strSql As String, ByVal UIID As String)
        Dim mDBverB As New DatabaseBackDo
        ' The UIID suffix keeps each count request distinct, for example UIID "12" gives
        ' "getListCount12".
        mDBverB.mType = "getListCount" & UIID
        mDBverB.mForm = Me
        mDBverB.mSql = strSql
        mDBverB.startRunBGSearch()
    End Sub
    Public Sub getTCREDITCount()
        Dim mDBverB As New DatabaseBackDo
        mDBverB.mType = "getTCREDITCount"
        mDBverB.mForm = Me
        ' Single quotes in sysParams(1) are doubled, so O'Neil is written as 'O''Neil' inside the
        ' literal.
        mDBverB.mSql = "SELECT sum(CREDIT_ADJUST_SCORE)  as CREDIT_SCORE FROM  TCREDIT_ADJUST where CREDIT_ADJUST_USER='" & Replace(sysParams(1), "'", "''") & "'"
        mDBverB.startRunBGSearch()
    End Sub
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Public Sub getTodayCal()

        Dim mdb As New DatabaseBackDo
        mdb.mType = "getTodayCal"
        mdb.mForm = Me
        mdb.startRunBGSearch()


    End Sub

    Private Sub TableFieldClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ToolStripMenuItem1 As ToolStripMenuItem
        ToolStripMenuItem1 = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        My.Settings.ASkin = ToolStripMenuItem1.Text
        ToolStripMenuItem1.Checked = True
    End Sub
 
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
        End If
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex2 As Exception

        End Try
    End Sub

    Private Sub LabelMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelMsg.Click
        Try
            ' Any exception from Process.Start, such as one for a missing help.chm, is caught and
            ' ignored.
            System.Diagnostics.Process.Start(G_StartPath & "help.chm")
        Catch ex2 As Exception

        End Try
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Try
            ' Using disposes the web form once the modal ShowDialog returns.
            Using mrv As New frmWeb(G_StartPath & "iExcel2013demo\iExcel2013demo.htm")
            mrv.TabText = "操作使用录屏教程"
            mrv.Text = mrv.TabText
            mrv.WindowState = FormWindowState.Maximized
            mrv.ShowDialog()
            End Using
        Catch ex2 As Exception

        End Try
    End Sub
End Class
