''' <summary>
''' The left panel's "自定义汇总数据": the saved summaries and searches of TUI_NEW. Each item is
''' opened in the form that saved it: a summary (UIN_TYPE "total", UIN_VALUE "sql●field config")
''' in frmBillExcelDA, a search ("SAVE_SEARCH", the conditions, UIN_PARENT the summary it searches)
''' in frmBillExcelFind over that summary, and a union ("SAVE_SUM", UIN_VALUE "sql●mapping rows")
''' in frmBillExcelDataUnion to be edited.
''' </summary>
Public Class UI_NEW_DIY

    ''' <summary>
    ''' Appended straight after the IN (...) clause, so it must be empty or begin with " and "; an
    ''' empty value lists every active item of the three types.
    ''' </summary>
    Public mQuery As String = ""
    Public mType As String = ""

    ''' <summary>
    ''' Hands the query to DatabaseBackDo under the key "get_UI_NEW_DIY" to run in the background;
    ''' the order by keeps items grouped by type and sorted by name.
    ''' </summary>
    Public Sub get_UI_NEWds()
        Dim strSQL As String = "SELECT UIN_ID, UIN_NAME, UIN_PARENT, UIN_TYPE, UIN_VALUE FROM TUI_NEW where UIN_CLASS='M' and UIN_ACTIVE='Y' and UIN_TYPE in ('total','SAVE_SEARCH','SAVE_SUM')" & mQuery & " order by UIN_TYPE, UIN_NAME"
        Dim dbo As New DatabaseBackDo
        dbo.mType = "get_UI_NEW_DIY"
        dbo.mSql = strSQL
        dbo.startRunBGSearch()
    End Sub

    Public Sub get_UI(ByVal result As Object)
        Try
            Dim ds As DataSet = result
            Me.TreeView.Nodes.Clear()
            ' The whole DataSet stays on the tree so that showItem can find a search's parent
            ' summary among the rows loaded by the last refresh.
            Me.TreeView.Tag = ds
            ' Groups are built in this fixed order, and a group node appears only when it has
            ' rows; with no SAVE_SUM rows, for example, there is no 多表合并 node.
            Dim sTypes() As String = {"total", "SAVE_SEARCH", "SAVE_SUM"}
            Dim sNames() As String = {"数据汇总", "组合搜索", "多表合并"}
            For i As Integer = 0 To sTypes.Length - 1
                Dim dRs As DataRow() = ds.Tables(0).Select("UIN_TYPE='" & sTypes(i) & "'")
                If dRs.Length > 0 Then
                    Dim t As TreeNode = Me.TreeView.Nodes.Add(sTypes(i), sNames(i))
                    t.ForeColor = Color.Teal
                    For Each dR As DataRow In dRs
                        ' Each item node is keyed by UIN_ID and carries its DataRow in Tag, which
                        ' is what marks it as an item for the click handler.
                        Dim add As TreeNode = t.Nodes.Add(dR("UIN_ID").ToString, dR("UIN_NAME").ToString)
                        add.ForeColor = Color.Blue
                        add.Tag = dR
                    Next
                    t.Expand()
                End If
            Next
        Catch ex As Exception
        End Try
        ' Sits outside the Try so the picture is hidden whether or not the tree was built.
        PictureBox2.Visible = False
    End Sub

    Private Sub TBRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBRefresh.Click
        get_UI_NEWds()
    End Sub

    ''' <summary>A new union configuration; its Tag becomes the UIN_ID it is saved under.</summary>
    Private Sub TBNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBNew.Click
        Dim f As New frmBillExcelDataUnion
        f.Tag = GetNewGUID()
        f.Show(G_Main.DockPanel)
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        PictureBox2.Visible = False
    End Sub

    Private Sub TreeView_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseClick
        Try
            ' A right click never opens an item.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Exit Sub
            End If
            ' Only item nodes carry their row.
            If e.Node.Tag IsNot Nothing Then
                showItem(e.Node.Tag)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "TreeView_NodeMouseClick")
        End Try
    End Sub

    Private Sub showItem(ByVal R As DataRow)
        Select Case R("UIN_TYPE").ToString
            Case "total"
                showTotal(R, "")
            Case "SAVE_SEARCH"
                Dim ds As DataSet = Me.TreeView.Tag
                ' Quotes are doubled so that a parent id containing ' still matches in the filter
                ' expression.
                Dim dRs As DataRow() = ds.Tables(0).Select("UIN_TYPE='total' and UIN_ID='" & R("UIN_PARENT").ToString.Replace("'", "''") & "'")
                If dRs.Length = 0 Then
                    MsgBox("该搜索所属的数据汇总已不存在！", MsgBoxStyle.Information, "系统提示")
                    Exit Sub
                End If
                showTotal(dRs(0), R("UIN_VALUE").ToString)
            Case "SAVE_SUM"
                ' A new editor is built only when boo_ShowFormTure returns False for this name.
                If G_Main.boo_ShowFormTure(R("UIN_NAME").ToString, Nothing) = False Then
                    Dim f As New frmBillExcelDataUnion
                    f.Tag = R("UIN_ID").ToString
                    f.TabText = R("UIN_NAME").ToString
                    f.Text = f.TabText
                    ' The text before ● is the SQL and the rest is rows split by ◆, each holding
                    ' two cells split by ▓. For example, "sql●A▓B◆C▓D" gives two grid rows
                    ' numbered 1 and 2, and any piece without ▓ is skipped.
                    Dim v() As String = R("UIN_VALUE").ToString.Split("●")
                    f.texteditor1.Text = v(0)
                    If v.Length > 1 Then
                        For Each s As String In v(1).Split("◆")
                            If s.IndexOf("▓") > -1 Then
                                f.DataGridView2.Rows.Add((f.DataGridView2.RowCount + 1).ToString, s.Split("▓")(0), s.Split("▓")(1))
                            End If
                        Next
                    End If
                    f.Show(G_Main.DockPanel)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Shows a summary; with a search's conditions, frmBillExcelDA opens them in 组合搜索 once its
    ''' rows are loaded.
    ''' </summary>
    Private Sub showTotal(ByVal R As DataRow, ByVal sFind As String)
        Dim Showform As frmBillExcelDA = Nothing
        If G_Main.boo_ShowFormTure(R("UIN_NAME").ToString, Showform) Then
            ' An already open summary reloads only when a search is given; a plain summary click
            ' leaves its current data as it is.
            If sFind <> "" And Not Showform Is Nothing Then
                Showform.mFindValue = sFind
                Showform.getData("")
            End If
        Else
            Dim f As New frmBillExcelDA
            f.Tag = R("UIN_ID").ToString
            f.TabText = R("UIN_NAME").ToString
            f.Text = f.TabText
            f.mType = "total"
            Dim v() As String = R("UIN_VALUE").ToString.Split("●")
            f.mSql = v(0)
            ' mField is set only when UIN_VALUE holds a ● part.
            If v.Length > 1 Then f.mField = v(1)
            ' This is empty for a plain summary, so no search is applied.
            f.mFindValue = sFind
            f.Show(G_Main.DockPanel)
        End If
    End Sub

End Class
