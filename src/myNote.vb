' Shows entries of one chat-table type in a grid and lets the user add, delete, search and read
' them. getList builds a SQL query from mType and an optional filter and passes it to a
' DatabaseBackDo job. showList takes a DataSet with the query's columns and refills DataGridView1.
' mType and mForm must be set before getList, because both the query and the job depend on them.
' Hidden grid data is read back by the delete and double-click handlers: the full content is in
' the Tag of column 2, the id in column 3 and the font text in column 4.
Imports DBBase.localhost
Imports DBBase.AppDB
imports System.Data
Public Class myNote
    ''' <summary>
    ''' Chooses the query in getList and the image list in showList, and is passed on to the entry
    ''' dialog; only "mynote" and "mynews" produce a query.
    ''' </summary>
    Public mType As String = ""
    Public mForm As Form = Nothing

    ''' <summary>
    ''' sQuery is appended as-is after the WHERE conditions, so it must be empty or begin with " and
    ''' ...".
    ''' </summary>
    Public Sub getList(ByVal sQuery As String)
        Dim sSQL As String = ""



        ' Any other mType leaves sSQL empty, and that empty string is still handed to the job.
        Select Case mType
            Case "mynote"
                ' Notes are limited to the user named in sysParams(1), with single quotes doubled
                ' so the literal stays intact; news rows have no user filter.
                sSQL = "SELECT CHAT_ID, CHAT_CONTENT, CHAT_GROUP,CHAT_TIME,CHAT_REMARK,CHAT_NAME,CHAT_RESEIVER, CHAT_USERS, CHAT_ICON,CHAT_SENDER, CHAT_BILLS, CHAT_DATE, CHAT_FONT, CHAT_COLOR, CHAT_TYPE FROM   TCHAT where CHAT_TYPE='mynote' and CHAT_USERS = '" & sysParams(1).Replace("'", "''") & "' " & sQuery & " order by CHAT_DATE desc"
            Case "mynews"
                sSQL = "SELECT CHAT_ID, CHAT_CONTENT, CHAT_GROUP,CHAT_TIME,CHAT_REMARK,CHAT_NAME,CHAT_RESEIVER, CHAT_USERS,CHAT_ICON, CHAT_SENDER, CHAT_BILLS, CHAT_DATE, CHAT_FONT, CHAT_COLOR, CHAT_TYPE FROM   TCHAT where  CHAT_TYPE='mynews' " & sQuery & " order by CHAT_DATE desc"
        End Select
        ' The job is fully configured before startRunBGSearch is called.
        Dim actionDo As DatabaseBackDo = New DatabaseBackDo
        actionDo.mType = "getNewsNotes"
        actionDo.mKey = mType
        actionDo.mForm = mForm
        actionDo.mSql = sSQL
        actionDo.startRunBGSearch()
    End Sub

    Public Sub showList(ByVal ds As DataSet)
        Try
            ' Clearing first makes each call replace the list; an empty table leaves the grid
            ' empty.
            DataGridView1.Rows.Clear()
            If ds.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    ' PictureBox1 is shown once any row is dated today and is never hidden here,
                    ' so it stays visible across later calls.
                    If Not PictureBox1.Visible Then
                        If Format(CDate(dr.Item("CHAT_DATE").ToString), "yyyy-MM-dd") = Format(Now(), "yyyy-MM-dd") Then
                            PictureBox1.Visible = True
                        End If
                    End If

                    Dim stitle As String = ""
                    ' The title is the first non-blank line: content "\n \nMeeting\nnotes" gives
                    ' "Meeting". A CR left by CRLF line endings is removed by Trim when the row is
                    ' added.
                    Dim words() As String = dr.Item("CHAT_CONTENT").ToString.Split(Chr(10))
                    For Each word As String In words
                        If word.Trim <> "" Then
                            stitle = word
                            Exit For
                        End If
                    Next
                    If mType = "mynote" Then
                        ' CHAT_ICON is 1-based, so icon 1 selects image 0.
                        DataGridView1.Rows.Add(ImageList1.Images(CInt(dr.Item("CHAT_ICON").ToString) - 1), Format(CDate(dr.Item("CHAT_DATE").ToString), "yyyy-MM-dd"), stitle.Trim, dr.Item("CHAT_ID").ToString, dr.Item("CHAT_FONT").ToString, dr.Item("CHAT_SENDER").ToString)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(2).Tag = dr.Item("CHAT_CONTENT").ToString
                    Else
                        DataGridView1.Rows.Add(ImageList2.Images(CInt(dr.Item("CHAT_ICON").ToString) - 1), Format(CDate(dr.Item("CHAT_DATE").ToString), "yyyy-MM-dd"), stitle.Trim, dr.Item("CHAT_ID").ToString, dr.Item("CHAT_FONT").ToString, dr.Item("CHAT_SENDER").ToString)
                        DataGridView1.Rows(DataGridView1.RowCount - 1).Cells(2).Tag = dr.Item("CHAT_CONTENT").ToString
                    End If
                Next
            End If
        Catch ex As Exception
            ' An error stops the fill, and any rows already added stay in the grid.
            ShowStandardError(ex, "showList")
        End Try
        ' PictureBox2 is hidden whether or not the fill succeeded.
        PictureBox2.Visible = False
    End Sub

    Private Sub TBModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBModify.Click
        ' Opens the dialog to add an entry of the current type; the list is reloaded without a
        ' filter only when booOK is set.
        Dim frmNote As frmNote = New frmNote
        frmNote.mType = mType
        frmNote.Text = "新增 " + ToolStripLabel1.Text
        frmNote.ShowDialog()
        If frmNote.booOK Then getList("")
    End Sub

    
   

    Private Sub TBNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBNew.Click
        Try
            If MsgBox("您确定要删除这条数据吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "系统提示") = MsgBoxResult.Yes Then
                ' Any failure, including having no current cell, is shown as a standard error.
                DelData(sysParams, "TCHAT", "CHAT_ID", DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(3).Value.ToString, False, "", Nothing)
                ' The grid row is removed only after DelData returns without throwing.
                DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "TBNew_Click")
        End Try
    End Sub

    Private Sub ToolStripTextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripTextBox1.Click

    End Sub

    
    Private Sub ToolStripTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then

            If ToolStripTextBox1.Text.Trim <> "" Then
                ' Enter searches for content containing the trimmed text, with quotes doubled;
                ' empty text reloads the whole list.
                getList(" and CHAT_CONTENT like '%" & ToolStripTextBox1.Text.Trim.Replace("'", "''") & "%'")
            Else
                getList("")
            End If
        End If
    End Sub
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        If DataGridView1.CurrentCell Is Nothing Then Exit Sub

        Dim frmMailInfo As frmNote = New frmNote
        ' Read-only view: the content comes from the Tag, the colour from the cell style, and the
        ' font is parsed from the column 4 text by the Font type converter. OK is disabled.
        frmMailInfo.RichTextBoxContent.Text = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Tag.ToString
        frmMailInfo.RichTextBoxContent.ForeColor = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(2).Style.ForeColor
        frmMailInfo.RichTextBoxContent.Font = CType(System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Font)).ConvertFromString(DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(4).Value.ToString), System.Drawing.Font)
        frmMailInfo.OK_Button.Enabled = False
        frmMailInfo.Text = ToolStripLabel1.Text
        frmMailInfo.ShowDialog()
        frmMailInfo.Dispose()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The button toggles its own checked state, and the search box's visibility follows it.
        ToolStripButton1.Checked = Not ToolStripButton1.Checked
        ' Mono sizes a border-less box by its text, so an empty one would be laid out zero pixels
        ' wide: it keeps at least the designer's width.
        ToolStripTextBox1.TextBox.MinimumSize = New Size(100, 0)
        ToolStripTextBox1.Visible = ToolStripButton1.Checked
    End Sub

    Private Sub myNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
    End Sub
End Class
