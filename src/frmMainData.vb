Imports WeifenLuo.WinFormsUI

''' <summary>
''' The data grid window of a collected-data table, a summary's detail or a search. With mType
''' "config" it is the dialog of frmBillExcell's 数据选取配置: the user picks a collected-data table,
''' the column whose values the cell offers and an optional condition, and mValue returns them as
''' "[table][column]" or "[table][column][condition column;value or cell][数值|工作表里单元格]".
''' </summary>
Public Class frmMainData

    Public mSql As String = ""
    Public mTable As String = ""
    Public mType As String = ""
    Public mValue As String = ""

    Private Sub CloseallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallToolStripMenuItem.Click
        G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallotherToolStripMenuItem.Click
        G_Main.CloseOtherForm(Me.Tag.ToString)
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub frmMainData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The openers give no Tag; the tab menu's "关闭其他所有" keeps the window by it.
        If Me.Tag Is Nothing Then Me.Tag = GetNewGUID()
        If mType = "config" Then
            PanelConfig.Visible = True
            TBSql.Visible = False
            getIniData()
        Else
            getData("")
        End If
    End Sub

    ''' <summary>
    ''' The "config" dialog's list of collected-data tables: field 5 of each sheet config in the
    ''' FORMV_XSL of the active templates, read by showIniData.
    ''' </summary>
    Private Sub getIniData()
        Dim strSQL As String = "SELECT FORMV_XSL FROM TFORM_VERSION LEFT OUTER JOIN TFORM ON TFORM_VERSION.FORMV_FORM_ID = TFORM.FORM_ID where form_active='y' order by FORM_TYPE desc"
        Dim dbo As New DatabaseBackDo
        dbo.mType = "frmMainData_getIniData"
        dbo.mForm = Me
        dbo.mSql = strSQL
        dbo.startRunBGSearch()
    End Sub

    Public Sub showIniData(ByVal result As Object)
        Try
            Dim ds As DataSet = result
            Dim tNames As String = ""
            ComboBoxTable.Items.Clear()
            For Each R As DataRow In ds.Tables(0).Rows
                Try
                    For Each s As String In R("FORMV_XSL").ToString.Split("●")(1).Split("◆")
                        If s.Trim <> "" Then
                            Dim t As String = s.Split("▓")(5).Split("：")(1)
                            If tNames.IndexOf("|" & t & "|") = -1 Then
                                tNames &= "|" & t & "|"
                                ComboBoxTable.Items.Add(New Struct.itemEx(t, t.Replace("客户化_", "")))
                            End If
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        PictureBox2.Visible = False
    End Sub

    Private Sub ComboBoxTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTable.SelectedIndexChanged
        If ComboBoxTable.SelectedIndex = -1 Then Exit Sub
        mTable = CType(ComboBoxTable.SelectedItem, Struct.itemEx).Tag.ToString
        mSql = "select * from " & mTable
        getData("")
    End Sub

    ''' <summary>
    ''' Runs mSql. A search's conditions (" and ...", from frmBillExcelFind) go after the where
    ''' clause and before an order clause; "" runs mSql as it is.
    ''' </summary>
    Public Sub getData(ByVal sql As String)
        If mSql = "" Then Exit Sub
        Dim strSql As String = mSql
        If sql <> "" Then
            Dim StrOrder As String = ""
            If mSql.LastIndexOf("order by") > -1 Then
                StrOrder = Microsoft.VisualBasic.Right(mSql, mSql.Length - mSql.LastIndexOf("order by"))
            End If
            If mSql.ToLower.IndexOf(" where ") > -1 Then
                strSql = Replace(mSql, StrOrder, "") & sql & " " & StrOrder
            Else
                strSql = Replace(mSql, StrOrder, "") & " where 1=1 " & sql & " " & StrOrder
            End If
        End If
        Dim dbo As New DatabaseBackDo
        dbo.mType = "frmMainData_getData"
        dbo.mForm = Me
        dbo.mSql = strSql
        dbo.startRunBGSearch()
    End Sub

    Public Sub showData(ByVal result As Object)
        Try
            Dim ds As DataSet = result
            DVData.DataSource = ds.Tables(0)
            ' Columns whose names end in "_系统" are the bill's own bookkeeping and stay hidden.
            For Each col As DataGridViewColumn In DVData.Columns
                col.Visible = Not col.Name.EndsWith("_系统")
            Next
            ToolStripLabel1.Text = "记录数：" & DVData.RowCount.ToString
            If mType = "config" Then
                ComboBoxField.Items.Clear()
                ComboBoxWhere.Items.Clear()
                ComboBoxWhere.Items.Add("")
                For Each col As DataColumn In ds.Tables(0).Columns
                    If Not col.ColumnName.EndsWith("_系统") Then
                        ComboBoxField.Items.Add(col.ColumnName)
                        ComboBoxWhere.Items.Add(col.ColumnName)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        PictureBox2.Visible = False
    End Sub

    Public Sub TBRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TBRefresh.Click
        getData("")
    End Sub

    ''' <summary>Opens the grid's SQL in frmSqlConfig, where it is tested and applied back here.</summary>
    Private Sub TBSql_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBSql.Click
        Dim f As New frmSqlConfig
        f.mType = "mydata"
        f.mfrmMainData = Me
        f.mSql = mSql
        f.TabText = TabText & "_Sql"
        f.Text = f.TabText
        f.Tag = GetNewGUID()
        If Me.Modal Then
            f.ShowDialog()
        Else
            f.Show(G_Main.DockPanel)
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If ComboBoxTable.SelectedIndex = -1 Or ComboBoxField.Text = "" Then
            MsgBox("请选择数据表和取值字段！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Dim sValue As String = "[" & mTable & "][" & ComboBoxField.Text & "]"
        If ComboBoxWhere.Text <> "" Then
            If ComboBoxSource.Text = "" Or TextBoxWhere.Text.Trim = "" Then
                MsgBox("请设置条件的取值！", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            End If
            sValue &= "[" & ComboBoxWhere.Text & ";" & TextBoxWhere.Text.Trim & "][" & ComboBoxSource.Text & "]"
        End If
        mValue = sValue
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        mValue = ""
        Me.Close()
    End Sub

End Class
