''' <summary>
''' The left panel's "my applications": the TUI entries, each with the DS_ID of its count query,
''' then the templates published to the user's roles (as UI_TYPE "I" entries).
''' A click opens the entry's screen as its UI_TYPE says: "I" fills a new bill from the template
''' whose FORM_ID is UI_SID (frmBillExcell "new"), "C" designs a new template (frmBillExcell
''' "newdesign"), any other type ("M", "P") opens the list screen of the UIID UI_SID
''' (frmMainBasicData).
''' </summary>
Public Class UserApply
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ListView1 As ListView
    ' The user's published templates as TUI-like rows (UI_MID '', UI_SID the FORM_ID, UI_TYPE I),
    ' with their FORM_CREATE_USER.
    Private TemplateDS As DataSet = Nothing

    Public Sub New()
        ListView1 = New ListView()
        ListView1.Dock = DockStyle.Fill
        ' One column as wide as the list, so that a name keeps room for the " (n)" added later.
        ListView1.View = View.Details
        ListView1.HeaderStyle = ColumnHeaderStyle.None
        ListView1.Columns.Add("UI_NAME")
        ListView1.FullRowSelect = True
        ListView1.MultiSelect = False
        ListView1.BorderStyle = BorderStyle.None
        Controls.Add(ListView1)
    End Sub

    ''' <summary>
    ''' Keeps the entries of "get_UI" (TUI rows) in G_Main.UIDs, for the role settings of each
    ''' entry, and clears the list; getRoleUI lists them once the user's roles are known.
    ''' </summary>
    Public Sub getApplyUI(ByVal result As Object)
        Dim ds As DataSet = result
        G_Main.UIDs = ds
        ListView1.Items.Clear()
    End Sub

    ''' <summary>
    ''' Run once getUserRolesName has filled G_Main.RolesID: lists the entries of G_Main.UIDs whose
    ''' UI_RIGHT ("▓R1▓▓R2▓", as frmTreeviewCheck writes it) names one of the user's roles, each
    ''' item's Tag "UI_MID|UI_SID" (UI_SID the DS_ID of the entry's count query); then asks for the
    ''' active templates published (TROLE_OBJ, catalog TEMPLATE) to those roles, as
    ''' "getApplyTemplate".
    ''' </summary>
    Public Sub getRoleUI()
        Dim strRight As String = "1<>1"
        For Each strRole As String In G_Main.RolesID.Split(","c)
            If strRole <> "" Then strRight &= " or UI_RIGHT like '%▓" & strRole.Trim("'"c).Replace("'", "''") & "▓%'"
        Next
        For Each dr As DataRow In G_Main.UIDs.Tables(0).Select("UI_APPLY='Y' and (" & strRight & ")", "UI_SEQ_NO")
            Dim item As ListViewItem = ListView1.Items.Add(dr("UI_NAME").ToString)
            item.Tag = dr("UI_MID").ToString & "|" & dr("UI_SID").ToString
        Next

        Dim obj As New DatabaseBackDo
        obj.mType = "getApplyTemplate"
        obj.mSql = "SELECT '' AS UI_MID, FORM_ID AS UI_SID, FORM_NAME AS UI_NAME, 'I' AS UI_TYPE, FORM_CREATE_USER FROM TFORM WHERE FORM_ACTIVE='Y'" & getRoleobjects("TEMPLATE", "FORM_ID") & " ORDER BY FORM_CODE"
        obj.startRunBGSearch()
    End Sub

    ''' <summary>
    ''' Adds an entry per published template after the TUI entries, Tag "|FORM_ID": an empty
    ''' UI_MID that the click looks up in TemplateDS; no DS_ID has a count query for it.
    ''' </summary>
    Public Sub getApplyTemplate(ByVal result As Object)
        TemplateDS = result
        For Each dr As DataRow In TemplateDS.Tables(0).Rows
            ListView1.Items.Add(dr("UI_NAME").ToString).Tag = "|" & dr("UI_SID").ToString
        Next
    End Sub

    ''' <summary>
    ''' Counts each entry whose DS_ID has a count query in ds (TDATA_SQL: one row, the count in
    ''' column 0) on its own, as "getUIApplyCount": mKey is the DS_ID and mKeyValue the item's
    ''' index. Its handler writes "name (n)" and pops the task reminder for a to-do count above 0.
    ''' </summary>
    Public Sub getUIApplyCount(ByVal ds As DataSet)
        If ds Is Nothing Then Exit Sub
        For i As Integer = 0 To ListView1.Items.Count - 1
            Dim strDsID As String = ListView1.Items(i).Tag.ToString.Split("|")(1)
            For Each dr As DataRow In ds.Tables(0).Select("DS_ID='" & strDsID.Replace("'", "''") & "'")
                Dim obj As New DatabaseBackDo
                obj.mType = "getUIApplyCount"
                obj.mKey = strDsID
                obj.mKeyValue = i.ToString
                ' $G_USER in the configured SQL stands for the user id, inside a quoted literal.
                obj.mSql = dr("DS_SQL").ToString.Replace("$G_USER", sysParams(1).Replace("'", "''"))
                obj.startRunBGSearch()
            Next
        Next
    End Sub

    Private Sub ListView1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Resize
        ListView1.Columns(0).Width = ListView1.ClientSize.Width
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim arrTag() As String = ListView1.SelectedItems(0).Tag.ToString.Split("|")
        Dim ds As DataSet = IIf(arrTag(0) = "", TemplateDS, G_Main.UIDs)
        For Each dr As DataRow In ds.Tables(0).Select("UI_MID='" & arrTag(0).Replace("'", "''") & "' and UI_SID='" & arrTag(1).Replace("'", "''") & "'")
            openApply(dr)
        Next
    End Sub

    ''' <summary>
    ''' Opens the screen of a TUI row, titled with its UI_NAME; an open window of that title is
    ''' brought to the front instead.
    ''' </summary>
    Private Sub openApply(ByVal dr As DataRow)
        Dim strName As String = dr("UI_NAME").ToString
        Dim strSID As String = dr("UI_SID").ToString
        Try
            Select Case dr("UI_TYPE").ToString.ToUpper
                Case "I", "C"
                    If G_Main.boo_ShowFormTure(strName) Then Exit Sub
                    Dim frm As New frmBillExcell
                    frm.Text = strName
                    frm.TabText = strName
                    frm.Tag = strSID
                    If dr("UI_TYPE").ToString.ToUpper = "I" Then
                        frm.mType = "new"
                        frm.mFormID = strSID
                        frm.mBillType = strName
                        ' 修改模板配置 (frmBillExcell.CellMenus.vb) for those who may change the template: the
                        ' root user and its creator, as the "1.4.1" selects have it.
                        frm.ToolStripButton9.Visible = G_USER_TYPE = "root" OrElse (dr.Table.Columns.Contains("FORM_CREATE_USER") AndAlso dr("FORM_CREATE_USER").ToString = sysParams(1))
                        frm.Show(G_Main.DockPanel)
                        frm.getTemplateExcelDs()
                    Else
                        frm.mType = "newdesign"
                        frm.Show(G_Main.DockPanel)
                    End If
                Case Else
                    G_Main.showfrmMainBasicData(strName, strSID)
            End Select
        Catch ex As Exception
            ShowStandardError(ex, "UserApply")
        End Try
    End Sub

End Class
