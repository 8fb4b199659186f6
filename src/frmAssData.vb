Imports DBBase.modbase
Imports DBBase.ApplicationLog
Imports DBBase.AppDB
Imports DBBase.localhost
Imports iExcel.modBas
Imports iExcel.modFunction

''' <summary>
''' Lets the user define named lookup sources, each a table or view, a value column, a name column,
''' an optional parent column and a query, stored as rows of TB_ASS_DATA, and preview them as a
''' combo box, a "SupperCombBox" or a combo tree. On load the form lists saved definitions in
''' TreeView, grouped under one root node per type, and fills ComboBoxTable from the database
''' schema. Picking a table loads its columns into the three field combos, and each field or query
''' change rebuilds the SQL text in texteditorSql through getSql. Clicking a saved node switches OK
''' into edit mode with the row's BD_ID in OK.Tag, while a root node switches it back to add mode.
''' Several controls use Tag = Nothing as a flag that mutes their change handlers while they are
''' being refilled.
''' </summary>
Public Class frmAssData
    Public booOK As Boolean = False
    ''' <summary>
    ''' Shared by getTableAndView and getTableField, which each open it and close it again before
    ''' returning; the connection string is the SQLOLEDB provider followed by sysParams(2).
    ''' </summary>
    Dim conn As New System.Data.OleDb.OleDbConnection("Provider=SQLOLEDB.1;" & sysParams(2))
    ''' <summary>
    ''' Fills ComboBoxTable with a blank entry, then every base table, then every view, all read
    ''' from one OLE DB schema query.
    ''' </summary>
    Private Sub getTableAndView()
        Dim Table As DataTable
        Try
            Try
                conn.Open()
                ' Four Nothing restrictions leave catalog, schema, name and type unfiltered, so
                ' the rows cover every kind of table object; the two loops below keep only TABLE
                ' and VIEW.
                Table = conn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing})
                ComboBoxTable.Items.Clear()
                ComboBoxTable.Items.Add("")
                For i As Integer = 0 To Table.Rows.Count - 1
                    If Table.Rows(i).Item("TABLE_TYPE").ToString = "TABLE" Then
                        ComboBoxTable.Items.Add(Table.Rows(i).Item("TABLE_NAME").ToString())
                    End If
                Next
                ' A second pass over the same rows keeps all views after all tables, rather than
                ' mixed in schema order.
                For i As Integer = 0 To Table.Rows.Count - 1
                    If Table.Rows(i).Item("TABLE_TYPE").ToString = "VIEW" Then
                        ComboBoxTable.Items.Add(Table.Rows(i).Item("TABLE_NAME").ToString())
                    End If
                Next
                ' Only now does ComboBoxTable_SelectedIndexChanged start reacting; if the schema
                ' query throws, Tag stays Nothing and picking a table does nothing.
                ComboBoxTable.Tag = ""
            Finally
                ' The inner Finally closes the connection even when the schema call fails; the
                ' outer Catch then shows the error text.
                If conn.State = ConnectionState.Open Then conn.Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the value, name and parent combos with the columns of the given table, each list
    ''' starting with a blank entry, and clears their current text.
    ''' </summary>
    Private Sub getTableField(ByVal Table As String)
        Dim TableName As String = Table
        Try
            Dim FieldTable As DataTable
            Dim Field As DataRow
            conn.Open()
            ' Setting the Tags to Nothing first makes the three field handlers exit early while
            ' the lists and texts are cleared and refilled below.
            ComboBoxValue.Tag = Nothing
            ComboBoxName.Tag = Nothing
            ComboBoxParent.Tag = Nothing
            ComboBoxValue.Items.Clear()
            ComboBoxName.Items.Clear()
            ComboBoxParent.Items.Clear()
            ComboBoxValue.Text = ""
            ComboBoxName.Text = ""
            ComboBoxParent.Text = ""
            ComboBoxValue.Items.Add("")
            ComboBoxName.Items.Add("")
            ComboBoxParent.Items.Add("")
            ' Restriction positions are catalog, schema and table name, so only the columns of
            ' TableName are returned, in any schema.
            FieldTable = conn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, TableName})

            For Each Field In FieldTable.Rows
                ComboBoxValue.Items.Add(Field("COLUMN_NAME").ToString)
                ComboBoxName.Items.Add(Field("COLUMN_NAME").ToString)
                ComboBoxParent.Items.Add(Field("COLUMN_NAME").ToString)
            Next
            ' Restored only after a successful fill; on an error the Tags stay Nothing and field
            ' selections stop regenerating the SQL.
            ComboBoxValue.Tag = ""
            ComboBoxName.Tag = ""
            ComboBoxParent.Tag = ""
        Catch ee As Exception
            ' Shows the stack trace rather than the message.
            MessageBox.Show(ee.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub
    Private Sub ComboBoxTable_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTable.DropDownClosed

    End Sub

    ''' <summary>
    ''' Ignored until getTableAndView has finished; otherwise loads the chosen table's columns and
    ''' regenerates the SQL text.
    ''' </summary>
    Private Sub ComboBoxTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTable.SelectedIndexChanged
        If ComboBoxTable.Tag Is Nothing Then Exit Sub
        getTableField(ComboBoxTable.Text)
        getSql()
    End Sub

    ''' <summary>
    ''' Sets up SQL highlighting for the editor, then loads the saved definitions and the table
    ''' list.
    ''' </summary>
    Private Sub frmAssData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '增加高亮
        Dim hlpath As String = My.Application.Info.DirectoryPath & "\res\"
        Dim hlm As ICSharpCode.TextEditor.Document.FileSyntaxModeProvider
        hlm = New ICSharpCode.TextEditor.Document.FileSyntaxModeProvider(hlpath)
        Dim fileHighManager As ICSharpCode.TextEditor.Document.HighlightingManager
        fileHighManager = ICSharpCode.TextEditor.Document.HighlightingManager.Manager
        fileHighManager.AddSyntaxModeFileProvider(hlm)
        With Me.texteditorSql
            ' "ORACLESQL" must be a syntax mode defined by a file in the res folder beside the
            ' executable, since that folder is the only provider added here.
            .Document.HighlightingStrategy = fileHighManager.FindHighlighter("ORACLESQL")
            .Font = New Font("宋体", 9, FontStyle.Regular)
            .ShowEOLMarkers = False
            .ShowInvalidLines = False
            .ShowSpaces = False
            .ShowTabs = False
            .ShowVRuler = False
            .ShowHRuler = False
            .IsIconBarVisible = False
            .ShowLineNumbers = True
            .AutoScroll = True
        End With
        getAssList()
        getTableAndView()
    End Sub

    ''' <summary>
    ''' Shows exactly one preview control for the chosen type; the parent column is enabled only for
    ''' "ComboTree" and is blanked for the other types.
    ''' </summary>
    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        Select Case ComboBoxType.Text
            Case "CombBox", ""
                ComboBoxTreeViewApp.Visible = False
                PowerComboBoxApp.Visible = False
                ComboBoxApp.Visible = True
                ComboBoxParent.Text = ""
                ComboBoxParent.Enabled = False
            Case "SupperCombBox"
                ComboBoxTreeViewApp.Visible = False
                PowerComboBoxApp.Visible = True
                ComboBoxApp.Visible = False
                ComboBoxParent.Text = ""
                ComboBoxParent.Enabled = False
            Case "ComboTree"
                ComboBoxTreeViewApp.Visible = True
                PowerComboBoxApp.Visible = False
                ComboBoxApp.Visible = False
                ComboBoxParent.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Label14 gets the text that getTdmFiledLang returns for the chosen column of the current
    ''' table, then the SQL text is rebuilt.
    ''' </summary>
    Private Sub ComboBoxName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxName.SelectedIndexChanged
        If ComboBoxName.Tag Is Nothing Then Exit Sub
        Label14.Text = getTdmFiledLang(ComboBoxName.Text, ComboBoxTable.Text)
        getSql()
    End Sub

    ''' <summary>
    ''' Same pattern as the name field, shown in Label15.
    ''' </summary>
    Private Sub ComboBoxParent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxParent.SelectedIndexChanged
        If ComboBoxParent.Tag Is Nothing Then Exit Sub
        Label15.Text = getTdmFiledLang(ComboBoxParent.Text, ComboBoxTable.Text)
        getSql()
    End Sub

    ''' <summary>
    ''' Same pattern as the name field, shown in Label13.
    ''' </summary>
    Private Sub ComboBoxValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxValue.SelectedIndexChanged
        If ComboBoxValue.Tag Is Nothing Then Exit Sub
        Label13.Text = getTdmFiledLang(ComboBoxValue.Text, ComboBoxTable.Text)
        getSql()
    End Sub

    ''' <summary>
    ''' Rebuilds TreeView from one query over all TB_ASS_DATA rows, adding one root per known type
    ''' and the matching rows under it.
    ''' </summary>
    Private Sub getAssList()
        Dim strSql As String
        Dim ds As DataSet
        Dim TreeNode As TreeNode
        Me.TreeView.Nodes.Clear()
        strSql = "SELECT BD_ID,BD_NAME,BD_TYPE from TB_ASS_DATA"
        ds = getDataSet(sysParams, strSql, G_WS)
        ' The loaded DataSet is kept in TreeView.Tag and passed back to getAssData for each of the
        ' three roots.
        Me.TreeView.Tag = ds
        TreeNode = Me.TreeView.Nodes.Add("CombBox", "CombBox", 0, 0)
        ' An empty Tag marks a type root; TreeView_NodeMouseClick treats it as the signal to
        ' switch into add mode.
        TreeNode.Tag = ""
        getAssData(TreeNode, Me.TreeView.Tag, TreeNode.Text)
        TreeNode = Me.TreeView.Nodes.Add("SupperCombBox", "SupperCombBox", 0, 0)
        TreeNode.Tag = ""
        getAssData(TreeNode, Me.TreeView.Tag, TreeNode.Text)
        TreeNode = Me.TreeView.Nodes.Add("ComboTree", "ComboTree", 0, 0)
        TreeNode.Tag = ""
        getAssData(TreeNode, Me.TreeView.Tag, TreeNode.Text)
    End Sub
    ''' <summary>
    ''' Adds one child node per row whose BD_TYPE equals the given type, with BD_ID as both node key
    ''' and Tag; rows with any other type appear under no root.
    ''' </summary>
    Private Sub getAssData(ByVal pNode As TreeNode, ByVal ds As DataSet, ByVal BD_TYPE As String)
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dr As DataRow
            Dim tn As TreeNode
            ' DataTable.Select filter expression, e.g. BD_TYPE = 'ComboTree'.
            For Each dr In ds.Tables(0).Select("BD_TYPE = '" & BD_TYPE & "'")
                tn = pNode.Nodes.Add(dr("BD_ID").ToString, dr("BD_NAME").ToString, 1, 1)
                tn.Tag = dr("BD_ID").ToString
            Next
        End If
        ' Runs after each of the three calls, so all roots end up expanded.
        Me.TreeView.ExpandAll()
    End Sub

    ''' <summary>
    ''' Saves the form's fields as a TB_ASS_DATA row, inserting or updating by BD_ID, then reloads
    ''' the tree; errors are logged and shown, and the function then returns Nothing.
    ''' </summary>
    Private Function TB_ASS_DATA_Add(ByVal sysParams() As String) As DataSet
        TB_ASS_DATA_Add = Nothing
        Try
            ' Nine "column〓value" pairs, indices 0 to 8, each value trimmed.
            Dim strData(8) As String
            strData(0) = "BD_NAME〓" & TextBoxName.Text.Trim
            strData(1) = "BD_TYPE〓" & ComboBoxType.Text.Trim
            strData(2) = "BD_TABLE〓" & ComboBoxTable.Text.Trim
            strData(3) = "BD_FVALUE〓" & ComboBoxValue.Text.Trim
            strData(4) = "BD_FNAME〓" & ComboBoxName.Text.Trim
            strData(5) = "BD_FPARENT〓" & ComboBoxParent.Text.Trim
            strData(6) = "BD_SQL〓" & texteditorSql.Text.Trim
            strData(7) = "BD_QUERY〓" & TextBoxQuery.Text.Trim
            ' BD_DEFAULT is always written as an empty value.
            strData(8) = "BD_DEFAULT〓"
            ' The mode comes from the button caption set by TreeView_NodeMouseClick: "增加" inserts,
            ' any other caption updates the row whose BD_ID is in OK.Tag.
            If OK.Text = "增加" Then
                TB_ASS_DATA_Add = AddNew(sysParams, "TB_ASS_DATA", "BD_ID" _
                , strData, True, G_WS)
            Else
                TB_ASS_DATA_Add = UpdateData(sysParams, "TB_ASS_DATA", "BD_ID" _
                    , OK.Tag.ToString, False, strData, Nothing)
            End If
            MsgBox("操作完成!")
            ' Reloads the tree so a new or renamed entry appears.
            getAssList()
        Catch ex As Exception
            DBBase.ApplicationLog.WriteToFile(sysParams, ex, "TB_ASS_DATAAdd New", Nothing)
            ShowStandardError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' The returned DataSet is discarded.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Call TB_ASS_DATA_Add(sysParams)
    End Sub

    Private Sub TreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView.AfterSelect

    End Sub

    ''' <summary>
    ''' A saved entry's node carries its BD_ID in Tag and switches OK to edit mode and loads the
    ''' row; a type root with Tag "" switches back to add mode.
    ''' </summary>
    Private Sub TreeView_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseClick
        If e.Node.Tag <> "" Then
            OK.Tag = e.Node.Tag.ToString
            OK.Text = "修改"
            getAssDataDetail(e.Node.Tag.ToString)
        Else
            OK.Tag = ""
            OK.Text = "增加"
        End If
    End Sub
    ''' <summary>
    ''' Loads one TB_ASS_DATA row by BD_ID into the form's fields; nothing changes if no row
    ''' matches.
    ''' </summary>
    Private Sub getAssDataDetail(ByVal BD_ID As String)
        Dim strSql As String
        Dim ds As DataSet
        ' Single quotes in the id are doubled so it stays inside the SQL string literal.
        strSql = "SELECT * FROM TB_ASS_DATA WHERE (BD_ID = '" & Replace(BD_ID, "'", "''") & "')"
        ds = getDataSet(sysParams, strSql, G_WS)
        If ds.Tables(0).Rows.Count > 0 Then
            With ds.Tables(0).Rows(0)
                TextBoxName.Text = .Item("BD_NAME").ToString
                ComboBoxType.Text = .Item("BD_TYPE").ToString
                ComboBoxTable.Text = .Item("BD_TABLE").ToString
                ComboBoxValue.Text = .Item("BD_FVALUE").ToString
                ComboBoxName.Text = .Item("BD_FNAME").ToString
                ComboBoxParent.Text = .Item("BD_FPARENT").ToString
                TextBoxQuery.Text = .Item("BD_QUERY").ToString
                ' Filled last because TextBoxQuery_TextChanged, and the table and field handlers,
                ' rewrite the editor through getSql; writing it afterwards keeps the stored SQL.
                texteditorSql.Text = .Item("BD_SQL").ToString
            End With
        End If
    End Sub
    ''' <summary>
    ''' Builds the SELECT from the field combos, adding the parent column only when it is not blank;
    ''' e.g. value ID, name NAME, table T_DEPT and query "and FLAG=1" give "select ID,NAME from
    ''' T_DEPT where 1=1 and FLAG=1".
    ''' </summary>
    Private Sub getSql()
        If ComboBoxParent.Text.Trim <> "" Then
            texteditorSql.Text = _
            "select " & ComboBoxValue.Text & _
            "," & ComboBoxName.Text & "," & ComboBoxParent.Text & " from " & _
            ComboBoxTable.Text.Trim & _
            " where 1=1 " & TextBoxQuery.Text
        Else
            texteditorSql.Text = _
            "select " & ComboBoxValue.Text & _
            "," & ComboBoxName.Text & " from " & _
            ComboBoxTable.Text.Trim & _
            " where 1=1 " & TextBoxQuery.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs the editor text as typed, without the $G_ substitutions, and reports success if no
    ''' exception is raised; the returned rows are discarded.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            getDataSet(sysParams, texteditorSql.Text, G_WS)
            MsgBox("测试通过!", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            ShowStandardError(ex, "执行测试错误")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a live preview of the current definition in the control for the chosen type and puts
    ''' a count in Label9.
    ''' </summary>
    Private Sub showControlStyle()
        Dim strSql As String
        Dim ds As DataSet
        Try
            Select Case ComboBoxType.Text
                Case "CombBox", ""
                    ComboBoxApp.Tag = Nothing
                    strSql = "select " & ComboBoxValue.Text.Trim & _
                            "," & ComboBoxName.Text.Trim & " from " & _
                            ComboBoxTable.Text.Trim & _
                            " where 1=1 " & TextBoxQuery.Text.Trim
                    ' Placeholders in the query become sysParams(0), sysParams(5) and sysParams(1)
                    ' before execution.
                    strSql = Replace(strSql, "$G_SITE", sysParams(0))
                    strSql = Replace(strSql, "$G_HS", sysParams(5))
                    strSql = Replace(strSql, "$G_USER", sysParams(1))
                    ds = getDataSet(sysParams, strSql, G_WS)
                    If Not ds Is Nothing Then
                        ' Tag was set to Nothing above so selection events raised by binding the
                        ' DataSource do not update Label10 and Label11.
                        ComboBoxApp.DataSource = ds.Tables(0)
                        ComboBoxApp.DisplayMember = ComboBoxName.Text.Trim
                        ComboBoxApp.ValueMember = ComboBoxValue.Text.Trim
                        Label9.Text = ComboBoxApp.Items.Count
                    End If
                    ComboBoxApp.Tag = ""
                Case "SupperCombBox"
                    PowerComboBoxApp.Tag = Nothing
                    ' For this type only the query text is passed as SQL; the field and table
                    ' names go to getComboValue as separate arguments.
                    strSql = TextBoxQuery.Text.Trim
                    strSql = Replace(strSql, "$G_SITE", sysParams(0))
                    strSql = Replace(strSql, "$G_HS", sysParams(5))
                    strSql = Replace(strSql, "$G_USER", sysParams(1))
                    getComboValue(sysParams, PowerComboBoxApp, Nothing, _
                        ComboBoxName.Text.Trim, ComboBoxValue.Text.Trim, _
                        ComboBoxTable.Text.Trim, strSql, "", False)
                    Label9.Text = PowerComboBoxApp.Items.Count
                    PowerComboBoxApp.Tag = ""
                Case "ComboTree"
                    ComboBoxTreeViewApp.Tag = Nothing
                    ComboBoxTreeViewApp.TreeView.Nodes.Clear()
                    strSql = "select " & ComboBoxValue.Text.Trim & _
                            "," & ComboBoxName.Text.Trim & "," & ComboBoxParent.Text.Trim & " from " & _
                            ComboBoxTable.Text.Trim & _
                            " where 1=1 " & TextBoxQuery.Text.Trim
                    strSql = Replace(strSql, "$G_SITE", sysParams(0))
                    strSql = Replace(strSql, "$G_HS", sysParams(5))
                    strSql = Replace(strSql, "$G_USER", sysParams(1))
                    ds = getDataSet(sysParams, strSql, G_WS)
                    ' The "None" root with an empty Tag is added even when the query returned
                    ' Nothing.
                    Dim tnParent As TreeNode = ComboBoxTreeViewApp.TreeView.Nodes.Add("None")
                    tnParent.Tag = ""
                    If Not ds Is Nothing Then
                        getTreeView("", Nothing, ComboBoxParent.Text.Trim, ComboBoxName.Text.Trim, _
                                    ComboBoxValue.Text.Trim, ds, ComboBoxTreeViewApp.TreeView, "", "", "")
                        Label9.Text = ds.Tables(0).Rows.Count
                    End If
                    ComboBoxTreeViewApp.Tag = ""
            End Select
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            showControlStyle()
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the bound value and display text of the selected row; muted while the preview is being
    ''' bound.
    ''' </summary>
    Private Sub ComboBoxApp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxApp.SelectedIndexChanged
        If ComboBoxApp.Tag Is Nothing Then Exit Sub
        Label10.Text = "值：" + ComboBoxApp.SelectedValue.ToString
        Label11.Text = "名称：" + ComboBoxApp.GetItemText(ComboBoxApp.SelectedItem)
    End Sub

    Private Sub ComboBoxTreeViewApp_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTreeViewApp.DropDownClosed

    End Sub

    Private Sub ComboBoxTreeViewApp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTreeViewApp.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Shows the control's text as both the value and the name.
    ''' </summary>
    Private Sub PowerComboBoxApp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PowerComboBoxApp.SelectedIndexChanged
        If PowerComboBoxApp.Tag Is Nothing Then Exit Sub
        Label10.Text = "值：" + PowerComboBoxApp.Text
        Label11.Text = "名称：" + PowerComboBoxApp.Text
    End Sub

    Private Sub ComboBoxTreeViewApp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTreeViewApp.TextChanged
        Try
            If ComboBoxTreeViewApp.Tag Is Nothing Then Exit Sub
            ' The Tag is split on "|" and its last part is shown as the value; e.g. "A|B|C" gives
            ' "C", and an empty Tag gives an empty value. Any error here is silently ignored.
            Dim tagValue() As String = ComboBoxTreeViewApp.Tag.ToString.Split("|")
            Dim Value As String = tagValue(tagValue.Length - 1)
            Label10.Text = "值：" + Value
            Label11.Text = "名称：" + ComboBoxTreeViewApp.Text
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each keystroke in the query box regenerates the SQL text, overwriting manual edits in the
    ''' editor.
    ''' </summary>
    Private Sub TextBoxQuery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxQuery.TextChanged
        getSql()
    End Sub

End Class
