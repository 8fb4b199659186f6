Imports System.Reflection

''' <summary>
''' Screen configuration: DataConfig (in frmDataConfig, as TBConfig opens it) saving each tab's
''' TB_* rows, frmAssData's lookup sources opened from "增加辅数", and the root user's way in.
''' </summary>
Public Class Issue5Tests
    Implements IDisposable

    Private ReadOnly Messages As New List(Of String)
    Private ReadOnly Answerer As New Timer With {.Interval = 50}
    Private Answer As DialogResult = DialogResult.OK
    Private Config As frmDataConfig

    Public Sub New()
        FreshAccountSet()
        G_Main = New frmMain()
        sysParams(0) = "S0001" : sysParams(1) = "admin" : sysParams(5) = "HS_PUBLIC"
        ' Answers each message box the code shows and keeps its text.
        AddHandler Answerer.Tick, Sub()
                                      For Each f As Form In Application.OpenForms
                                          If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                              Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                              f.DialogResult = Answer
                                              Exit For
                                          End If
                                      Next
                                  End Sub
        Answerer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Stop()
        If Config IsNot Nothing Then Config.Dispose()
        G_Main.Dispose()
    End Sub

    ''' <summary>Opens the configuration of a screen as frmMainBasicData's TBConfig does.</summary>
    Private Function OpenConfig(ByVal uiid As String) As DataConfig
        Config = New frmDataConfig
        Config.DataConfig1.mUIID = uiid
        Config.DataConfig1.showDataConfig()
        Config.Show()
        Return Config.DataConfig1
    End Function

    Private Shared Sub DoubleClickCell(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer)
        grid.CurrentCell = grid(col, row)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {New DataGridViewCellEventArgs(col, row)})
    End Sub

    Private Shared Function Rows(ByVal sql As String) As DataRowCollection
        Return DBBase.AppDB.getDataSet(sysParams, sql).Tables(0).Rows
    End Function

    <Fact>
    Public Sub BaseSqlIsSavedByApply()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        Assert.Equal("1.2.1.1", dc.TextBoxUIID.Text)
        Assert.Equal("select * from tdepartment where 1=1 order by department_code", dc.texteditor1.Text)
        dc.texteditor1.Text = "select * from tdepartment where department_active='Y' order by department_code"
        dc.Button1.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Assert.Equal("select * from tdepartment where department_active='Y' order by department_code", Rows("select BS_SQL from TB_SQL where BS_UID='1.2.1.1'")(0)(0))
    End Sub

    <Fact>
    Public Sub TheRootUserGetsTheConfigurationGate()
        G_USER_TYPE = ""
        Dim driver As New Timer With {.Interval = 50}
        AddHandler driver.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        Dim lg As frmLG = TryCast(f, frmLG)
                                        If lg IsNot Nothing AndAlso lg.Timer1.Enabled Then
                                            driver.Stop()
                                            lg.ComboBoxUserName.Text = "admin"
                                            lg.PasswordTextBox.Text = "admin"
                                            lg.OK.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        driver.Start()
        G_Main.Show()
        Pump(Function() G_Main.UserApply1.ListView1.Items.Count > 0)
        ' frmMainBasicData.3.vb shows TBConfig while this button is visible.
        Assert.True(G_Main.ToolStripButton1.Visible)
    End Sub

    <Fact>
    Public Sub ColumnCaptionWidthColourAndVisibilityAreSaved()
        Dim dc As DataConfig = OpenConfig("1.12.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage2
        Dim row As Integer = 2
        Assert.Equal("USER_NAME", dc.DVMtList(1, row).Value)
        dc.DVMtList(10, row).Value = "姓名"
        dc.DVMtList(4, row).Value = "3"
        DoubleClickCell(dc.DVMtList, 5, row)
        dc.ComboBoxColor.SelectedItem = "Yellow"
        DoubleClickCell(dc.DVMtList, 3, row + 1)
        dc.ComboBoxYN.SelectedItem = "N"
        dc.Button4.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BF_LANG_GB, BF_WIDTH, BF_BACKCOLOR, BF_VISUAL from TB_FIELD where BF_UIID='1.12.1.1' order by BF_INDEX")
        Assert.Equal(6, saved.Count)
        Assert.Equal({"姓名", "3", "Yellow", "Y"}, Array.ConvertAll(saved(2).ItemArray, Function(v) v.ToString()))
        Assert.Equal("N", saved(3)("BF_VISUAL"))
    End Sub

    <Fact>
    Public Sub QueryFieldIsSaved()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage3
        dc.Button7.PerformClick()
        DoubleClickCell(dc.DVQuery, 1, 0)
        dc.ComboBoxField.SelectedItem = "DEPARTMENT_NAME|"
        dc.Button9.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BQ_FIELD, BQ_FIELD_TYPE, BQ_COMPARE, BQ_CONTROL_TYPE from TB_QUERY where BQ_UIID='1.2.1.1'")
        Assert.Equal({"DEPARTMENT_NAME", "Text", "=", "TextBox"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub AddEditFieldIsSaved()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage4
        dc.ComboBoxNewTable.Text = "TDEPARTMENT"
        dc.ComboBoxNewKey.SelectedItem = "DEPARTMENT_ID"
        dc.Button15.PerformClick()
        DoubleClickCell(dc.DVNew, 1, 0)
        dc.ComboBoxNewField.SelectedItem = "DEPARTMENT_NAME|"
        dc.Button17.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BN_FIELD, BN_FIELD_NAME, BN_CONTROL_TYPE, BN_OBJECT_TABLE, BN_OBJECT_KEY from TB_NEW where BN_UIID='1.2.1.1'")
        Assert.Equal({"DEPARTMENT_NAME", "DEPARTMENT_NAME", "TextBox", "TDEPARTMENT", "DEPARTMENT_ID"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub DeleteStatementIsSaved()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage6
        dc.ComboBoxDelTable.Text = "TDEPARTMENT"
        dc.ComboBoxDelField.SelectedItem = "DEPARTMENT_ID"
        Assert.Equal("delete from TDEPARTMENT where DEPARTMENT_ID='$G_DEL_VALUE'", dc.TextEditorControlDel.Text)
        dc.Button30.PerformClick()
        dc.Button31.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BD_SQL, BD_TABLE, BD_FIELD from TB_DEL where BD_UIID='1.2.1.1'")
        Assert.Equal({"delete from TDEPARTMENT where DEPARTMENT_ID='$G_DEL_VALUE'", "TDEPARTMENT", "DEPARTMENT_ID"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub ChartIsSaved()
        Dim dc As DataConfig = OpenConfig("1.12.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage5
        dc.Button25.PerformClick()
        dc.DVChart(1, 0).Value = "按部门"
        DoubleClickCell(dc.DVChart, 3, 0)
        dc.ComboBoxChartField.SelectedItem = "USER_DEPARTMENT|"
        dc.Button27.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BC_NAME, BC_TYPE, BC_GROUP, BC_DISPLAY, BC_DATA_TYPE from TB_CHART where BC_UIID='1.12.1.1'")
        Assert.Equal({"按部门", "BarChart", "USER_DEPARTMENT", "USER_DEPARTMENT", "SumValue"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub LookupSourceIsKeptInFrmAssDataAndUsedByAnAddEditField()
        Dim dc As DataConfig = OpenConfig("1.12.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage4
        Dim previewed As Integer = -1
        Dim driver As New Timer With {.Interval = 50}
        AddHandler driver.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        Dim ass As frmAssData = TryCast(f, frmAssData)
                                        If ass IsNot Nothing AndAlso ass.Visible Then
                                            driver.Stop()
                                            ass.TextBoxName.Text = "部门"
                                            ass.ComboBoxType.SelectedItem = "CombBox"
                                            ass.ComboBoxTable.SelectedItem = "TDEPARTMENT"
                                            ass.ComboBoxValue.SelectedItem = "DEPARTMENT_ID"
                                            ass.ComboBoxName.SelectedItem = "DEPARTMENT_NAME"
                                            ass.Button1.PerformClick()
                                            previewed = ass.ComboBoxApp.Items.Count
                                            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ass.LinkLabel1, New Object() {New LinkLabelLinkClickedEventArgs(ass.LinkLabel1.Links(0))})
                                            ass.OK.PerformClick()
                                            ass.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        driver.Start()
        dc.Button22.PerformClick()
        Assert.Equal(2, previewed)
        Assert.Equal({"测试通过!", "操作完成!"}, Messages)
        Dim source As DataRow = Rows("select BD_ID, BD_TYPE, BD_SQL from TB_ASS_DATA where BD_NAME='部门'")(0)
        Assert.Equal("select DEPARTMENT_ID,DEPARTMENT_NAME from TDEPARTMENT where 1=1", source("BD_SQL"))

        dc.ComboBoxNewTable.Text = "TUSER"
        dc.ComboBoxNewKey.SelectedItem = "USER_ID"
        dc.Button15.PerformClick()
        DoubleClickCell(dc.DVNew, 1, 0)
        dc.ComboBoxNewField.SelectedItem = "USER_DEPARTMENT|"
        DoubleClickCell(dc.DVNew, 4, 0)
        dc.ComboBoxNewControl.SelectedItem = "CombBox"
        DoubleClickCell(dc.DVNew, 5, 0)
        Assert.Equal("部门", dc.ComboBoxAssData.Text)
        dc.Button17.PerformClick()
        Dim saved As DataRow = Rows("select BN_FIELD, BN_CONTROL_TYPE, BN_DATA_TYPE, BN_DATA_TYPEID from TB_NEW where BN_UIID='1.12.1.1'")(0)
        Assert.Equal({"USER_DEPARTMENT", "CombBox", "部门", source("BD_ID").ToString()}, Array.ConvertAll(saved.ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub AddingAFieldWithNoKeyFieldGivesTheCodesMessage()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage4
        dc.ComboBoxNewTable.Text = "TDEPARTMENT"
        dc.Button15.PerformClick()
        Assert.Equal({"字段不能为空！"}, Messages)
        Assert.Equal(1, dc.DVNew.RowCount)
    End Sub

    <Fact>
    Public Sub SavingATabReplacesThatScreensRowsOnly()
        DBBase.AppDB.ExecuteSql(sysParams, "insert into TB_QUERY (BQ_ID, BQ_UIID, BQ_FIELD, BQ_INDEX) values ('Q1', '1.2.1.1', 'DEPARTMENT_CODE', 1), ('Q2', '1.2.1.1', 'DEPARTMENT_NAME', 2), ('Q3', '1.1.1.3', 'ROLE_NAME', 1)")
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage3
        Assert.Equal(3, dc.DVQuery.RowCount)
        dc.DVQuery.CurrentCell = dc.DVQuery(1, 0)
        dc.Button10.PerformClick()
        dc.Button9.PerformClick()
        Assert.Equal("DEPARTMENT_NAME", Rows("select BQ_FIELD from TB_QUERY where BQ_UIID='1.2.1.1'")(0)(0))
        Assert.Equal(1, Rows("select * from TB_QUERY where BQ_UIID='1.2.1.1'").Count)
        Assert.Equal(1, Rows("select * from TB_QUERY where BQ_UIID='1.1.1.3'").Count)
    End Sub

    <Fact>
    Public Sub AScreenWithNoColumnRowsGetsThemFromItsSql()
        OpenConfig("1.2.1.1")
        Dim made As DataRowCollection = Rows("select BF_NAME, BF_VISUAL from TB_FIELD where BF_UIID='1.2.1.1' order by BF_NAME")
        Assert.Equal(6, made.Count)
        ' Visible where the SQL names the field ("order by department_code"), left out elsewhere.
        For Each r As DataRow In made
            Assert.Equal(If(r("BF_NAME").ToString() = "DEPARTMENT_CODE", "Y", "排除"), r("BF_VISUAL"))
        Next
    End Sub

    <Fact>
    Public Sub AScreenWhoseSqlFailsStillOpens()
        DBBase.AppDB.ExecuteSql(sysParams, "update TB_SQL set BS_SQL='select * from TNOSUCH' where BS_UID='1.1.1.3'")
        Dim dc As DataConfig = OpenConfig("1.1.1.3")
        Assert.Single(Messages)
        Assert.EndsWith("showDataConfig", Messages(0))
        Assert.Equal("select * from TNOSUCH", dc.texteditor1.Text)
        Assert.Equal(1, dc.DVMtList.RowCount)
    End Sub

    <Fact>
    Public Sub APickedColumnShowsItsCaptionForThatTable()
        DBBase.AppDB.ExecuteSql(sysParams, "insert into TUI_LANG_CS (UIL_LANG, UIL_SID, UIL_DESC, UIL_UIID) values ('GB', 'DEPARTMENT_NAME', '名称', ''), ('GB', 'DEPARTMENT_NAME', '部门名称', 'TDEPARTMENT'), ('GB', 'DEPARTMENT_ID', '编号', '')")
        Dim ass As New frmAssData
        ass.Show()
        ass.ComboBoxTable.SelectedItem = "TDEPARTMENT"
        ass.ComboBoxName.SelectedItem = "DEPARTMENT_NAME"
        ass.ComboBoxValue.SelectedItem = "DEPARTMENT_ID"
        Assert.Equal("部门名称", ass.Label14.Text)
        Assert.Equal("编号", ass.Label13.Text)
        ass.Dispose()
    End Sub

End Class
