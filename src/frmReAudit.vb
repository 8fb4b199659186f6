''' <summary>
''' An approval node of a bill template: its kind (ComboBoxKindName, with the task kind code in
''' ComboBoxKindValue) and the posts that approve it. On OK, ChooseNode holds the chosen post ids
''' and ChooseNodeName their names, each followed by "▓", and ChooseType the two flags "可修改单据|
''' 可增删附件" as "1" or "0", e.g. "1|0".
''' </summary>
Public Class frmReAudit
    Public mType As String = ""
    Public mBooOK As Boolean = False
    Public ChooseNode As String = ""
    Public ChooseNodeName As String = ""
    Public ChooseType As String = ""

    Private Sub frmReAudit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBoxKindName.SelectedIndex = 0
        ' The posts, read in the background; showData builds the tree from them.
        Dim mDatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
        mDatabaseBackDo.mType = "getReAudit"
        mDatabaseBackDo.mForm = Me
        mDatabaseBackDo.mSql = "select HEADSHIP_ID, HEADSHIP_CODE, HEADSHIP_NAME, HEADSHIP_PARENT_HEADSHIP from THEADSHIP where HEADSHIP_ACTIVE='Y' order by HEADSHIP_CODE"
        mDatabaseBackDo.mTable = "THEADSHIP"
        mDatabaseBackDo.startRunBGSearch()
    End Sub

    ''' <summary>
    ''' Shows the posts as a tree under their parent posts, each with a tick box.
    ''' </summary>
    Public Sub showData(ByVal result As Object)
        Dim ds As DataSet = result
        TreeView1.Nodes.Clear()
        addHeadships(ds.Tables("THEADSHIP"), "", TreeView1.Nodes)
        TreeView1.ExpandAll()
    End Sub

    Private Sub addHeadships(ByVal dt As DataTable, ByVal sParent As String, ByVal nodes As TreeNodeCollection)
        For Each dr As DataRow In dt.Rows
            If dr("HEADSHIP_PARENT_HEADSHIP").ToString = sParent Then
                Dim node As TreeNode = nodes.Add(dr("HEADSHIP_ID").ToString, dr("HEADSHIP_NAME").ToString)
                node.Tag = dr("HEADSHIP_ID").ToString
                addHeadships(dt, dr("HEADSHIP_ID").ToString, node.Nodes)
            End If
        Next
    End Sub

    Private Sub ComboBoxKindName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxKindName.SelectedIndexChanged
        ' The two lists hold the kinds in the same order.
        ComboBoxKindValue.SelectedIndex = ComboBoxKindName.SelectedIndex
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ChooseNode = ""
        ChooseNodeName = ""
        getCheckedNodes(TreeView1.Nodes)
        ChooseType = IIf(CheckBoxModify.Checked, "1", "0") & "|" & IIf(CheckBoxAttachment.Checked, "1", "0")
        mBooOK = True
        Me.Close()
    End Sub

    Private Sub getCheckedNodes(ByVal nodes As TreeNodeCollection)
        For Each node As TreeNode In nodes
            If node.Checked Then
                ChooseNode = ChooseNode & node.Tag.ToString & "▓"
                ChooseNodeName = ChooseNodeName & node.Text & "▓"
            End If
            getCheckedNodes(node.Nodes)
        Next
    End Sub

End Class
