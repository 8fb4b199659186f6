''' <summary>
''' Loads active form versions and shows them as a tree grouped by form type, from which a data
''' summary tab can be opened. getData hands a SQL query to a DatabaseBackDo background search typed
''' "getKehuData". showData rebuilds the TreeView from a DataSet with those columns: one teal node
''' per distinct FORM_TYPE, then either a steel-blue node per form holding blue leaves, or blue
''' leaves straight under the type. Each leaf's Tag holds a name parsed from FORMV_XSL, and a left
''' click on a tagged node opens a frmMainData tab over that table.
''' </summary>
Public Class KehuData
    Public mUI_MID As String = ""
    Private myType As String = ""
    Private myQuery As String = ""
    Public Property mType() As String
        Get
            Return myType
        End Get
        Set(ByVal value As String)
            myType = value
        End Set
    End Property
    Public Property mQuery() As String
        Get
            Return myQuery
        End Get
        Set(ByVal value As String)
            myQuery = value
        End Set
    End Property
    Public Sub getData()
        ' Keeps only rows with form_active='y' and orders types descending; showData reads
        ' FORM_TYPE, FORMV_ID, FORMV_XSL and FORM_NAME from this column list.
        Dim strSQL As String = "SELECT FORMV_ID, FORMV_FORM_ID, FORMV_CODE, FORMV_XSL,FORM_TYPE,FORM_NAME,FORM_LAST_USER , FORMV_PRINT,FORMV_DATA_TYPE,FORMV_ACTIVE FROM TFORM_VERSION LEFT OUTER JOIN TFORM ON TFORM_VERSION.FORMV_FORM_ID = TFORM.FORM_ID where form_active='y' order by FORM_TYPE desc"
        Dim dbo As New DatabaseBackDo
        dbo.mType = "getKehuData"
        dbo.mSql = strSQL
        ' Only starts the search; the tree is not touched here.
        dbo.startRunBGSearch()
    End Sub
    Public Sub showData(ByVal ds As DataSet)
        Try
            ' Clearing first makes a refresh replace the tree instead of appending to it.
            Me.TreeView.Nodes.Clear()
            If ds.Tables(0).Rows.Count > 0 Then
                Dim tName As String = ""
                For Each R As DataRow In ds.Tables(0).Rows
                    ' tName collects seen types as "A|B|"; wrapping both sides in "|" matches
                    ' whole entries, so with tName "AB|" the lookup of "|B|" in "|AB|" fails and B
                    ' still gets its own node.
                    If ("|" & tName).IndexOf("|" & R("FORM_TYPE").ToString & "|") = -1 Then
                        tName += R("FORM_TYPE").ToString & "|"
                        ' The type node's key is the FORMV_ID of the first row met with that type.
                        Dim t As TreeNode = Me.TreeView.Nodes.Add(R("FORMV_ID").ToString, R("FORM_TYPE").ToString, 0, 0)
                        t.ForeColor = Color.Teal
                        ' Gathers every row of this type, the current row included.
                        Dim dRs As DataRow() = ds.Tables(0).Select("FORM_TYPE='" & R("FORM_TYPE").ToString & "'")
                        Dim dR As DataRow
                        For i As Integer = 0 To dRs.Length - 1
                            dR = dRs(i)
                            ' The text after the first "●" is split on "◆" into entries; with no
                            ' "●" the index raises, the outer Catch ends the build silently and
                            ' the tree stays partly filled.
                            Dim RS() As String = dR("FORMV_XSL").ToString.Split("●")(1).Split("◆")
                            ' "a◆b◆" splits into three pieces (the last empty), so it gets a
                            ' per-form node; "a◆" gives two, so its entry goes straight under the
                            ' type node.
                            If RS.Length > 2 Then
                                Dim tadd As TreeNode = t.Nodes.Add(dR("FORMV_ID").ToString, dR("FORM_NAME").ToString, 1, 1)
                                tadd.ForeColor = Color.SteelBlue
                                For Each s As String In RS
                                    If s.Trim <> "" Then
                                        ' Each entry's sixth "▓" field is split on the full-width
                                        ' colon "："; its second part, without the prefix "客户化_",
                                        ' is the label, while Tag keeps the full text. Keys use
                                        ' the group row's FORMV_ID.
                                        Dim add As TreeNode = tadd.Nodes.Add(R("FORMV_ID").ToString, s.Split("▓")(5).Split("：")(1).Replace("客户化_", ""), 2, 2)
                                        add.ForeColor = Color.Blue
                                        add.Tag = s.Split("▓")(5).Split("：")(1)
                                    End If
                                Next
                            Else
                                For Each s As String In RS
                                    If s.Trim <> "" Then
                                        Dim add As TreeNode = t.Nodes.Add(R("FORMV_ID").ToString, s.Split("▓")(5).Split("：")(1).Replace("客户化_", ""), 2, 2)
                                        add.ForeColor = Color.Blue
                                        add.Tag = s.Split("▓")(5).Split("：")(1)
                                    End If
                                Next
                                ' Only type nodes filled in this flat branch are expanded.
                                t.ExpandAll()
                            End If

                        Next
                    End If
                Next

            End If
        Catch ex As Exception

        End Try
        ' Runs whether or not the build above failed.
        PictureBox2.Visible = False

    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        PictureBox2.Visible = False
    End Sub

    Private Sub WebToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebToolStripMenuItem.Click
        Try
            Dim mID As String = ""
            If (Me.TreeView.SelectedNode IsNot Nothing) Then
                ' Takes the part after the first "|" of the selected node's Tag; a node with no
                ' Tag or a Tag with no "|" raises into the empty Catch.
                mID = Me.TreeView.SelectedNode.Tag.ToString.Split("|")(1)
            End If
        Catch ex As Exception

        End Try

    End Sub


    Private Sub ActiveYToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveYToolStripMenuItem.Click
        Try
            Dim arrTemp() As String = Me.TreeView.SelectedNode.Tag.ToString.Split("|")
            G_Main.get_UIds()

        Catch ex As Exception
            ' Errors here, unlike most handlers in this class, are reported through
            ' ShowStandardError.
            ShowStandardError(ex, "ActiveYToolStripMenuItem_Click")

        End Try

    End Sub

    Private Sub ActiveNToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActiveNToolStripMenuItem.Click
        Try
            Dim arrTemp() As String = Me.TreeView.SelectedNode.Tag.ToString.Split("|")
            G_Main.get_UIds()

        Catch ex As Exception
            ShowStandardError(ex, "ActiveYToolStripMenuItem_Click")

        End Try
    End Sub
    Private Sub TBRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBRefresh.Click
        ' Refresh just restarts the background query.
        getData()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            Dim arrTemp() As String = Me.ToolStripButton1.Tag.ToString.Split("|")

        Catch ex As Exception
        End Try
    End Sub

    Private Sub DelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelToolStripMenuItem.Click
        ' Only flips the checked mark; nothing else here reads it.
        Me.DelToolStripMenuItem.Checked = Not Me.DelToolStripMenuItem.Checked
    End Sub


    Private Sub TreeView_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseClick
        Try
            ' Right clicks return early, so only other buttons open a tab.
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Exit Sub
            End If


            ' Only leaves carry a Tag, so type and form nodes open nothing.
            If e.Node.Tag IsNot Nothing Then
                ' A new tab is made only when G_Main.boo_ShowFormTure returns False for this
                ' title.
                If G_Main.boo_ShowFormTure(e.Node.Text & "_数据汇总", Nothing) = False Then
                    Dim tFormMainData As New frmMainData
                    tFormMainData.TabText = e.Node.Text & "_数据汇总"
                    tFormMainData.Text = tFormMainData.TabText

                    tFormMainData.mTable = e.Node.Tag.ToString
                    tFormMainData.mType = "SAVE_SUM"
                    ' The Tag text is placed unquoted as the table name.
                    tFormMainData.mSql = "select * from " & e.Node.Tag.ToString
                    tFormMainData.Show(G_Main.DockPanel)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
