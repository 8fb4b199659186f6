' Shows a report dataset as a grouped summary in a collapsible tree grid, and lets the user open
' detail rows, export the grid or open a search. getData either starts a background query through
' DatabaseBackDo or, when mDs is already set, passes mDs straight to TreeData_DeptFeeData. That
' method turns the rows into a flat parent/child table of up to six grouping levels and hands it
' to the recursive getTreeView. getTreeView adds one node per group and fills each value column
' through getSumResult, using the DataTable filter kept in the node's Tag. The same Tag is
' appended to mSql when a row is double-clicked, so the grid totals and the detail form share one
' filter string.
Imports DBBase
Imports System.Text
Imports AdvancedDataGridView
Public Class frmBillExcelDA
    Public mfrmMainData As frmMainData = Nothing
    ''' <summary>
    ''' Layout string read by TreeData_DeptFeeData and getTreeView, and it must be set before data
    ''' loads. Text before "▓" lists the grouping columns, separated by "|", each with its column
    ''' name before the first ";". Text after "▓" lists the value columns, separated by "|", each
    ''' with the source column at part 0 and the aggregation type at part 2.
    ''' </summary>
    Public mField As String = ""
    Public mTable As String = ""
    ''' <summary>
    ''' Base SQL for the background query and for the detail form opened on double-click. Its last
    ''' lowercase "order by" clause is treated as the sort part.
    ''' </summary>
    Public mSql As String = ""
    ''' <summary>
    ''' Preloaded data. When it is set, getData("") skips the query and rebuilds the tree from it,
    ''' and so does Refresh.
    ''' </summary>
    Public mDs As DataSet = Nothing
    ''' <summary>
    ''' Passed on to the search dialog, except that "total" is sent as "SAVE_SEARCH".
    ''' </summary>
    Public mType As String = ""
    ' The conditions of a saved search opened from the panel; 组合搜索 shows them once the rows
    ' are loaded.
    Public mFindValue As String = ""
    Private Sub CloseallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallToolStripMenuItem.Click
        G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallotherToolStripMenuItem.Click
        G_Main.CloseOtherForm(Me.Tag.ToString)
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A floated window is hidden, closed and disposed at once, so this form stays docked or goes
    ''' away. Focus returns to the main window before and after.
    ''' </summary>
    Private Sub me_DockStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DockStateChanged
        If Me.IsFloat Then
            G_Main.Focus()
            Me.Visible = False
            Me.Close()
            Me.Dispose()
            G_Main.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Expands only the top-level nodes. Errors, for example with no rows, are ignored.
    ''' </summary>
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Try
            For i As Integer = 0 To Me.TreeGridView1.Nodes.Count - 1

                Me.TreeGridView1.Nodes(i).Expand()
            Next
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Collapses the top-level nodes. TreeData_DeptFeeData also calls it with Nothing arguments
    ''' after building, because getTreeView expands every parent as it adds children.
    ''' </summary>
    Private Sub ToolStripButton4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Try
            For i As Integer = 0 To Me.TreeGridView1.Nodes.Count - 1
                Me.TreeGridView1.Nodes(i).Collapse()
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clears the grid and builds columns from the part of mField after "▓". It then walks the rows
    ''' group by group and records each distinct value per level as a row of dtNewNoSort. Finally
    ''' getTreeView turns that table into nodes. Example with groups Dept and Staff and rows
    ''' (A,Tom),(A,Ann),(B,Tom) gives ID/NAME/UPID 0/A/"", 1/Tom/0, 2/Ann/0, 3/B/"", 4/Tom/3. Each
    ''' row's SX holds a filter such as Dept='A' and Staff='Tom'.
    ''' </summary>
    Sub TreeData_DeptFeeData(ByVal ds As DataSet)
        Dim myTreeGridView1 As TreeGridView = Me.TreeGridView1

        myTreeGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        myTreeGridView1.Nodes.Clear()
        myTreeGridView1.Rows.Clear()
        myTreeGridView1.Columns.Clear()
        myTreeGridView1.Tag = ds
        ' Lets the cleared grid repaint before the grouping loops run.
        System.Windows.Forms.Application.DoEvents()
        Dim vFont As Font
        Dim intCol As Integer
        Dim intId As Integer
        Dim intP As Integer
        Dim i As Integer

        Dim objValue As String
        Dim StrValue As String
        Dim sField() As String
        Dim StrID As String = ""
        Dim StrNode As String = ""
        Dim StrFilter As String = ""
        Dim StrSort As String = ""
        Dim strNP As String = ""
        Dim strTitle As String = ""
        Dim intPPID As Integer = 0
        Dim dtNewNoSort As New DataTable


        Try

            i = 0
            vFont = New Font(myTreeGridView1.DefaultCellStyle.Font, FontStyle.Bold)

            ' sField(0) holds the grouping columns and sField(1) holds the value columns. A string
            ' without "▓" makes sField(1) throw, and the outer empty Catch then leaves the grid
            ' with only the group column.
            sField = mField.Split("▓")
            ' Column 0 is the tree column that holds the group names. Value columns start at index
            ' 1, and getTreeView fills cells using the same numbering.
            myTreeGridView1.Columns.AddRange(New DataGridViewColumn() {New TreeGridColumn()})
            myTreeGridView1.Columns(0).Name = "0"
            myTreeGridView1.Columns(0).HeaderText = "分组字段"

            intCol = 1
            For Each objValue In sField(1).Split("|")
                If objValue.Trim <> "" Then
                    myTreeGridView1.Columns.AddRange(New DataGridViewColumn() {New DataGridViewTextBoxColumn()})
                    myTreeGridView1.Columns(intCol).Name = intCol.ToString
                    ' The header shows the source name, a blank line, then the aggregation type in
                    ' brackets. For example "Qty;;出现次数" becomes Qty over (出现次数). Entries with
                    ' fewer than three ";" parts throw here.
                    myTreeGridView1.Columns(intCol).HeaderText = objValue.Split(";")(0) & vbCrLf & vbCrLf & "(" & objValue.Split(";")(2) & ")"
                    myTreeGridView1.Columns(intCol).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    myTreeGridView1.Columns(intCol).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    intCol += 1
                End If

            Next

            ' ID and UPID are kept as strings so getTreeView can match them with quoted filters
            ' such as UPID = '3'. SX keeps the DataTable filter that selects the group's source
            ' rows.
            dtNewNoSort.Columns.Add("ID", GetType(String))
            dtNewNoSort.Columns.Add("NAME", GetType(String))
            dtNewNoSort.Columns.Add("UPID", GetType(String))
            dtNewNoSort.Columns.Add("SX", GetType(String))
            dtNewNoSort.Columns.Add("OTHER", GetType(String))
            StrValue = ""
            intId = 0
            StrID = ""
            StrNode = ""

            intP = 0

            ' Each level uses the same pattern. Select the rows that match the parent filter, keep
            ' distinct values of the next grouping column, add a row under the parent's ID, then
            ' descend with the filter extended by " and column='value'".
            For Each rowA As DataRow In ds.Tables(0).Rows
                objValue = rowA(sField(0).Split("|")(0).Split(";")(0)).ToString
                ' Distinct values are tracked in a "|"-joined string. The leading "|" added before
                ' searching stops "1" from matching inside "11|".
                If ("|" & StrID).IndexOf("|" & objValue & "|") = -1 Then
                    StrID = StrID & objValue & "|"
                    StrNode = StrID & "◆1◆"
                    intPPID = intId
                    ' Top-level groups get an empty UPID, which is what getTreeView("") selects as
                    ' roots. Single quotes are doubled so the value is valid inside a DataTable
                    ' filter.
                    dtNewNoSort.Rows.Add(New Object() {intId, objValue, "", sField(0).Split("|")(0).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'", ""})
                    intId += 1

                    ' When mField names fewer grouping columns, indexing the missing Split("|")
                    ' part throws at the next level. The empty Catch around that level ends it, so
                    ' the depth follows the configured columns, up to six.
                    Try
                        Dim ID As String = ""
                        Dim Node As String = ""
                        intP = 0
                        StrFilter = sField(0).Split("|")(0).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'"

                        For Each row As DataRow In ds.Tables(0).Select(StrFilter)
                            objValue = row(sField(0).Split("|")(1).Split(";")(0)).ToString
                            If ("|" & ID).IndexOf("|" & objValue & "|") = -1 Then
                                ID = ID & objValue & "|"
                                Node = StrID & objValue & "|"
                                StrNode = Node & "◆2◆"
                                ' intP keeps this second-level row's ID so its children can use it
                                ' as UPID. intId keeps counting across all levels, so IDs stay
                                ' unique over the whole table.
                                intP = intId
                                dtNewNoSort.Rows.Add(New Object() {intP, objValue, intPPID, StrFilter & " and " & sField(0).Split("|")(1).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'", ""})
                                intId += 1

                                Try
                                    Dim ID_1 As String = ""
                                    Dim Node_1 As String = ""
                                    Dim intP_1 As Integer = 0
                                    Dim StrFilter_1 As String = StrFilter & " and " & sField(0).Split("|")(1).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'"

                                    For Each row_1 As DataRow In ds.Tables(0).Select(StrFilter_1)
                                        objValue = row_1(sField(0).Split("|")(2).Split(";")(0)).ToString
                                        If ("|" & ID_1).IndexOf("|" & objValue & "|") = -1 Then
                                            ID_1 = ID_1 & objValue & "|"
                                            Node_1 = Node & objValue & "|"
                                            StrNode = Node_1 & "◆3◆"
                                            intP_1 = intId
                                            dtNewNoSort.Rows.Add(New Object() {intP_1, objValue, intP, StrFilter_1 & " and " & sField(0).Split("|")(2).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'", ""})
                                            intId += 1

                                            Try
                                                Dim ID_2 As String = ""
                                                Dim Node_2 As String = ""
                                                Dim intP_2 As Integer = 0
                                                Dim StrFilter_2 As String = StrFilter_1 & " and " & sField(0).Split("|")(2).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'"

                                                For Each row_2 As DataRow In ds.Tables(0).Select(StrFilter_2)
                                                    objValue = row_2(sField(0).Split("|")(3).Split(";")(0)).ToString
                                                    If ("|" & ID_2).IndexOf("|" & objValue & "|") = -1 Then
                                                        ID_2 = ID_2 & objValue & "|"
                                                        Node_2 = Node_1 & objValue & "|"
                                                        StrNode = Node_2 & "◆4◆"
                                                        intP_2 = intId
                                                        dtNewNoSort.Rows.Add(New Object() {intP_2, objValue, intP_1, StrFilter_2 & " and " & sField(0).Split("|")(3).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'", ""})
                                                        intId += 1

                                                        Try
                                                            Dim ID_3 As String = ""
                                                            Dim Node_3 As String = ""
                                                            Dim intP_3 As Integer = 0
                                                            Dim StrFilter_3 As String = StrFilter_2 & " and " & sField(0).Split("|")(3).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'"

                                                            For Each row_3 As DataRow In ds.Tables(0).Select(StrFilter_3)
                                                                objValue = row_3(sField(0).Split("|")(4).Split(";")(0)).ToString
                                                                If ("|" & ID_3).IndexOf("|" & objValue & "|") = -1 Then
                                                                    ID_3 = ID_3 & objValue & "|"
                                                                    Node_3 = Node_2 & objValue & "|"
                                                                    StrNode = Node_3 & "◆5◆"
                                                                    intP_3 = intId
                                                                    dtNewNoSort.Rows.Add(New Object() {intP_3, objValue, intP_2, StrFilter_3 & " and " & sField(0).Split("|")(4).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'", ""})
                                                                    intId += 1

                                                                    Try
                                                                        Dim ID_4 As String = ""
                                                                        Dim Node_4 As String = ""
                                                                        Dim intP_4 As Integer = 0
                                                                        Dim StrFilter_4 As String = StrFilter_3 & " and " & sField(0).Split("|")(4).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'"

                                                                        For Each row_4 As DataRow In ds.Tables(0).Select(StrFilter_4)
                                                                            objValue = row_4(sField(0).Split("|")(5).Split(";")(0)).ToString
                                                                            If ("|" & ID_4).IndexOf("|" & objValue & "|") = -1 Then
                                                                                ID_4 = ID_4 & objValue & "|"
                                                                                Node_4 = Node_3 & objValue & "|"
                                                                                StrNode = Node_4 & "◆6◆"
                                                                                intP_4 = intId
                                                                                dtNewNoSort.Rows.Add(New Object() {intP_4, objValue, intP_3, StrFilter_4 & " and " & sField(0).Split("|")(5).Split(";")(0) & "='" & objValue.Replace("'", "''") & "'", ""})
                                                                                intId += 1
                                                                            End If
                                                                        Next
                                                                    Catch ex As Exception

                                                                    End Try
                                                                End If
                                                            Next
                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                Next
                                            Catch ex As Exception

                                            End Try
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            End If

                        Next
                    Catch ex As Exception

                    End Try

                End If

            Next
            ' Starts from parent "" with no sort or extra query. Nodes therefore appear in the
            ' order groups were first met in the dataset.
            getTreeView("", Nothing, "UPID", "NAME", "ID", "NAME", dtNewNoSort, ds, mField, myTreeGridView1)

            ToolStripButton4_Click_1(Nothing, Nothing)
            myTreeGridView1.Columns(0).Width = 220

            ' RowCount counts the node rows that are visible after collapsing, not the source
            ' records.
            Me.ToolStripLabel1.Text = "记录数：" & myTreeGridView1.RowCount.ToString
            Me.PictureBox2.Visible = False
            ' A saved search passed in through mFindValue opens the search dialog once the tree is
            ' built. TBQuery_Click clears the value, so later reloads do not reopen it.
            If mFindValue <> "" Then
                TBQuery_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Collects the distinct values of sField among the rows that match sSelect and returns them as
    ''' "sUpValue:value|" pairs. The duplicate check here has no leading "|", so a value that ends
    ''' another value already stored is treated as seen.
    ''' </summary>
    Private Function getnewNextValue(ByRef sSelect As String, ByVal ds As DataSet, ByVal sField As String, ByVal sUpValue As String) As String
        Dim sValue As String = ""
        Dim StrID As String = ""
        For Each row As DataRow In ds.Tables(0).Select(sSelect)
            Dim objValue As String = row(sField).ToString

            If StrID.IndexOf(objValue & "|") = -1 Then
                StrID = StrID & objValue & "|"

                sValue = sValue & sUpValue & ":" & objValue & "|"

            End If

        Next

        Return sValue
    End Function

    ''' <summary>
    ''' Same result as getnewNextValue: distinct sField values among the rows that match sSelect,
    ''' each prefixed with sUpValue and a colon and ended with "|".
    ''' </summary>
    Private Function getNextValue(ByVal sSelect As String, ByVal ds As DataSet, ByVal sField As String, ByVal sUpValue As String) As String
        Dim sValue As String = ""

        Dim StrID As String = ""
        For Each row As DataRow In ds.Tables(0).Select(sSelect)
            Dim objValue As String = row(sField).ToString

            If StrID.IndexOf(objValue & "|") = -1 Then
                StrID = StrID & objValue & "|"

                sValue = sValue & sUpValue & ":" & objValue & "|"


            End If

        Next

        Return sValue
    End Function


    ''' <summary>
    ''' Recursive builder. It adds a node for every row of dt whose FieldParent equals ParentID,
    ''' then calls itself with that row's ID to add the children. Roots come from ParentID "" with
    ''' pNode Nothing. The value cells are computed from ds, not dt, using the row's SX filter.
    ''' </summary>
    Sub getTreeView(ByVal ParentID As String, ByVal pNode As TreeGridNode, ByVal FieldParent As String, ByVal FieldName As String, ByVal FieldID As String, ByVal FieldCode As String, ByVal dt As DataTable, ByVal ds As DataSet, ByVal FieldConfig As String, ByVal ctlTree As TreeGridView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "", Optional ByVal query As String = "")

        If dt.Rows.Count <= 0 Then
            Exit Sub
        End If
        ' The optional query text is appended straight after the parent test, so it must start
        ' with " and ". An empty orderField and desc give a sort string of "" after Trim, which
        ' keeps the table order.
        For Each r As DataRow In dt.Select(FieldParent & " = '" & ParentID & "'" & query, (orderField & " " & desc).Trim)
            If pNode Is Nothing Then
                Dim node As TreeGridNode = ctlTree.Nodes.Add(r(FieldName).ToString)
                node.Tag = r("SX").ToString
                node.DefaultCellStyle.Font = New Font(ctlTree.DefaultCellStyle.Font, FontStyle.Bold)
                Dim intCol As Integer = 1


                ' Each "|" entry after "▓" yields one cell. The inner Split("|") gets a single
                ' item, because the "|" separators are already gone. Blank entries are skipped
                ' without using up a column index.
                For Each objfieldAll As String In FieldConfig.Split("▓")(1).Split("|")


                    For Each objField As String In objfieldAll.Split("|")
                        If objField.Trim <> "" Then
                            node.Cells(intCol).Value = getSumResult(ds, objField.Split(";")(2), r("SX").ToString, objField.Split(";")(0))

                            ' Root rows alternate colours by column index, odd columns OldLace and
                            ' even columns AliceBlue. Child rows instead take one green row colour
                            ' set on the node.
                            If intCol Mod 2 = 1 Then

                                node.Cells(intCol).Style.BackColor = Color.OldLace
                            Else
                                node.Cells(intCol).Style.BackColor = Color.AliceBlue
                            End If

                            intCol += 1
                        End If
                    Next
                Next
                node.Cells(0).Style.BackColor = Color.FromArgb(255, 223, 223)

                ' Passes tag and query on but leaves orderField and desc empty, so deeper levels
                ' are never sorted.
                getTreeView(r(FieldID).ToString, node, FieldParent, FieldName, FieldID, FieldCode, dt, ds, FieldConfig, ctlTree, tag, , , query)
            Else
                Dim node As TreeGridNode = pNode.Nodes.Add(r(FieldName).ToString)
                node.Tag = r("SX").ToString
                node.DefaultCellStyle.BackColor = Color.FromArgb(204, 255, 204)
                Dim intCol As Integer = 1
                For Each objfieldAll As String In FieldConfig.Split("▓")(1).Split("|")
                    For Each objField As String In objfieldAll.Split("|")
                        If objField.Trim <> "" Then
                            node.Cells(intCol).Value = getSumResult(ds, objField.Split(";")(2), r("SX").ToString, objField.Split(";")(0))

                            ' A "显示文本" column shows text from the first matching row. The parent's
                            ' cell is blanked as soon as it gets a child, so that text stays only
                            ' on rows without children.
                            If objField.Split(";")(2) = "显示文本" Then
                                pNode.Cells(intCol).Value = ""
                            End If
                            intCol += 1
                        End If
                    Next
                Next
                ' Each parent is expanded as children are added. TreeData_DeptFeeData collapses
                ' the top level again afterwards.
                pNode.Expand()
                getTreeView(r(FieldID).ToString, node, FieldParent, FieldName, FieldID, FieldCode, dt, ds, FieldConfig, ctlTree, tag, , , query)
                System.Windows.Forms.Application.DoEvents()
            End If
        Next
    End Sub



    ''' <summary>
    ''' Returns the aggregate of sField over the ds rows that match the filter sQuery, as a string.
    ''' "出现次数" counts rows, "显示文本" returns the first row's text, and any other type sums numeric
    ''' values. No matching rows, or an exception, gives the value reached so far, for example "0".
    ''' </summary>
    Private Function getSumResult(ByVal ds As DataSet, ByVal sType As String, ByVal sQuery As String, ByRef sField As String, Optional ByRef Bill_ID As String = "", Optional ByVal sReField As String = "", Optional ByVal booInt As Boolean = False) As String

        Dim StrValue As String = ""
        Dim intValue As Single = 0
        Dim strBill_ID As String = ""
        Dim strFhField As String = ""
        Try
            ' The same filter is evaluated again by the branch below. Rows removed by this test
            ' never reach the switch.
            If ds.Tables(0).Select(sQuery).Length > 0 Then
                Select Case sType
                    ' Every matching row counts. Three rows give intValue 3, returned as "3".
                    Case "出现次数"
                        For Each row As DataRow In ds.Tables(0).Select(sQuery)
                            intValue += 1
                        Next

                    ' Returns at the first matching row, skipping the Bill_ID and booInt handling
                    ' below.
                    Case "显示文本"

                        For Each row As DataRow In ds.Tables(0).Select(sQuery)
                            Return row(sField).ToString

                        Next
                    Case Else
                        ' Non-numeric values are skipped rather than failing. Values 10, "abc" and
                        ' 5.5 sum to 15.5 and return "15.5". Sums use Single, so large or
                        ' long-fraction totals lose precision.
                        If sReField = "" Then
                            For Each row As DataRow In ds.Tables(0).Select(sQuery)
                                If IsNumeric(row(sField).ToString) Then

                                    intValue += CSng(row(sField).ToString)

                                    If Bill_ID <> "" Then
                                        strBill_ID = strBill_ID & "'" & row(Bill_ID).ToString & "',"
                                    End If
                                End If
                            Next
                        Else
                            For Each row As DataRow In ds.Tables(0).Select(sQuery)
                                ' When sReField is given, only the first row for each distinct
                                ' sReField value adds to the sum. This stops rows that repeat a
                                ' key from being counted twice.
                                If ("|" & strFhField).IndexOf("|" & row(sReField).ToString & "|") = -1 Then
                                    strFhField = strFhField & row(sReField).ToString & "|"
                                    If IsNumeric(row(sField).ToString) Then

                                        intValue += CSng(row(sField).ToString)

                                        If Bill_ID <> "" Then
                                            strBill_ID = strBill_ID & "'" & row(Bill_ID).ToString & "',"
                                        End If
                                    End If
                                End If
                            Next
                        End If

                End Select

            End If

        Catch ex As Exception

        End Try
        ' When Bill_ID names a column, the IDs of the summed rows come back through the ByRef
        ' argument as a quoted comma list such as '7','9'. The trailing comma is trimmed.
        If strBill_ID <> "" Then

            If Microsoft.VisualBasic.Right(strBill_ID, 1) = "," Then
                strBill_ID = Microsoft.VisualBasic.Left(strBill_ID, strBill_ID.Length - 1)

            End If
            Bill_ID = strBill_ID
        End If
        ' CInt rounds to the nearest even integer on .5, so 2.5 returns "2" and 3.5 returns "4".
        If booInt Then
            StrValue = CInt(intValue)
        Else
            StrValue = intValue
        End If

        Return StrValue
    End Function


    Private Sub frmBillExcelDA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getData("")
    End Sub
    ''' <summary>
    ''' A non-empty sSql always re-queries. Otherwise the cached mDs is used when present, and the
    ''' query runs with mSql only when mDs is Nothing. The query runs in the background through
    ''' DatabaseBackDo with this form attached.
    ''' </summary>
    Public Sub getData(ByVal sSql As String)
        If mDs Is Nothing Or sSql <> "" Then
            Dim DatabaseBackDo As New DatabaseBackDo
            If sSql <> "" Then
                DatabaseBackDo.mSql = sSql
            Else
                DatabaseBackDo.mSql = mSql
            End If
            DatabaseBackDo.mType = "get_Save_Report"
            DatabaseBackDo.mForm = Me
            DatabaseBackDo.startRunBGSearch()
        Else
            TreeData_DeptFeeData(mDs)
        End If

    End Sub
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TreeGridView1_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles TreeGridView1.CellMouseDoubleClick
        Try
            ' Uses the row of the current cell rather than e.RowIndex, and treats it as a
            ' TreeGridNode so its Tag filter can be read.
            Dim bourow As TreeGridNode = Me.TreeGridView1.Rows(Me.TreeGridView1.CurrentCell.RowIndex)
            If Not bourow.Tag Is Nothing Then
                ' The detail form opens only when this check on G_Main returns False for "查看明细".
                If G_Main.boo_ShowFormTure("查看明细", Nothing) = False Then
                    Dim StrSelect As String = ""
                    Dim StrOrder As String = ""
                    ' The order clause is found by a case-sensitive search for the last lowercase
                    ' "order by" and moved to the end, after the group filter. For example, "select * from T
                    ' where a=1 order by d" with Tag Dept='A' becomes "select * from T where a=1
                    ' and Dept='A' order by d". The Tag filter is DataTable syntax reused as SQL,
                    ' so group column names must work in both.
                    If mSql.LastIndexOf("order by") > -1 Then
                        StrOrder = Microsoft.VisualBasic.Right(mSql, mSql.Length - mSql.LastIndexOf("order by"))
                    End If
                    ' Only " where " with spaces on both sides, in any case, counts as an existing
                    ' WHERE clause. Otherwise "where 1=1" is added so the filter can be joined
                    ' with "and" in both cases.
                    If mSql.ToLower.IndexOf(" where ") > -1 Then
                        StrSelect = Replace(mSql, StrOrder, "") & " and " & bourow.Tag.ToString & StrOrder
                    Else

                        StrSelect = Replace(mSql, StrOrder, "") & " where 1=1 and " & bourow.Tag.ToString & StrOrder
                    End If
                    ' The detail form gets the combined SQL and type "SAVE_SUM", and is docked in
                    ' the main panel before getData("") runs its query.
                    Dim frmMainData As New frmMainData
                    frmMainData.TabText = "查看明细"
                    frmMainData.mType = "SAVE_SUM"
                    frmMainData.mSql = StrSelect
                    frmMainData.Show(G_Main.DockPanel)
                    frmMainData.getData("")
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub TreeGridView1_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles TreeGridView1.CellMouseUp
        Try
            Try
                ' Runs only when multi-select is on. Any exception from DataGridViewSelectCellsSum
                ' is swallowed by the inner empty Catch.
                If Me.TreeGridView1.MultiSelect = True Then
                    DataGridViewSelectCellsSum(Me.TreeGridView1, Me.ToolTip1)
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub ToolStripButtonExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExcel.Click

        ' An empty G_CHECK_RIGHT blocks the export. The message and the frmShiYong dialog are
        ' shown instead.
        If G_CHECK_RIGHT = "" Then
            MsgBox("未激活用户不能导出数据，请购买正版然后在线激活软件！", MsgBoxStyle.Information, "系统提示")
            Dim fshow As New frmShiYong
            fshow.ShowDialog()
            Exit Sub
        End If


        Try

            Dim SFD As New SaveFileDialog
            SFD.RestoreDirectory = True
            SFD.Filter = ""
            ' The dialog's result is not checked. A cancelled dialog leaves this preset name,
            ' which has no folder path.
            SFD.FileName = TabText & ".xls"
            SFD.ShowDialog(Me)
            Dim rStrFile As String = SFD.FileName
            ' A backslash means a full path was picked. The cancel case keeps the bare preset
            ' name, so nothing is written.
            If rStrFile.IndexOf("\") > -1 Then '选择了目录

                Dim strInfo As String = PrintTreeDataGridView(Me.TreeGridView1)
                ' Writes the text from PrintTreeDataGridView as UTF-8 under the .xls name, then
                ' opens the file with the shell's default program for that extension.
                My.Computer.FileSystem.WriteAllText(rStrFile, strInfo, False, System.Text.Encoding.UTF8)
                System.Windows.Forms.Application.DoEvents()
                Dim info As New System.Diagnostics.ProcessStartInfo
                info.FileName = rStrFile '要打开的文件
                info.UseShellExecute = True
                Dim p As Process = Process.Start(info)
            End If


        Catch ex As Exception
            ' Any failure in saving or opening the file is shown to the user rather than
            ' swallowed.
            MsgBox(ex.Message & "保存失败！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End Try

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click

    End Sub

    ''' <summary>
    ''' Opens frmBillExcelFind modally with this form and the pending saved-search conditions.
    ''' </summary>
    Private Sub TBQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBQuery.Click
        Dim sType As String = ""
        If Me.mType = "total" Then
            sType = "SAVE_SEARCH"
        Else
            sType = mType
        End If
        Dim Fsea As New frmBillExcelFind
        Fsea.mfrmBillExcelDA = Me
        Fsea.mType = sType
        Fsea.mValue = mFindValue
        ' mFindValue is cleared before the dialog is shown, so the automatic call from
        ' TreeData_DeptFeeData happens only once per value.
        mFindValue = ""
        Fsea.ShowDialog()
        If Fsea.mBooOK Then

        End If
    End Sub
    ''' <summary>
    ''' Calls getData(""). When mDs is set, the tree is rebuilt from the cached data instead of
    ''' re-running mSql.
    ''' </summary>
    Private Sub TBRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBRefresh.Click
        getData("")

    End Sub
End Class
