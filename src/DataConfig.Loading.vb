Partial Public Class DataConfig
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Holds designer-created components that have no control parent; Dispose releases it only when
    ''' disposing from code and it was actually created.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these fields; assigning a new control to one of
    ''' them moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel11 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TextBoxUIID As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ComboBox11 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ComboBoxView As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Button1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckedField As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Button11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents Button12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ComboBoxFormat As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Button13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents Button23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button25 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button24 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip6 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel10 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Button28 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button30 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button29 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents texteditorXml As ICSharpCode.TextEditor.TextEditorControl
    Friend WithEvents ToolStrip7 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel12 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel13 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel15 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel14 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' InitializeComponent must run first, because showDataConfig and every handler read these
    ''' fields and expect them to hold live controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base control is disposed even if disposing the components
        ' throws; a finalizer call (disposing False) skips the managed components.
        Try
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the screen mUIID into every tab: its TB_SQL row, the tables and views of the
    ''' database, the fields its SQL returns (as "name|caption" in the field pickers), then the
    ''' column, query, chart, add/edit and delete grids.
    ''' </summary>
    Public Sub showDataConfig()
        Try
            ' The toolbar box shows which screen id the rest of this method loads.
            TextBoxUIID.Text = mUIID
            ' Each call builds a new connection from the third entry of sysParams; it is opened
            ' later, only for the schema read.
            conn = New System.Data.OleDb.OleDbConnection(sysParams(2))
            ' The grids are set up here, but they are filled only at the end, after the pickers
            ' and the Tags have their values.
            ini_DVMtList() : ini_DVQuery() : ini_DVChart() : ini_DVNew() : ini_DVDel()
            filllistboxwithcolors()
            Dim ds As DataSet = Nothing
            ' getTSQL returns the screen's SQL and fills ds by reference; if ds stays Nothing, the
            ' next line throws and the outer Catch skips all later loading.
            texteditor1.Text = getTSQL(mUIID, ds)
            ' Only the first row is used; an empty table leaves the checkbox and the four combo
            ' boxes as they were.
            If ds.Tables(0).Rows.Count > 0 Then
                With ds.Tables(0).Rows(0)
                    ' The Tag keeps the raw flag so it can be compared later; Checked is true only
                    ' for an exact "Y", so "y", "N" or an empty value all leave it unchecked.
                    CheckBox1.Tag = .Item("BS_ROlE_ACTIVE").ToString
                    CheckBox1.Checked = (CheckBox1.Tag = "Y")
                    ComboBoxObjectDept.Text = .Item("BS_ROlE_DEPT").ToString
                    ComboBox2.Text = .Item("BS_ROlE_PROJ").ToString
                    ComboBox3.Text = .Item("BS_ROlE_HSS").ToString
                    ComboBox4.Text = .Item("BS_ROlE_TEMPLATE").ToString
                End With
            End If
            conn.Open()
            ' Four Nothing restrictions mean no filter on catalog, schema, name or type, so the
            ' provider's full table list comes back.
            For Each row As DataRow In conn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, Nothing}).Rows
                ' The type match is exact; any type other than "VIEW", such as a system table the
                ' provider lists, goes to all three table pickers.
                If row("TABLE_TYPE").ToString = "VIEW" Then
                    ComboBoxView.Items.Add(row("TABLE_NAME").ToString)
                Else
                    ' These lists are not cleared first, so each call adds its names after
                    ' whatever they already hold.
                    ComboBoxTable.Items.Add(row("TABLE_NAME").ToString)
                    ComboBoxNewTable.Items.Add(row("TABLE_NAME").ToString)
                    ComboBoxDelTable.Items.Add(row("TABLE_NAME").ToString)
                End If
            Next
            conn.Close()
            ' A reference list only: the Tag keeps a pick out of the grids.
            ComboBoxTable.Tag = ""
            ' Only this field list is cleared here; ComboBoxField and the key, modify, delete and
            ' role pickers keep their earlier items and receive new ones after them.
            ComboBoxNewField.Items.Clear()
            ' A failure while reading fields is reported here, and loading still goes on to bind
            ' the grids.
            Try
                Dim sSQL As String = texteditor1.Text
                ' The SQL passes through getGdimValue with two empty strings before it is checked
                ' and run.
                getGdimValue(sSQL, "", "")
                ' Blank SQL skips field loading, which leaves ComboBoxNewField empty and the other
                ' pickers unchanged.
                If sSQL.Trim <> "" Then
                    ' The whole query runs only to read its column list; only the first result
                    ' table is used, so its row count affects how long this takes.
                    For Each col As DataColumn In AppDB.getDataSet(sysParams, sSQL, G_WS).Tables(0).Columns
                        ' Entries read "name|caption". A column QTY whose caption from
                        ' getSigleFiledLang is "Quantity" becomes "QTY|Quantity", and the text
                        ' before "|" is the real column name.
                        ComboBoxField.Items.Add(col.ColumnName & "|" & getSigleFiledLang(col.ColumnName))
                        ComboBoxNewField.Items.Add(col.ColumnName & "|" & getSigleFiledLang(col.ColumnName))
                        ' These calls are late-bound through Object, so each control listed must
                        ' expose an Items collection, and they get bare column names without
                        ' captions.
                        For Each c As Object In New Object() {ComboBoxNewKey, ComboBoxModfield, ComboBoxDelField, ComboBoxObjectDept, ComboBox2, ComboBox3, ComboBox4}
                            c.Items.Add(col.ColumnName)
                        Next
                    Next
                End If
            Catch ex As Exception
                ' Field-loading errors are tagged with this method's name, like errors from the
                ' outer block.
                ShowStandardError(ex, "showDataConfig")
            End Try
            ' From here on, picking a key field writes the delete statement template.
            ComboBoxDelField.Tag = ""
            ' Binding comes last, so each grid is filled only after the table and field pickers
            ' are loaded and both Tags are set.
            DVMtList_BindData() : DVQuery_BindData() : DVChart_BindData() : DVNew_BindData() : DVDel_BindData()
        Catch ex As Exception
            ' Any earlier failure, such as opening the connection or reading the schema, ends up
            ' here, and the grids are then never bound.
            ShowStandardError(ex, "showDataConfig")
        End Try
    End Sub

    ''' <summary>
    ''' "增加辅数" on the column, query and add/edit tabs: keeps the lookup sources (TB_ASS_DATA)
    ''' that the query and add/edit fields of a list control pick from.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click, Button20.Click, Button22.Click
        ' One handler serves three buttons on different tabs, so all of them open the same dialog.
        Dim frm As New frmAssData
        ' The dialog is modal and its result is ignored; the code below runs only after the user
        ' closes it.
        frm.ShowDialog()
        ' Left to the finalizer, the closed dialog detaches from its disposed owner off the UI
        ' thread, and Mono's GDI+ ends the process there.
        frm.Dispose()
    End Sub

End Class
