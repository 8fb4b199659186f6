''' <summary>
''' Builds a search filter from rows of field, comparison, value and AND/OR joiner, turns those rows
''' into a SQL condition fragment, and sends it to the data form that opened this one. Load fills
''' the field list from the grid columns of mfrmMainData, or else of mfrmBillExcelDA. It then lists
''' the saved searches of type mType from table TUI_NEW and preloads any conditions passed in
''' mValue. Each saved search keeps its conditions as one string in the Tag of its name cell in
''' DataGridView2, and clicking that row expands the string back into DataGridView1. getQuerySql is
''' where rows become SQL, and Button1 either hands that fragment over directly or splices it into
''' the other form's stored statement.
''' </summary>
Public Class frmBillExcelFind
    Public mBooOK As Boolean = False
    Public mfrmMainData As frmMainData = Nothing
    Public mfrmBillExcelDA As frmBillExcelDA = Nothing
    ''' <summary>
    ''' Selects which saved searches getSaveData loads, and is passed to the save dialog so new
    ''' searches are stored under the same type.
    ''' </summary>
    Public mType As String = ""
    ''' <summary>
    ''' Conditions in the saved format: entries separated by '|', each holding
    ''' field;comparison;value;joiner in the column order of DataGridView1.
    ''' </summary>
    Public mValue As String = ""
    Private Sub frmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getSheets()
        If Not mfrmMainData Is Nothing Then
            ' The main data form takes priority; the DA form's own tree grid is used only when it
            ' has no main data form behind it.
            getIniData(mfrmMainData.DVData)
        ElseIf Not mfrmBillExcelDA Is Nothing Then
            If Not mfrmBillExcelDA.mfrmMainData Is Nothing Then
                getIniData(mfrmBillExcelDA.mfrmMainData.DVData)
            Else
                getIniData(mfrmBillExcelDA.TreeGridView1)
            End If
        End If
        getSaveData()
        ' A saved search opened from the panel brings its conditions.
        If mValue <> "" Then
            For Each str As String In mValue.Split("|"c)
                If str.Trim <> "" Then
                    Dim parts() As String = str.Split(";"c)
                    DataGridView1.Rows.Add(New Object() {parts(0), parts(1), parts(2), parts(3)})
                End If
            Next
        End If
    End Sub
    Private Sub getSheets()
        Try
            
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads column names from the DataSet kept in the tree grid's Tag rather than from the visible
    ''' columns. Any failure reading that DataSet leaves the field list empty but still fills both
    ''' operator lists.
    ''' </summary>
    Public Sub getIniData(ByVal DV As AdvancedDataGridView.TreeGridView)
        Try
            Try
                Dim ds As DataSet = DV.Tag
                If ds.Tables(0).Columns.Count > 0 Then
                    For i As Integer = 0 To ds.Tables(0).Columns.Count - 1
                        ' The three identity columns are left out of the field list, so no
                        ' condition can be built on them.
                        If ds.Tables(0).Columns(i).ColumnName = "BILL_ID_系统" Then
                        ElseIf ds.Tables(0).Columns(i).ColumnName = "BILL_ID" Then
                        ElseIf ds.Tables(0).Columns(i).ColumnName = "ID_系统" Then
                        Else
                            ComboBoxField.Items.Add(ds.Tables(0).Columns(i).ColumnName)
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
            If ComboBoxField.Items.Count > 0 Then
                ComboBoxField.SelectedIndex = 0
            End If
            ComboBoxCompare.Items.Add("等于")
            ComboBoxCompare.Items.Add("不等于")
            ComboBoxCompare.Items.Add("包含")
            ComboBoxCompare.Items.Add("不包含")
            ComboBoxCompare.Items.Add("大于")
            ComboBoxCompare.Items.Add("大于等于")
            ComboBoxCompare.Items.Add("小于")
            ComboBoxCompare.Items.Add("小于等于")
            ' Index 2 is the entry that getQuerySql turns into a like '%value%' test, so new
            ' conditions default to "contains".
            ComboBoxCompare.SelectedIndex = 2
            ComboBoxLogi.Items.Add("和(AND)")
            ComboBoxLogi.Items.Add("或(OR)")
            ComboBoxLogi.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same as the tree-grid overload, except that field names come from the header texts of the
    ''' grid columns.
    ''' </summary>
    Public Sub getIniData(ByVal DV As DataGridView)
        Try
            For i As Integer = 0 To DV.ColumnCount - 1
                If DV.Columns(i).HeaderText = "BILL_ID_系统" Then
                ElseIf DV.Columns(i).HeaderText = "BILL_ID" Then
                ElseIf DV.Columns(i).HeaderText = "ID_系统" Then
                Else
                    ComboBoxField.Items.Add(DV.Columns(i).HeaderText)
                End If
            Next
            If ComboBoxField.Items.Count > 0 Then
                ComboBoxField.SelectedIndex = 0
            End If
            ComboBoxCompare.Items.Add("等于")
            ComboBoxCompare.Items.Add("不等于")
            ComboBoxCompare.Items.Add("包含")
            ComboBoxCompare.Items.Add("不包含")
            ComboBoxCompare.Items.Add("大于")
            ComboBoxCompare.Items.Add("大于等于")
            ComboBoxCompare.Items.Add("小于")
            ComboBoxCompare.Items.Add("小于等于")
            ComboBoxCompare.SelectedIndex = 2
            ComboBoxLogi.Items.Add("和(AND)")
            ComboBoxLogi.Items.Add("或(OR)")
            ComboBoxLogi.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        Try
            ' The joiner stored on a row links it to the row after it. The joiner on the last row
            ' is cut off by getQuerySql.
            DataGridView1.Rows.Add(New Object() {ComboBoxField.Text, ComboBoxCompare.Text, TextBoxValue.Text, ComboBoxLogi.Text})
            If DataGridView1.RowCount > 0 Then
                ComboBoxLogi.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        Try
            ' With no current cell this throws, the exception is swallowed, and nothing is
            ' removed.
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentCell.RowIndex)
        Catch ex As Exception

        End Try
    End Sub
    Private Function getSqlText(ByVal mText As String) As String
        ' Doubles single quotes so the value stays inside its SQL string literal; for example
        ' O'Neil becomes O''Neil.
        Return Replace(mText, "'", "''")
    End Function
    ''' <summary>
    ''' Used by the ordering comparisons. Numeric text goes in bare (5 stays 5), and anything else
    ''' is quoted and escaped ('abc'), so dates and text compare as strings.
    ''' </summary>
    Private Function getSqlNumber(ByVal mText As String) As String
        If IsNumeric(mText) Then
            Return mText
        End If
        Return "'" + getSqlText(mText) + "'"
    End Function
    Public Function getQuerySql() As String
        Dim mSql As String = ""
        Dim mAppendOnlySql As String = ""
        If DataGridView1.RowCount > 0 Then
            For i As Integer = 0 To DataGridView1.RowCount - 1
                Dim mF As String = ""
                ' Rows whose field is not among the current columns are skipped, such as
                ' conditions preloaded from a saved search built on another layout.
                If Not ComboBoxField.Items.Contains(DataGridView1.Rows(i).Cells(0).Value.ToString) Then
                    Continue For
                End If
                Select Case DataGridView1.Rows(i).Cells(1).Value.ToString
                    Case "等于"
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " = '" + getSqlText(DataGridView1.Rows(i).Cells(2).Value.ToString) + "' "
                    Case "不等于"
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " <> '" + getSqlText(DataGridView1.Rows(i).Cells(2).Value.ToString) + "' "
                    Case "包含"
                        ' Both "contains" forms wrap the escaped value in % wildcards. A % or _
                        ' typed by the user also acts as a wildcard.
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " like '%" + getSqlText(DataGridView1.Rows(i).Cells(2).Value.ToString) + "%' "
                    Case "不包含"
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " not like '%" + getSqlText(DataGridView1.Rows(i).Cells(2).Value.ToString) + "%' "
                    Case "大于"
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " > " + getSqlNumber(DataGridView1.Rows(i).Cells(2).Value.ToString) + " "
                    Case "大于等于"
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " >= " + getSqlNumber(DataGridView1.Rows(i).Cells(2).Value.ToString) + " "
                    Case "小于"
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " < " + getSqlNumber(DataGridView1.Rows(i).Cells(2).Value.ToString) + " "
                    Case "小于等于"
                        mF = DataGridView1.Rows(i).Cells(0).Value.ToString + " <= " + getSqlNumber(DataGridView1.Rows(i).Cells(2).Value.ToString) + " "
                End Select
                Dim mLogi As String = ""
                Select Case DataGridView1.Rows(i).Cells(3).Value.ToString
                    Case "和(AND)"
                        mLogi = " and "
                    Case "或(OR)"
                        ' Both joiners are padded to five characters so that cutting four
                        ' characters from the end strips whichever one comes last.
                        mLogi = " or  "
                End Select
                mAppendOnlySql = mAppendOnlySql + mF + mLogi
            Next
        End If
        If mAppendOnlySql <> "" Then
            ' For example, rows "Name contains ab AND" and "Qty > 5 OR" build "Name like '%ab%'
            ' and Qty > 5  or  ". Cutting four characters gives "Name like '%ab%'  and Qty > 5  ",
            ' and the method returns " and (Name like '%ab%'  and Qty > 5  )".
            mAppendOnlySql = Strings.Left(mAppendOnlySql, mAppendOnlySql.Length - 4)
            ' The leading " and" means callers must append this fragment to a statement that
            ' already has a WHERE clause.
            mSql = " and (" + mAppendOnlySql + ")"
        End If
        Return mSql
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            If DataGridView1.RowCount < 1 Then
                MsgBox("请先增加查询条件！", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            End If
            Dim mSql As String = getQuerySql()
            ' Even with rows present, the fragment is empty when every row was skipped, and then
            ' no query is run.
            If mSql <> "" Then
                If Not mfrmMainData Is Nothing Then
                    mfrmMainData.getData(mSql)
                Else
                    Dim mstr As String = ""
                    Dim morderSql As String = ""
                    ' Everything from the last "order by" to the end is held back so that the new
                    ' conditions land before the ordering clause. The search for "order by" is
                    ' case-sensitive.
                    If mfrmBillExcelDA.mSql.LastIndexOf("order by") > -1 Then
                        morderSql = Microsoft.VisualBasic.Strings.Right(mfrmBillExcelDA.mSql, mfrmBillExcelDA.mSql.Length - mfrmBillExcelDA.mSql.LastIndexOf("order by"))
                    End If
                    If mfrmBillExcelDA.mSql.ToLower.IndexOf(" where ") > -1 Then
                        mstr = Replace(mfrmBillExcelDA.mSql, morderSql, "") + mSql + morderSql
                    Else
                        ' With no WHERE in the stored statement, "where 1=1" gives the fragment's
                        ' leading " and" something to attach to.
                        mstr = Replace(mfrmBillExcelDA.mSql, morderSql, "") + " where 1=1 " + mSql + morderSql
                    End If
                    mfrmBillExcelDA.getData(mstr)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            If ComboBox1.Tag Is Nothing Then Exit Sub

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            If DataGridView1.RowCount < 1 Then
                MsgBox("请先增加查询条件！", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            End If
            ' The save dialog receives this form and mType. A non-empty mValue on return signals
            ' that a search was stored.
            Dim frmSave As New frmBillExcelSave
            frmSave.mfrmBillExcelFind = Me
            frmSave.mType = mType
            frmSave.ShowDialog()
            If frmSave.mValue <> "" Then
                ' The row layout matches getSaveData: name in cell 0 with the condition string in
                ' its Tag, and the record id in cell 1, which TBDel relies on.
                DataGridView2.Rows.Add(New Object() {frmSave.TextBox1.Text.Trim, frmSave.mID})
                DataGridView2.Rows(DataGridView2.RowCount - 1).Cells(0).Tag = frmSave.mValue
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView2_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        Try
            ' Clicking a saved search replaces the current conditions rather than adding to them.
            DataGridView1.Rows.Clear()
            Dim conditions() As String = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Tag.ToString.Split("|"c)
            For i As Integer = 0 To conditions.Length - 1
                Dim str As String = conditions(i)
                If str.Trim <> "" Then
                    Dim parts() As String = str.Split(";"c)
                    DataGridView1.Rows.Add(New Object() {parts(0), parts(1), parts(2), parts(3)})
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub getSaveData()
        Try
            ' Only active records of class 'M' whose UIN_TYPE equals mType are listed.
            Dim mSql As String = "select UIN_NAME,UIN_VALUE,UIN_ID from TUI_NEW where UIN_CLASS='M' and UIN_ACTIVE='Y' and UIN_TYPE='" + getSqlText(mType) + "'"
            Dim ds As DataSet = DBBase.AppDB.getDataSet(sysParams, mSql, Nothing)
            If ds.Tables(0).Rows.Count > 0 Then
                For Each r As DataRow In ds.Tables(0).Rows
                    DataGridView2.Rows.Add(New Object() {r("UIN_NAME").ToString, r("UIN_ID").ToString})
                    DataGridView2.Rows(DataGridView2.RowCount - 1).Cells(0).Tag = r("UIN_VALUE").ToString
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TBDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDel.Click
        Try
            ' The record is deleted by the UIN_ID held in cell 1, through the same getDataSet call
            ' that is used for selects.
            Dim mSql As String = "delete from TUI_NEW where UIN_ID='" + getSqlText(DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value.ToString) + "'"
            DBBase.AppDB.getDataSet(sysParams, mSql, Nothing)
            ' The grid row is removed, and G_Main.UI_NEW_DIY1 reloaded, only if the delete did not
            ' throw.
            DataGridView2.Rows.RemoveAt(DataGridView2.CurrentCell.RowIndex)
            G_Main.UI_NEW_DIY1.get_UI_NEWds()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick

    End Sub
End Class
