' A docked editor form that shows a SQL statement with syntax highlighting, runs all of it or only
' the selection into a grid, and saves the edited text. The caller sets the public fields before
' Load. With mType "mydata", the select list is rebuilt from the caller grid's column headers, and
' saving hands the text back to that form. Any other mType saves to the TDATA_SQL row keyed by
' mKey.
Imports iexcel.modBas
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Public Class frmSqlConfig
    ''' <summary>
    ''' mSql is the starting SQL text and mKey is the DS_ID of the row to update. mfrmMainData is
    ''' read only in "mydata" mode and must be set then.
    ''' </summary>
    Public mSql As String = "", mType As String = "", mKey As String = "", mfrmMainData As frmMainData = Nothing

    Private Sub CloseallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallToolStripMenuItem.Click
        G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallotherToolStripMenuItem.Click
        ' Tag identifies this form to the main window and must be non-null, or ToString throws.
        G_Main.CloseOtherForm(Me.Tag.ToString)
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub me_DockStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DockStateChanged
        ' Floating is not allowed here: pulling the form out of the dock closes and disposes it,
        ' then returns focus to the main window.
        If Me.IsFloat = True Then
            G_Main.Focus()
            Me.Visible = False
            Me.Close()
            Me.Dispose()
            G_Main.Focus()
        End If
    End Sub

    Private Sub frmSqlConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '实例化一个SyntaxModeProvider  
        Dim m_SyntaxModeProvider As ICSharpCode.TextEditor.Document.FileSyntaxModeProvider
        ' Highlighting definitions are read from the res folder beside the executable.
        m_SyntaxModeProvider = New ICSharpCode.TextEditor.Document.FileSyntaxModeProvider(My.Application.Info.DirectoryPath & "\res\") '指定一个目录，以便加载语法高亮模式  
        With ICSharpCode.TextEditor.Document.HighlightingManager.Manager
            .AddSyntaxModeFileProvider(m_SyntaxModeProvider) '添加语法高亮模式  
            texteditor1.Document.HighlightingStrategy = .FindHighlighter("ORACLESQL")
        End With
        With texteditor1
            .Font = New Font("宋体", 9, FontStyle.Regular)
            .ShowEOLMarkers = False '显示行结束符  
            .ShowInvalidLines = False ''在文件尾显示～  
            .ShowSpaces = False '显示空白符  
            .ShowTabs = False '显示TAB缩进符  
            .ShowVRuler = False '显示右边界线  
            .ShowHRuler = False '显示水平标尺  
            .IsIconBarVisible = False '显示/隐藏对象浏览控件  
            .ShowLineNumbers = True '显示或隐藏行号  
            .AutoScroll = True '让滚动条自动出现  
            .LineViewerStyle = ICSharpCode.TextEditor.Document.LineViewerStyle.FullRow
        End With
        Dim mlist As String
        If mType = "mydata" Then
            mlist = ""
            For i As Integer = 0 To mfrmMainData.DVData.Columns.Count - 1
                mlist = mlist & mfrmMainData.DVData.Columns(i).HeaderText & ","
            Next
            ' Drops the final comma, so headers A and B give "A,B" rather than "A,B,".
            If Strings.Right(mlist, 1) = "," Then
                mlist = Strings.Left(mlist, mlist.Length - 1)
            End If
            ' Everything before the first "from" (any case, matched as a plain substring) is
            ' replaced by the header list. If there is no "from", IndexOf gives -1, so the
            ' requested length exceeds the string and the whole of mSql is appended.
            mlist = "select " & vbCrLf & _
                    mlist & " " & Strings.Right(mSql, mSql.Length - mSql.ToLower.IndexOf("from"))
            ' The text keeps its case and is broken after each comma and before each whole-word
            ' from/where. This edited text is what the save link writes back.
            mlist = Regex.Replace(mlist.Replace(",", "," + vbCrLf), "\b(from|where)\b", vbCrLf + "$1", RegexOptions.IgnoreCase)
            texteditor1.Text = mlist
        Else
            ' Same reflow as the "mydata" branch, applied to mSql unchanged.
            texteditor1.Text = Regex.Replace(mSql.Replace(",", "," + vbCrLf), "\b(from|where)\b", vbCrLf + "$1", RegexOptions.IgnoreCase)
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Dim mSql As String = ""
            ' A selection of only whitespace counts as no selection, so the whole text is run.
            If texteditor1.ActiveTextAreaControl.SelectionManager.SelectedText.Trim = "" Then
                mSql = texteditor1.Text
            Else
                mSql = texteditor1.ActiveTextAreaControl.SelectionManager.SelectedText.Trim
            End If
            ' Only the first table of the result is bound, and the label shows its row count. On
            ' error the grid keeps its old data.
            Me.DataGridView1.DataSource = DBBase.AppDB.getDataSet(sysParams, mSql, G_WS).Tables(0).DefaultView
            Me.Label1.Text = DataGridView1.RowCount.ToString
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Select Case mType
                Case "mydata"
                    ' The caller form re-queries with the edited text.
                    mfrmMainData.mSql = texteditor1.Text
                    mfrmMainData.getData("")
                Case Else
                    Dim mSQLS(0) As String
                    ' The column name and the new text are joined by the 〓 separator in a single
                    ' entry.
                    mSQLS(0) = "DS_SQL〓" + texteditor1.Text
                    DBBase.AppDB.UpdateData(sysParams, "TDATA_SQL", "DS_ID", mKey, False, mSQLS, Nothing)
                    ' Shown only if UpdateData returned without throwing.
                    MsgBox("修改保存成功！", MsgBoxStyle.Information, "系统提示")
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub
End Class
