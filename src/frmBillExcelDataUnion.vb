' Builds a UNION query that merges columns from up to five tables carrying the 客户化_ prefix under
' shared output field names, lets the user test-run it, and passes it to a save dialog. Table
' names are loaded into five table pickers when the form loads, and picking a table fills its
' paired column picker with that table's columns. Each add click encodes the five slot choices,
' together with an output name, into a row of DataGridView2. After every add or delete,
' getSqlValue rebuilds the SQL in the editor from all of those rows. The Tag properties on the
' pickers act as a populated flag that the change handlers check before doing any work.
Imports DBBase
Imports DBBase.AppDB
Imports System.Data.OleDb
''' <summary>
''' Slot n uses the nth control of each group: table pickers ComboBox1–5, column pickers
''' ComboBox11–15, mode pickers ComboBox21–25 and constant boxes TextBox11–15.
''' </summary>
Public Class frmBillExcelDataUnion
    Private Sub CloseallToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseallToolStripMenuItem.Click
        modBas.G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseallotherToolStripMenuItem.Click
        ' The form's own Tag is passed as a string, so Tag must be set before this menu item is
        ' used; ToString on a null Tag throws.
        modBas.G_Main.CloseOtherForm(Me.Tag.ToString)
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub me_DockStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DockStateChanged
        ' A floated window is not kept: it is hidden, closed and disposed, and focus is returned
        ' to G_Main both before and after so the main window stays active.
        If Me.IsFloat Then
            G_Main.Focus()
            Me.Visible = False
            Me.Close()
            Me.Dispose()
            G_Main.Focus()
        End If
    End Sub

    Private Sub frmBillExcelDataUnion_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Syntax definition files are read from the res folder beside the executable, and
        ' FindHighlighter("ORACLESQL") relies on a definition of that name being there.
        Dim mFormFilePath As String = My.Application.Info.DirectoryPath + "\res\"
        Dim syntaxModeProvider As New ICSharpCode.TextEditor.Document.FileSyntaxModeProvider(mFormFilePath)
        Dim hlm As ICSharpCode.TextEditor.Document.HighlightingManager = ICSharpCode.TextEditor.Document.HighlightingManager.Manager
        hlm.AddSyntaxModeFileProvider(syntaxModeProvider)   ' Attach to the text editor.
        texteditor1.Document.HighlightingStrategy = hlm.FindHighlighter("ORACLESQL")
        With texteditor1
            .Font = New System.Drawing.Font("宋体", 9, System.Drawing.FontStyle.Regular)
            .ShowEOLMarkers = False
            .ShowInvalidLines = False
            .ShowSpaces = False
            .ShowTabs = False
            .ShowVRuler = False
            .ShowHRuler = False
            .IsIconBarVisible = False
            .ShowLineNumbers = True
            .AutoScroll = True
            .LineViewerStyle = ICSharpCode.TextEditor.Document.LineViewerStyle.FullRow
        End With
        ' Setting index 0 raises each mode picker's SelectedIndexChanged, which sets the
        ' visibility of its constant box for the initial mode before the table list loads.
        ComboBox21.SelectedIndex = 0
        ComboBox22.SelectedIndex = 0
        ComboBox23.SelectedIndex = 0
        ComboBox24.SelectedIndex = 0
        ComboBox25.SelectedIndex = 0
        getExcelDataTable()
    End Sub
    ''' <summary>
    ''' Fills the five table pickers with the names of prefixed tables, with the prefix stripped.
    ''' For G_DB_TYPE 2, the INFORMATION_SCHEMA query goes to DatabaseBackDo to run in the
    ''' background with this form as mForm; its TABLE_NAME column is the shape showData reads.
    ''' Otherwise the OLE DB schema is read synchronously here.
    ''' </summary>
    Public Sub getExcelDataTable()
        If G_DB_TYPE = 2 Then
            Dim Sql As String = "SELECT TABLE_NAME,TABLE_TYPE FROM INFORMATION_SCHEMA.TABLES where TABLE_NAME like '客户化_%'"
            Dim d As New DatabaseBackDo
            d.mType = "getUnionDataTable"
            d.mForm = Me
            d.mSql = Sql
            d.startRunBGSearch()
        Else
            ' sysParams(2) serves as the OLE DB connection string; the Finally block closes the
            ' connection whether or not listing succeeds.
            Dim mySqlConnection As New OleDbConnection(sysParams(2))
            Try
                mySqlConnection.Open()
                '		利用GetOleDbSchemaTable方法，获取当前数据库定义的全部表名
                Dim myDataTable As DataTable = mySqlConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                For Each schemaRow As DataRow In myDataTable.Rows
                    ' IndexOf > -1 accepts the prefix anywhere in the name, and Replace removes
                    ' every occurrence of it. Unlike showData, this branch adds no leading blank
                    ' entry.
                    If schemaRow("TABLE_NAME").ToString.IndexOf("客户化_") > -1 Then
                        ComboBox1.Items.Add(schemaRow("TABLE_NAME").ToString.Replace("客户化_", ""))
                        ComboBox2.Items.Add(schemaRow("TABLE_NAME").ToString.Replace("客户化_", ""))
                        ComboBox3.Items.Add(schemaRow("TABLE_NAME").ToString.Replace("客户化_", ""))
                        ComboBox4.Items.Add(schemaRow("TABLE_NAME").ToString.Replace("客户化_", ""))
                        ComboBox5.Items.Add(schemaRow("TABLE_NAME").ToString.Replace("客户化_", ""))
                    End If
                    ' DoEvents keeps the form responsive while a long table list is added.
                    Application.DoEvents()
                Next
                ' Tags are set only after all items are in, which arms the SelectedIndexChanged
                ' handlers; until then Tag is Nothing and they exit at once. If opening or reading
                ' the schema fails, the Tags stay Nothing and choosing a table loads no columns.
                ComboBox1.Tag = ""
                ComboBox2.Tag = ""
                ComboBox3.Tag = ""
                ComboBox4.Tag = ""
                ComboBox5.Tag = ""
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
            Finally
                mySqlConnection.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Expects a result set whose first table has a TABLE_NAME column. A blank first entry is added
    ''' so a slot can be left unused, then each name is added with the prefix removed. On zero rows
    ''' nothing is added and the Tags stay Nothing; any exception is swallowed.
    ''' </summary>
    Public Sub showData(ByVal ds As DataSet)
        Try
            If ds.Tables(0).Rows.Count > 0 Then
                Dim count As Integer = 0
                ComboBox1.Items.Add("")
                ComboBox2.Items.Add("")
                ComboBox3.Items.Add("")
                ComboBox4.Items.Add("")
                ComboBox5.Items.Add("")
                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim tmp As String = dr("TABLE_NAME").ToString.Replace("客户化_", "")
                    ComboBox1.Items.Add(tmp)
                    ComboBox2.Items.Add(tmp)
                    ComboBox3.Items.Add(tmp)
                    ComboBox4.Items.Add(tmp)
                    ComboBox5.Items.Add(tmp)
                    Application.DoEvents()
                    count += 1
                Next
                ComboBox1.Tag = ""
                ComboBox2.Tag = ""
                ComboBox3.Tag = ""
                ComboBox4.Tag = ""
                ComboBox5.Tag = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds ComboBox11 with the chosen table's columns, starting with a blank entry. For
    ''' G_DB_TYPE 2, "where 1&lt;&gt;1" returns no rows but still carries the column schema;
    ''' otherwise the OLE DB Columns schema is filtered by table name in the third restriction slot.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Tag Is Nothing Then
            Exit Sub
        End If
        ComboBox11.Items.Clear()
        ComboBox11.Items.Add("")
        If ComboBox1.Text <> "" Then
            If G_DB_TYPE = 2 Then
                Try
                    Dim Sql As String = "select * from 客户化_" + Me.ComboBox1.Text + " where 1<>1"
                    Dim ds As DataSet = AppDB.getDataSet(sysParams, Sql, Nothing)
                    For Each tmp As DataColumn In ds.Tables(0).Columns
                        ComboBox11.Items.Add(tmp.ColumnName)
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                End Try
            Else
                Dim mySqlConnection As New OleDbConnection(sysParams(2))
                Try
                    mySqlConnection.Open()
                    Dim myDataTable As DataTable = mySqlConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "客户化_" + Me.ComboBox1.Text, Nothing})
                    For Each schemaRow As DataRow In myDataTable.Rows
                        ComboBox11.Items.Add(schemaRow("COLUMN_NAME").ToString)
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                Finally
                    mySqlConnection.Close()
                End Try
            End If
        End If

        ' Arming ComboBox11 here lets its handler copy a column name into TextBox1; the Tag is set
        ' even when no table is chosen.
        ComboBox11.Tag = ""
    End Sub

    ''' <summary>
    ''' Slot 2 counterpart of the ComboBox1 handler, filling ComboBox12; ComboBox12 has no change
    ''' handler in this form, so its Tag is not set.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Tag Is Nothing Then
            Exit Sub
        End If
        ComboBox12.Items.Clear()
        ComboBox12.Items.Add("")
        If ComboBox2.Text <> "" Then
            If G_DB_TYPE = 2 Then
                Try
                    Dim Sql As String = "select * from 客户化_" + Me.ComboBox2.Text + " where 1<>1"
                    Dim ds As DataSet = AppDB.getDataSet(sysParams, Sql, Nothing)
                    For Each tmp As DataColumn In ds.Tables(0).Columns
                        ComboBox12.Items.Add(tmp.ColumnName)
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                End Try
            Else
                Dim mySqlConnection As New OleDbConnection(sysParams(2))
                Try
                    mySqlConnection.Open()
                    Dim myDataTable As DataTable = mySqlConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "客户化_" + Me.ComboBox2.Text, Nothing})
                    For Each schemaRow As DataRow In myDataTable.Rows
                        ComboBox12.Items.Add(schemaRow("COLUMN_NAME").ToString)
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                Finally
                    mySqlConnection.Close()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Slot 3 counterpart of the ComboBox1 handler, filling ComboBox13.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If ComboBox3.Tag Is Nothing Then
            Exit Sub
        End If
        ComboBox13.Items.Clear()
        ComboBox13.Items.Add("")
        If ComboBox3.Text <> "" Then
            If G_DB_TYPE = 2 Then
                Try
                    Dim Sql As String = "select * from 客户化_" + Me.ComboBox3.Text + " where 1<>1"
                    Dim ds As DataSet = AppDB.getDataSet(sysParams, Sql, Nothing)
                    For Each tmp As DataColumn In ds.Tables(0).Columns
                        ComboBox13.Items.Add(tmp.ColumnName)
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                End Try
            Else
                Dim mySqlConnection As New OleDbConnection(sysParams(2))
                Try
                    mySqlConnection.Open()
                    Dim myDataTable As DataTable = mySqlConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "客户化_" + Me.ComboBox3.Text, Nothing})
                    For Each schemaRow As DataRow In myDataTable.Rows
                        ComboBox13.Items.Add(schemaRow("COLUMN_NAME").ToString)
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                Finally
                    mySqlConnection.Close()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Slot 4 counterpart of the ComboBox1 handler, filling ComboBox14.
    ''' </summary>
    Private Sub ComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox4.SelectedIndexChanged
        If ComboBox4.Tag Is Nothing Then
            Exit Sub
        End If
        ComboBox14.Items.Clear()
        ComboBox14.Items.Add("")
        If ComboBox4.Text <> "" Then
            If G_DB_TYPE = 2 Then
                Try
                    Dim Sql As String = "select * from 客户化_" + Me.ComboBox4.Text + " where 1<>1"
                    Dim ds As DataSet = AppDB.getDataSet(sysParams, Sql, Nothing)
                    For Each tmp As DataColumn In ds.Tables(0).Columns
                        ComboBox14.Items.Add(tmp.ColumnName)
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                End Try
            Else
                Dim mySqlConnection As New OleDbConnection(sysParams(2))
                Try
                    mySqlConnection.Open()
                    Dim myDataTable As DataTable = mySqlConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "客户化_" + Me.ComboBox4.Text, Nothing})
                    For Each schemaRow As DataRow In myDataTable.Rows
                        ComboBox14.Items.Add(schemaRow("COLUMN_NAME").ToString)
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                Finally
                    mySqlConnection.Close()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Slot 5 counterpart of the ComboBox1 handler, filling ComboBox15.
    ''' </summary>
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        If ComboBox5.Tag Is Nothing Then
            Exit Sub
        End If
        ComboBox15.Items.Clear()
        ComboBox15.Items.Add("")
        If ComboBox5.Text <> "" Then
            If G_DB_TYPE = 2 Then
                Try
                    Dim Sql As String = "select * from 客户化_" + Me.ComboBox5.Text + " where 1<>1"
                    Dim ds As DataSet = AppDB.getDataSet(sysParams, Sql, Nothing)
                    For Each tmp As DataColumn In ds.Tables(0).Columns
                        ComboBox15.Items.Add(tmp.ColumnName)
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                End Try
            Else
                Dim mySqlConnection As New OleDbConnection(sysParams(2))
                Try
                    mySqlConnection.Open()
                    Dim myDataTable As DataTable = mySqlConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, "客户化_" + Me.ComboBox5.Text, Nothing})
                    For Each schemaRow As DataRow In myDataTable.Rows
                        ComboBox15.Items.Add(schemaRow("COLUMN_NAME").ToString)
                    Next

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
                Finally
                    mySqlConnection.Close()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one merge definition, and an output field name in TextBox1 is required. Constants
    ''' are checked only in slots whose mode is "值", because ; and | separate fields and slots in
    ''' the encoded string; a constant containing either would shift the split in getSqlValue.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            If TextBox1.Text.Trim = "" Then
                MsgBox("合并字段不能为空！", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            End If
            If (If(ComboBox21.Text = "值", TextBox11.Text, "") & If(ComboBox22.Text = "值", TextBox12.Text, "") & If(ComboBox23.Text = "值", TextBox13.Text, "") & _
                If(ComboBox24.Text = "值", TextBox14.Text, "") & If(ComboBox25.Text = "值", TextBox15.Text, "")).IndexOfAny(New Char() {";"c, "|"c}) > -1 Then
                MsgBox("常量值不能包含 ; 或 | ！", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            End If
            ' All five slots are always encoded as table;column;mode;text followed by |. For
            ' example, T1 column a in slot 1, a constant abc from T2 in slot 2 and three empty
            ' slots give "T1;a;m;|T2;;值;abc|;;m;|;;m;|;;m;|", where m is the non-constant mode
            ' text. A hidden box's text is still stored.
            Dim val As String = ComboBox1.Text + ";" + ComboBox11.Text + ";" + ComboBox21.Text + ";" + TextBox11.Text + "|" + _
            ComboBox2.Text + ";" + ComboBox12.Text + ";" + ComboBox22.Text + ";" + TextBox12.Text + "|" + _
            ComboBox3.Text + ";" + ComboBox13.Text + ";" + ComboBox23.Text + ";" + TextBox13.Text + "|" + _
            ComboBox4.Text + ";" + ComboBox14.Text + ";" + ComboBox24.Text + ";" + TextBox14.Text + "|" + _
            ComboBox5.Text + ";" + ComboBox15.Text + ";" + ComboBox25.Text + ";" + TextBox15.Text + "|"
            ' The row holds a running number, the encoded slots and the output field name;
            ' getSqlValue reads cells 1 and 2. Regenerating from the whole grid overwrites any
            ' manual edits in the editor.
            DataGridView2.Rows.Add((DataGridView2.RowCount + 1).ToString, val, TextBox1.Text)
            TextBox1.Text = ""
            texteditor1.Text = getSqlValue()
            texteditor1.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' Removes the row holding the current cell and regenerates the SQL; with no current
            ' cell the exception is swallowed and nothing changes. The running numbers in column 0
            ' are not renumbered.
            DataGridView2.Rows.RemoveAt(DataGridView2.CurrentCell.RowIndex)
            texteditor1.Text = getSqlValue()
            texteditor1.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Turns every grid row into SQL, grouping output columns by source table. Each slot becomes
    ''' one select item aliased to the row's field name, and items join the group with the matching
    ''' table or else the next empty one, up to five groups. On any exception, whatever sqlValue
    ''' holds is returned, which is "" if the failure happens while rows are being read.
    ''' </summary>
    Private Function getSqlValue() As String
        Dim sqlValue As String = ""
        Dim val1 As String = ""
        Dim dmval1 As String = ""
        Dim val2 As String = ""
        Dim dmval2 As String = ""
        Dim val3 As String = ""
        Dim dmval3 As String = ""
        Dim val4 As String = ""
        Dim dmval4 As String = ""
        Dim val5 As String = ""
        Dim dmval5 As String = ""
        Try
            For i As Integer = 0 To DataGridView2.RowCount - 1
                Dim tmp As String = DataGridView2.Rows(i).Cells(1).Value.ToString
                ' The trailing | leaves a final empty element. It, and any slot with no table
                ' name, fails the test below and is skipped.
                Dim tmp_arry1() As String = tmp.Split("|")
                For Each tmp1 As String In tmp_arry1
                    Dim v1 As String = ""
                    If tmp1.IndexOf(";") > -1 AndAlso tmp1.Split(";")(0) <> "" Then
                        Dim tmp_arry As String() = tmp1.Split(";")
                        ' In "值" mode, the slot's text becomes a quoted literal with single quotes
                        ' doubled, so O'Brien becomes 'O''Brien'. Otherwise the slot yields the
                        ' prefixed table.column.
                        If tmp_arry(2) = "值" Then
                            v1 &= "'" & tmp_arry(3).Replace("'", "''") & "' as " & DataGridView2.Rows(i).Cells(2).Value.ToString & ","
                        Else
                            v1 &= "客户化_" & tmp_arry(0) & "." & tmp_arry(1) & " as " & DataGridView2.Rows(i).Cells(2).Value.ToString & ","
                        End If
                        ' The chain takes the first group that is empty or already owned by this
                        ' table. A group's table is fixed by its first item, and groups keep the
                        ' order in which tables first appear.
                        If val1 = "" Then
                            dmval1 = tmp_arry(0)
                            val1 &= v1
                        Else
                            If dmval1 = tmp_arry(0) Then
                                val1 &= v1
                            Else
                                If val2 = "" Then
                                    dmval2 = tmp_arry(0)
                                    val2 &= v1
                                Else
                                    If dmval2 = tmp_arry(0) Then
                                        val2 &= v1
                                    Else
                                        If val3 = "" Then
                                            dmval3 = tmp_arry(0)
                                            val3 &= v1
                                        Else
                                            If dmval3 = tmp_arry(0) Then
                                                val3 &= v1
                                            Else
                                                If val4 = "" Then
                                                    dmval4 = tmp_arry(0)
                                                    val4 &= v1
                                                Else
                                                    If dmval4 = tmp_arry(0) Then
                                                        val4 &= v1
                                                    Else
                                                        If val5 = "" Then
                                                            dmval5 = tmp_arry(0)
                                                            val5 &= v1
                                                        Else
                                                            ' A slot whose table matches none of the five
                                                            ' claimed groups ends here and contributes nothing.
                                                            If dmval5 = tmp_arry(0) Then
                                                                val5 &= v1
                                                            Else

                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            ' Groups are only emitted when their table name is non-empty. Entries without a table
            ' name are skipped above and claim no group.
            If dmval1 <> "" Then
                ' Left drops the trailing comma. For example, rows F "T1;a;m;|T2;;值;x|…" and G
                ' "T1;b;m;|T2;d;m;|…" give "select 客户化_T1.a as F,客户化_T1.b as G from 客户化_T1" union
                ' "select 'x' as F,客户化_T2.d as G from 客户化_T2".
                val1 = Strings.Left(val1, val1.Length - 1)
                sqlValue &= "select " + val1 + " from 客户化_" + dmval1 + " " + vbNewLine
            End If
            If dmval2 <> "" Then
                val2 = Strings.Left(val2, val2.Length - 1)
                ' Every group after the first is preceded by " union " and a newline, so one table
                ' yields a plain select with no union.
                sqlValue &= " union " + vbNewLine + "select " + val2 + " from 客户化_" + dmval2 + " " + vbNewLine
            End If
            If dmval3 <> "" Then
                val3 = Strings.Left(val3, val3.Length - 1)
                sqlValue &= " union " + vbNewLine + "select " + val3 + " from 客户化_" + dmval3 + " " + vbNewLine
            End If
            If dmval4 <> "" Then
                val4 = Strings.Left(val4, val4.Length - 1)
                sqlValue &= " union " + vbNewLine + "select " + val4 + " from 客户化_" + dmval4 + " " + vbNewLine
            End If
            If dmval5 <> "" Then
                val5 = Strings.Left(val5, val5.Length - 1)
                sqlValue &= " union " + vbNewLine + "select " + val5 + " from 客户化_" + dmval5 + " " + vbNewLine
            End If
        Catch ex As Exception

        End Try
        Return sqlValue
    End Function

    ''' <summary>
    ''' The constant box is shown only in "值" mode. Hiding it keeps its text, which Button1 still
    ''' encodes.
    ''' </summary>
    Private Sub ComboBox21_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox21.SelectedIndexChanged
        If ComboBox21.Text = "值" Then
            TextBox11.Visible = True
        Else
            TextBox11.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Slot 2 counterpart, toggling TextBox12.
    ''' </summary>
    Private Sub ComboBox22_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox22.SelectedIndexChanged
        If ComboBox22.Text = "值" Then
            TextBox12.Visible = True
        Else
            TextBox12.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Slot 3 counterpart, toggling TextBox13.
    ''' </summary>
    Private Sub ComboBox23_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox23.SelectedIndexChanged
        If ComboBox23.Text = "值" Then
            TextBox13.Visible = True
        Else
            TextBox13.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Slot 4 counterpart, toggling TextBox14.
    ''' </summary>
    Private Sub ComboBox24_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox24.SelectedIndexChanged
        If ComboBox24.Text = "值" Then
            TextBox14.Visible = True
        Else
            TextBox14.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Slot 5 counterpart, toggling TextBox15.
    ''' </summary>
    Private Sub ComboBox25_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox25.SelectedIndexChanged
        If ComboBox25.Text = "值" Then
            TextBox15.Visible = True
        Else
            TextBox15.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the editor's selected text if there is any, otherwise the whole text, through
    ''' AppDB.getDataSet with G_WS. The first table's default view is bound to DataGridView1, and
    ''' the returned row count is shown in the link text. Failures are reported in a message box.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Try
            Dim str As String = ""
            If texteditor1.ActiveTextAreaControl.SelectionManager.SelectedText.Trim = "" Then
                str = texteditor1.Text
            Else
                str = Me.texteditor1.ActiveTextAreaControl.SelectionManager.SelectedText.Trim()
            End If
            Me.DataGridView1.DataSource = AppDB.getDataSet(sysParams, str, G_WS).Tables(0).DefaultView
            Me.LinkLabel2.Text = "执行测试 ( " & Me.DataGridView1.RowCount.ToString & " )"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen slot 1 column name into TextBox1 as the default output field name. This
    ''' does nothing until ComboBox1's handler has set ComboBox11's Tag.
    ''' </summary>
    Private Sub ComboBox11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox11.SelectedIndexChanged
        If ComboBox11.Tag Is Nothing Then
            Exit Sub
        End If
        TextBox1.Text = ComboBox11.Text
    End Sub

    ''' <summary>
    ''' Saving requires non-blank SQL. frmBillExcelSave receives this form through
    ''' mfrmBillExcelDataUnion with mode "SAVE_SUM" and is shown modally; when it sets mBooOK, this
    ''' form closes.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If texteditor1.Text.Trim() = "" Then
            MsgBox("请先配置Sql语句！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Dim form As New frmBillExcelSave
        form.mfrmBillExcelDataUnion = Me
        form.mType = "SAVE_SUM"
        form.ShowDialog()
        If form.mBooOK Then
            MsgBox("保存完成，将退出当前配置！", MsgBoxStyle.Information, "系统提示")
            Me.Close()
        End If

    End Sub
End Class
