' Sets up a basic-data maintenance form when it loads: toolbar buttons are shown per screen id
' (mUIID), user type and rows in the shared BasicDataDS permission tables. iniValueComon switches
' six screens from the grid to a TreeView. Each of those screens pairs a get_* entry method with a
' recursive builder. The builder reads the DataSet kept in DVData.Tag, adds one TreeNode per row
' under its parent and counts nodes in the form field mIntCount. The entry method clears the tree
' and resets mIntCount before calling the builder, because the builder only appends nodes and
' increments the counter.
Imports System.Drawing.Printing

Imports WFE.BaseForm
Imports WFEApi
Imports BSE.Windows.Forms
Imports Microsoft.Office.Core
Imports BSE.Windows.Forms.PopupNotifier

Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''' <summary>
    ''' Runs when the form loads; the three init calls come before any toolbar logic. The visibility
    ''' steps that follow touch separate concerns: the Select Case sets buttons per screen id, then
    ''' the permission tables and the main window can only turn more buttons on.
    ''' </summary>
    Private Sub frmMainBasicData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appends an "opening" suffix to the dock tab caption while the form initialises.
        Me.TabText = TabText & " 正在打开..."
        ' Panel3.Tag starts as an empty string, so code that reads the current-row info gets ""
        ' rather than Nothing before any row is chosen.
        Panel3.Tag = "" '存放当前行的信息
        '初始化背景视图
        iniBackGround()
        '初始化数据视图
        ini_DVData()
        '启动监听后台函数事件
        startRunBG()
        '初始化不同功能所需参数
        Select Case mUIID
            ' Per-screen toolbar setup keyed on the screen id string; for 1.4.1 the delete button
            ' and its separator appear only when G_ADMIN is set.
            Case "1.4.1"
                If G_ADMIN Then
                    ToolStripSeparator3.Visible = True
                    TBDel.Visible = True
                End If

            Case "1.12.3.5"
                TBCheck.Visible = True
                ToolStripSeparator1.Visible = True

            Case "1.1.1.3"

            ' ToolStripButton1 and ToolStripButton2 are shown to everyone on this screen,
            ' ToolStripButton7 only when G_USER_TYPE equals "root".
            Case "1.12.1.1"
                If G_USER_TYPE = "root" Then
                    ToolStripButton7.Visible = True
                End If
                ToolStripButton1.Visible = True
                ToolStripButton2.Visible = True
            Case "1.12.3.2"
                TBDel.Visible = True
            Case "1.10.2"
                If G_USER_TYPE = "root" Then
                    TBDel.Visible = True
                End If
            Case "1.9.11.4"

            Case "1.9.13.2"
                ToolStripButtonExcel.Visible = False
            Case "1.9.13.3"
                ToolStripButtonExcel.Visible = False

        End Select
        ' When BasicDataDS is Nothing only the Select Case rules apply. Each permission table is
        ' filtered on its UIID column; one matching row is enough and extra rows change nothing.
        ' These checks only set Visible to True, so they can add buttons but never hide one the
        ' Select Case showed.
        If Not G_Main.BasicDataDS Is Nothing Then
            If G_Main.BasicDataDS.Tables("TB_NEW").Select("BN_UIID='" & mUIID & "'").Length > 0 Then
                TBNew.Visible = True
                TBModify.Visible = True
            End If
            ' A query row also reveals ToolStripSeparator3, the same separator the 1.4.1 admin
            ' case uses.
            If G_Main.BasicDataDS.Tables("TB_QUERY").Select("BQ_UIID='" & mUIID & "'").Length > 0 Then
                TBQuery.Visible = True
                ToolStripSeparator3.Visible = True
            End If
            If G_Main.BasicDataDS.Tables("TB_DEL").Select("BD_UIID='" & mUIID & "'").Length > 0 Then
                TBDel.Visible = True
            End If

        End If
        '注册管理员自动打开设置选项
        If G_Main.ToolStripButton1.Visible Then
            ' The state is read from the main window's toolbar, so G_Main must have set that
            ' button's visibility before this form loads.
            ToolStripButton3.Visible = True
            TBConfig.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Lays out the query panel per screen id. Every branch clears TableLayoutPanel3 and sets
    ''' column 6 of both it and TableLayoutButton, so both layouts need at least seven column
    ''' styles. The six tree screens narrow that column to 10, set mType to "tree", build the tree,
    ''' hide the grid and show the splitter and Panel1. Because the tree is built from DVData.Tag,
    ''' the DataSet must already be stored there when this runs.
    ''' </summary>
    Private Sub iniValueComon()
        Select Case mUIID
            Case "1.2.1.1"  '部门管理
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 10
                Me.TableLayoutButton.ColumnStyles(6).Width = 10
                mType = "tree"
                get_DeptTree()  '默认查询
                Me.DVData.Visible = False
                Me.MtSplitter1.Visible = True
                Me.Panel1.Visible = True
                ' TBNew_Click is called directly with Nothing for sender and e, after the tree is
                ' built, so that handler cannot rely on its arguments and sees the filled tree.
                Call TBNew_Click(Nothing, Nothing)
            Case "1.2.6.2"
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 10
                Me.TableLayoutButton.ColumnStyles(6).Width = 10
                mType = "tree"
                get_FeeTree()  '默认查询
                Me.DVData.Visible = False
                Me.MtSplitter1.Visible = True
                Me.Panel1.Visible = True
                Call TBNew_Click(Nothing, Nothing)
            Case "1.2.6.3"
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 10
                Me.TableLayoutButton.ColumnStyles(6).Width = 10
                mType = "tree"
                get_BudgetTree()  '默认查询
                Me.DVData.Visible = False
                Me.MtSplitter1.Visible = True
                Me.Panel1.Visible = True
                Call TBNew_Click(Nothing, Nothing)
            Case "1.2.6.1"
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 10
                Me.TableLayoutButton.ColumnStyles(6).Width = 10
                mType = "tree"
                get_AccounttTree()  '默认查询
                Me.DVData.Visible = False
                Me.MtSplitter1.Visible = True
                Me.Panel1.Visible = True
                Call TBNew_Click(Nothing, Nothing)
            Case "1.2.1.3"
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 10
                Me.TableLayoutButton.ColumnStyles(6).Width = 10
                mType = "tree"
                get_ProjectTree()  '默认查询
                Me.DVData.Visible = False
                Me.MtSplitter1.Visible = True
                Me.Panel1.Visible = True
                Call TBNew_Click(Nothing, Nothing)
            Case "1.2.1.6"
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 10
                Me.TableLayoutButton.ColumnStyles(6).Width = 10
                mType = "tree"
                get_HeadshipTree()  '默认查询
                Me.DVData.Visible = False
                Me.MtSplitter1.Visible = True
                Me.Panel1.Visible = True
                Call TBNew_Click(Nothing, Nothing)
            Case "1.5.4.0"
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 10
                Me.TableLayoutButton.ColumnStyles(6).Width = 10
                mType = ""
                Me.DVData.Visible = False
                Call TBNew_Click(Nothing, Nothing)
                Me.LinkLabelQuery.Enabled = True
            ' Any other screen keeps the grid, gets a wider column 6 of 30, and leaves mType
            ' unchanged.
            Case Else
                Me.TableLayoutPanel3.Controls.Clear() '清楚界面上流出项
                Me.TableLayoutPanel3.ColumnStyles(6).Width = 30
                Me.TableLayoutButton.ColumnStyles(6).Width = 30
        End Select
    End Sub


#Region "树形图"
    ''' <summary>
    ''' Rebuilds the TreeView from the DataSet in DVData.Tag. With CheckBoxActive checked no extra
    ''' filter is passed, so inactive rows appear and the builder grays them. Unchecked, the suffix
    ''' " and &lt;active column&gt;='Y'" is appended to every parent filter. If DVData.Tag is
    ''' Nothing the builder is skipped, the tree stays empty and the caption reports 0.
    ''' </summary>
    Public Sub get_BudgetTree()
        Dim dsData As DataSet = Me.DVData.Tag
        '处理数据访问异常
        Me.TreeView.Nodes.Clear()
        mIntCount = 0
        If dsData IsNot Nothing Then
            If Me.CheckBoxActive.Checked Then
                Call getBudgetTreeView("", Nothing, getNowLangValue("SUBJECTB_PARENT_SUBJECT"), getNowLangValue("SUBJECTB_NAME"), getNowLangValue("SUBJECTB_ID"), dsData, Me.TreeView)
            Else
                Call getBudgetTreeView("", Nothing, getNowLangValue("SUBJECTB_PARENT_SUBJECT"), getNowLangValue("SUBJECTB_NAME"), getNowLangValue("SUBJECTB_ID"), dsData, Me.TreeView, , , , " and " & getNowLangValue("SUBJECTB_ACTIVE") & "='Y'")
            End If
        End If
        ' ExpandAll runs even when nothing was added. The caption then shows how many nodes were
        ' built; with the filter on, that counts only the nodes shown.
        Me.TreeView.ExpandAll()
        Me.CheckBoxActive.Text = "是否包括禁用项(总 " & mIntCount & ")"

    End Sub
    ''' <summary>
    ''' Same sequence as get_BudgetTree, using the SUBJECTA_ columns and getAcountTreeView.
    ''' </summary>
    Public Sub get_AccounttTree()
        Dim dsData As DataSet = Me.DVData.Tag
        '处理数据访问异常
        Me.TreeView.Nodes.Clear()
        mIntCount = 0
        If dsData IsNot Nothing Then
            If Me.CheckBoxActive.Checked Then
                Call getAcountTreeView("", Nothing, getNowLangValue("SUBJECTA_PARENT_SUBJECT"), getNowLangValue("SUBJECTA_NAME"), getNowLangValue("SUBJECTA_ID"), dsData, Me.TreeView)
            Else
                Call getAcountTreeView("", Nothing, getNowLangValue("SUBJECTA_PARENT_SUBJECT"), getNowLangValue("SUBJECTA_NAME"), getNowLangValue("SUBJECTA_ID"), dsData, Me.TreeView, , , , " and " & getNowLangValue("SUBJECTA_ACTIVE") & "='Y'")
            End If
        End If
        Me.TreeView.ExpandAll()
        Me.CheckBoxActive.Text = "是否包括禁用项(总 " & mIntCount & ")"

    End Sub
    ''' <summary>
    ''' Same sequence as get_BudgetTree, using the SUBJECTF_ columns and getFeeTreeView.
    ''' </summary>
    Public Sub get_FeeTree()
        Dim dsData As DataSet = Me.DVData.Tag
        '处理数据访问异常
        Me.TreeView.Nodes.Clear()
        mIntCount = 0
        If dsData IsNot Nothing Then
            If Me.CheckBoxActive.Checked Then
                Call getFeeTreeView("", Nothing, getNowLangValue("SUBJECTF_PARENT_SUBJECT"), getNowLangValue("SUBJECTF_NAME"), getNowLangValue("SUBJECTF_ID"), dsData, Me.TreeView)
            Else
                Call getFeeTreeView("", Nothing, getNowLangValue("SUBJECTF_PARENT_SUBJECT"), getNowLangValue("SUBJECTF_NAME"), getNowLangValue("SUBJECTF_ID"), dsData, Me.TreeView, , , , " and " & getNowLangValue("SUBJECTF_ACTIVE") & "='Y'")
            End If
        End If
        Me.TreeView.ExpandAll()
        Me.CheckBoxActive.Text = "是否包括禁用项(总 " & mIntCount & ")"

    End Sub
    ''' <summary>
    ''' Same sequence as get_BudgetTree, using the DEPARTMENT_ columns and getDepTreeView.
    ''' </summary>
    Public Sub get_DeptTree()
        Dim dsData As DataSet = Me.DVData.Tag
        '处理数据访问异常
        Me.TreeView.Nodes.Clear()
        mIntCount = 0
        If dsData IsNot Nothing Then
            If Me.CheckBoxActive.Checked Then
                Call getDepTreeView("", Nothing, getNowLangValue("DEPARTMENT_PARENT_DEPT"), getNowLangValue("DEPARTMENT_NAME"), getNowLangValue("DEPARTMENT_ID"), dsData, Me.TreeView)
            Else
                Call getDepTreeView("", Nothing, getNowLangValue("DEPARTMENT_PARENT_DEPT"), getNowLangValue("DEPARTMENT_NAME"), getNowLangValue("DEPARTMENT_ID"), dsData, Me.TreeView, , , , " and " & getNowLangValue("DEPARTMENT_ACTIVE") & "='Y'")
            End If
        End If
        Me.TreeView.ExpandAll()
        Me.CheckBoxActive.Text = "是否包括禁用项(总 " & mIntCount & ")"

    End Sub
    ''' <summary>
    ''' Recursive depth-first builder: selects rows of the first table whose parent column equals
    ''' ParentID (empty string at the top level) and adds one node per row, under pNode or at the
    ''' tree root. It then recurses with that row's id as the new parent. The node key column comes
    ''' from a fixed getNowLangValue key, while recursion uses FieldID; callers pass the same id
    ''' column for both. A row is reached only through a chain of parents from a top-level row, so a
    ''' row whose parent id is absent never appears. ds must not be Nothing.
    ''' </summary>
    Public Sub getBudgetTreeView(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, ByVal FieldName As String, ByVal FieldID As String, ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dt As DataTable = ds.Tables(0)
            Dim dr As DataRow
            Dim pn As TreeNode
            '排序
            Dim Drs As DataRow() = dt.Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
            For i As Integer = 0 To Drs.Length - 1
                dr = Drs(i)
                ' pNode is Nothing only on the top-level call; both branches do the same work and
                ' differ only in whether the node joins ctlTree.Nodes or pNode.Nodes.
                If pNode Is Nothing Then
                    ' The node key is the row id, and the text is the name followed by the code in
                    ' parentheses; image index 1 normally and 0 when selected.
                    pn = ctlTree.Nodes.Add(dr(getNowLangValue("SUBJECTB_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("SUBJECTB_CODE")).ToString & ")", 1, 0)
                    ' Tag holds tag, id and the node's sequence number, joined by bars; with the
                    ' default empty tag, the first top-level row with id 7 gets "|7|0". The number
                    ' is read before mIntCount is incremented, so numbering is 0-based in
                    ' depth-first order and a parent is numbered before its children.
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    ' Only the exact value "N" grays a node; any other value, including an empty
                    ' or null field, leaves the default color.
                    If dr(getNowLangValue("SUBJECTB_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getBudgetTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                Else
                    ' Child rows get the same key, text, tag and graying as top-level rows; only
                    ' the parent collection differs.
                    pn = pNode.Nodes.Add(dr(getNowLangValue("SUBJECTB_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("SUBJECTB_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("SUBJECTB_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getBudgetTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same algorithm as getBudgetTreeView, reading the SUBJECTA_ id, code and active columns for
    ''' key, text and graying.
    ''' </summary>
    Public Sub getAcountTreeView(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, ByVal FieldName As String, ByVal FieldID As String, ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dt As DataTable = ds.Tables(0)
            Dim dr As DataRow
            Dim pn As TreeNode
            '排序
            Dim Drs As DataRow() = dt.Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
            For i As Integer = 0 To Drs.Length - 1
                dr = Drs(i)
                If pNode Is Nothing Then
                    pn = ctlTree.Nodes.Add(dr(getNowLangValue("SUBJECTA_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("SUBJECTA_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("SUBJECTA_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    ' Incremented after the tag is written, so when the recursion ends mIntCount
                    ' equals the number of nodes added, which get_AccounttTree shows in the
                    ' caption.
                    mIntCount = mIntCount + 1
                    '递归调用
                    getAcountTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                Else
                    pn = pNode.Nodes.Add(dr(getNowLangValue("SUBJECTA_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("SUBJECTA_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("SUBJECTA_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getAcountTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same algorithm as getBudgetTreeView, reading the SUBJECTF_ id, code and active columns.
    ''' </summary>
    Public Sub getFeeTreeView(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, ByVal FieldName As String, ByVal FieldID As String, ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dt As DataTable = ds.Tables(0)
            Dim dr As DataRow
            Dim pn As TreeNode
            '排序
            Dim Drs As DataRow() = dt.Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
            For i As Integer = 0 To Drs.Length - 1
                dr = Drs(i)
                If pNode Is Nothing Then
                    pn = ctlTree.Nodes.Add(dr(getNowLangValue("SUBJECTF_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("SUBJECTF_CODE")).ToString & ")", 1, 0)
                    ' Tag layout is the same "tag|id|sequence" as in the other builders, with the
                    ' sequence taken from the shared counter.
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("SUBJECTF_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getFeeTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                Else
                    pn = pNode.Nodes.Add(dr(getNowLangValue("SUBJECTF_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("SUBJECTF_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("SUBJECTF_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getFeeTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same algorithm as getBudgetTreeView, reading the DEPARTMENT_ id, code and active columns.
    ''' </summary>
    Public Sub getDepTreeView(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, ByVal FieldName As String, ByVal FieldID As String, ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dt As DataTable = ds.Tables(0)
            Dim dr As DataRow
            Dim pn As TreeNode
            '排序
            Dim Drs As DataRow() = dt.Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
            For i As Integer = 0 To Drs.Length - 1
                dr = Drs(i)
                If pNode Is Nothing Then
                    pn = ctlTree.Nodes.Add(dr(getNowLangValue("DEPARTMENT_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("DEPARTMENT_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    ' As in every builder, a department flagged "N" is still added and descended
                    ' into when no filter is passed; it is only drawn in gray.
                    If dr(getNowLangValue("DEPARTMENT_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getDepTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                Else
                    pn = pNode.Nodes.Add(dr(getNowLangValue("DEPARTMENT_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("DEPARTMENT_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("DEPARTMENT_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getDepTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as get_BudgetTree, using the PROJECT_ columns and getProTreeView; the parent
    ''' column is PROJECT_PARENT_PRJ.
    ''' </summary>
    Public Sub get_ProjectTree()
        Dim dsData As DataSet = Me.DVData.Tag
        '处理数据访问异常
        Me.TreeView.Nodes.Clear()
        mIntCount = 0
        If dsData IsNot Nothing Then
            If Me.CheckBoxActive.Checked Then
                Call getProTreeView("", Nothing, getNowLangValue("PROJECT_PARENT_PRJ"), getNowLangValue("PROJECT_NAME"), getNowLangValue("PROJECT_ID"), dsData, Me.TreeView)
            Else
                Call getProTreeView("", Nothing, getNowLangValue("PROJECT_PARENT_PRJ"), getNowLangValue("PROJECT_NAME"), getNowLangValue("PROJECT_ID"), dsData, Me.TreeView, , , , " and " & getNowLangValue("PROJECT_ACTIVE") & "='Y'")
            End If
        End If
        Me.TreeView.ExpandAll()
        Me.CheckBoxActive.Text = "是否包括禁用项(总 " & mIntCount & ")"
    End Sub
    ''' <summary>
    ''' Same algorithm as getBudgetTreeView, reading the PROJECT_ id, code and active columns.
    ''' </summary>
    Public Sub getProTreeView(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, ByVal FieldName As String, ByVal FieldID As String, ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dt As DataTable = ds.Tables(0)
            Dim dr As DataRow
            Dim pn As TreeNode
            '排序
            Dim Drs As DataRow() = dt.Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
            For i As Integer = 0 To Drs.Length - 1
                dr = Drs(i)
                If pNode Is Nothing Then
                    pn = ctlTree.Nodes.Add(dr(getNowLangValue("PROJECT_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("PROJECT_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("PROJECT_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getProTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                Else
                    pn = pNode.Nodes.Add(dr(getNowLangValue("PROJECT_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("PROJECT_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("PROJECT_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getProTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as get_BudgetTree, using the HEADSHIP_ columns and getHSTreeView.
    ''' </summary>
    Public Sub get_HeadshipTree()
        Dim dsData As DataSet = Me.DVData.Tag
        '处理数据访问异常
        Me.TreeView.Nodes.Clear()
        mIntCount = 0
        If dsData IsNot Nothing Then
            If Me.CheckBoxActive.Checked Then
                Call getHSTreeView("", Nothing, getNowLangValue("HEADSHIP_PARENT_HEADSHIP"), getNowLangValue("HEADSHIP_NAME"), getNowLangValue("HEADSHIP_ID"), dsData, Me.TreeView)
            Else
                Call getHSTreeView("", Nothing, getNowLangValue("HEADSHIP_PARENT_HEADSHIP"), getNowLangValue("HEADSHIP_NAME"), getNowLangValue("HEADSHIP_ID"), dsData, Me.TreeView, , , , " and " & getNowLangValue("HEADSHIP_ACTIVE") & "='Y'")
            End If
        End If
        Me.TreeView.ExpandAll()
        Me.CheckBoxActive.Text = "是否包括禁用项(总 " & mIntCount & ")"
    End Sub
    ''' <summary>
    ''' Same algorithm as getBudgetTreeView, reading the HEADSHIP_ id, code and active columns.
    ''' </summary>
    Public Sub getHSTreeView(ByVal ParentID As String, ByVal pNode As TreeNode, ByVal FieldParent As String, ByVal FieldName As String, ByVal FieldID As String, ByVal ds As DataSet, ByVal ctlTree As TreeView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dt As DataTable = ds.Tables(0)
            Dim dr As DataRow
            Dim pn As TreeNode
            '排序
            Dim Drs As DataRow() = dt.Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
            For i As Integer = 0 To Drs.Length - 1
                dr = Drs(i)
                If pNode Is Nothing Then
                    pn = ctlTree.Nodes.Add(dr(getNowLangValue("HEADSHIP_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("HEADSHIP_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("HEADSHIP_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    ' Shared with every other tree builder; it keeps counting across sibling and
                    ' child calls, so the entry method must reset it before each rebuild or
                    ' numbers continue from the previous tree.
                    mIntCount = mIntCount + 1
                    '递归调用
                    getHSTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                Else
                    pn = pNode.Nodes.Add(dr(getNowLangValue("HEADSHIP_ID")).ToString, dr(FieldName).ToString & "(" & dr(getNowLangValue("HEADSHIP_CODE")).ToString & ")", 1, 0)
                    pn.Tag = tag & "|" & dr(FieldID).ToString & "|" & mIntCount.ToString
                    If dr(getNowLangValue("HEADSHIP_ACTIVE")).ToString = "N" Then
                        pn.ForeColor = System.Drawing.Color.DarkGray
                    End If
                    mIntCount = mIntCount + 1
                    '递归调用
                    getHSTreeView(dr(FieldID).ToString, pn, FieldParent, FieldName, FieldID, ds, ctlTree, tag, , , query)
                End If
            Next
        End If
    End Sub

#End Region

End Class
