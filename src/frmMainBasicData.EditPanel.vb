' Builds a basic-data entry form at run time from the configuration rows in VBNEW_ASS for the
' current mUIID. getNewConntrols puts one label and one input control per configured field into a
' TableLayoutPanel, three fields per row. setControlsStyle then styles each control and loads its
' lookup data, choosing the routine by the control name's four-letter prefix. Every control
' carries its field configuration as a pipe-delimited Tag string, and the style methods split it
' to get the lookup table, columns, filter and default. Styling has to run after creation because
' it depends on those names and Tags.
Imports DBBase
Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''' <summary>   创建基础数据输入主界面内容 </summary>

    Public Sub getNewConntrols(ByVal TP As TableLayoutPanel, ByVal Label As LinkLabel, ByVal strType As String)
        '创建控件
        Dim strSql As String = "select * from VBNEW_ASS where BN_UIID='" & Replace(mUIID, "'", "''") & "' order by BN_INDEX"
        ' Reads the field configuration in BN_INDEX order. That order fixes each field's position
        ' in the grid and the Count_1 numbering in control names. Quotes in mUIID are doubled
        ' before it goes into the SQL literal.
        Dim ds As DataSet = AppDB.getDataSet(sysParams, strSql, G_WS) '描述数据集

        Dim Count_1 As Integer = 0
        Dim str As String = ""
        ' Clears the grid first, so a repeated call rebuilds the fields instead of adding a second
        ' set.
        TP.Controls.Clear()
        Dim j As Integer
        If Not ds Is Nothing Then
            If ds.Tables(0).Rows.Count > 0 Then
                ' Only the first configuration row's object key is kept on the grid's Tag.
                TP.Tag = ds.Tables(0).Rows(0)("BN_OBJECT_KEY").ToString
                Dim y As Integer
                ' FixedValue rows produce no grid cell, so they are left out of the visible field
                ' count used for layout below.
                Dim fixedValueCount As Integer = ds.Tables(0).Select("BN_CONTROL_TYPE='FixedValue'").Length

                y = 1
                ' The row count is the visible field count divided by three, rounded up. For
                ' example, 7 visible fields give 7 \ 3 = 2 with remainder 1, so y = 3 rows of
                ' 33.3% each. With three or fewer visible fields, y stays 1 and the panel's
                ' existing row styles are kept.
                If ds.Tables(0).Rows.Count - fixedValueCount > 3 Then
                    y = (ds.Tables(0).Rows.Count - fixedValueCount) \ 3
                    If (ds.Tables(0).Rows.Count - fixedValueCount) Mod 3 <> 0 Then y = y + 1
                    ' The first existing row style is removed before y equal percent rows are
                    ' added.
                    TP.RowStyles.RemoveAt(0)
                    TP.RowCount = y
                    For j = 1 To y
                        TP.RowStyles.Add(New RowStyle(SizeType.Percent, 100 / y))
                    Next
                End If

                Dim dr As DataRow = ds.Tables(0).Rows(0)
                For Each dr In ds.Tables(0).Rows
                    ' Builds the Tag string from fields at fixed positions 0 to 19, each followed
                    ' by "|", so Split gives 21 parts with an empty last one. The style methods
                    ' read it by index (1 field type, 5 table, 6 value column, 7 display column, 8
                    ' extra WHERE text, 9 default, 10 parent column), so this order must be kept.
                    str = dr("BN_FIELD").ToString & "|" '0
                    str = str & dr("BN_FIELD_TYPE").ToString & "|" '1
                    str = str & "" & "|" '2不使用
                    str = str & dr("BN_CONTROL_TYPE").ToString & "|" '3
                    str = str & dr("BN_DATA_TYPEID").ToString & "|" '4
                    str = str & dr("BD_TABLE").ToString & "|" '5
                    str = str & dr("BD_FVALUE").ToString & "|" '6
                    str = str & dr("BD_FNAME").ToString & "|" '7
                    str = str & dr("BD_QUERY").ToString & "|" '8
                    str = str & dr("BD_DEFAULT").ToString & "|" '9
                    str = str & dr("BD_FPARENT").ToString & "|" '10
                    str = str & dr("BN_EMPTY").ToString & "|" '11
                    str = str & dr("BN_FORMAT").ToString & "|" '12
                    str = str & dr("BN_OBJECT_TABLE").ToString & "|" '13
                    str = str & dr("BN_OBJECT_KEY").ToString & "|" '14
                    str = str & dr("BN_DUPLICATE").ToString & "|" '15
                    str = str & dr("BN_MODIFY_KEY").ToString & "|" '16
                    str = str & dr("BN_MODIFY").ToString & "|" '17
                    str = str & dr("BN_FIELD_NAME").ToString & "|" '18
                    str = str & dr("BN_DATA_TYPE").ToString & "|" '19
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                    If dr("BN_CONTROL_TYPE").ToString <> "FixedValue" Then
                        ' Each visible field's label is tagged with field and counter; for
                        ' example, field CODE at position 0 gets "CODE-0". BN_EMPTY "N" marks the
                        ' field as required.
                        make_Label(Count_1, dr("BN_LANG_GB").ToString & "：", dr("BN_FIELD").ToString & "-" & Count_1.ToString, "N", TP, dr("BN_EMPTY").ToString)
                    End If
                    Select Case dr("BN_CONTROL_TYPE").ToString
                        Case "TextBox"
                            Dim Text As New TextBox
                            ' A name is a four-letter type prefix plus the visible-field counter,
                            ' and setControlsStyle picks the styling routine from that prefix.
                            Text.Name = "UITB" & Count_1.ToString
                            Text.Tag = str
                            Text.Text = dr("BD_DEFAULT").ToString
                            ' In modify mode, a field whose BN_MODIFY is "N" in any case becomes
                            ' read-only but still shows its value.
                            If strType = "mod" Then
                                If dr("BN_MODIFY").ToString.ToUpper = "N" Then
                                    Text.ReadOnly = True
                                End If
                            End If
                            TP.Controls.Add(Text)
                        Case "FixedValue" '人员信息中过来的
                            Dim Text As New TextBox
                            ' The counter is not advanced for FixedValue rows, so this name shares
                            ' its number with the next visible field. The control goes to
                            ' PanelDegradado1 rather than the grid, with its text from
                            ' getGdimValue.
                            Text.Name = "FIXV" & Count_1.ToString
                            Text.Tag = str
                            Text.Text = getGdimValue(dr("BN_DATA_TYPE").ToString) '取出相关信息,人员信息
                            Me.PanelDegradado1.Controls.Add(Text)
                        Case "CombBox"
                            Dim Com As New ComboBox
                            Com.Name = "UICB" & Count_1.ToString
                            Com.Tag = str
                            Com.Text = dr("BD_DEFAULT").ToString
                            If strType = "mod" Then
                                If dr("BN_MODIFY").ToString.ToUpper = "N" Then

                                End If
                            End If
                            TP.Controls.Add(Com)
                        Case "SupperCombBox"
                            Dim SuperCom As New PowerComboBox
                            SuperCom.Name = "UISC" & Count_1.ToString
                            SuperCom.Tag = str
                            SuperCom.Text = dr("BD_DEFAULT").ToString
                            TP.Controls.Add(SuperCom)
                        Case "ComboTree" 'TreeViewComboBox
                            Dim TreeViewComboBox1 As New ComboBoxTreeView
                            TreeViewComboBox1.Name = "UICT" & Count_1.ToString
                            TreeViewComboBox1.Tag = str
                            TreeViewComboBox1.Text = dr("BD_DEFAULT").ToString
                            If strType = "mod" Then
                                If dr("BN_MODIFY").ToString.ToUpper = "N" Then
                                End If
                            End If
                            TP.Controls.Add(TreeViewComboBox1)
                        Case "DateTime"
                            Dim DT As New DateTimePicker
                            DT.Name = "UIDT" & Count_1.ToString
                            DT.Tag = str
                            ' With ShowCheckBox on and Checked False, the picker starts unticked.
                            ' BD_DEFAULT is applied only when it parses as a date; otherwise Value
                            ' keeps the picker's initial current date.
                            DT.ShowCheckBox = True
                            DT.Checked = False
                            If IsDate(dr("BD_DEFAULT").ToString) Then
                                DT.Value = CDate(dr("BD_DEFAULT").ToString)
                            End If
                            If strType = "mod" Then
                                If dr("BN_MODIFY").ToString.ToUpper = "N" Then
                                    ' The picker is disabled because DateTimePicker has no
                                    ' ReadOnly property.
                                    DT.Enabled = False
                                End If
                            End If
                            TP.Controls.Add(DT)
                        Case "CheckBox"
                            Dim Chk As New CheckBox
                            Chk.Name = "UICK" & Count_1.ToString
                            Chk.Tag = str
                            Try

                            Catch ex As Exception

                            End Try

                            If strType = "mod" Then
                                If dr("BN_MODIFY").ToString.ToUpper = "N" Then
                                    Chk.Enabled = False
                                End If
                            End If
                            TP.Controls.Add(Chk)
                    End Select
                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    If dr("BN_CONTROL_TYPE").ToString <> "FixedValue" Then '如果不是固定值
                        ' Only visible fields advance the counter. After every third one a blank
                        ' label is added, unless the count equals the number of visible fields.
                        Count_1 = Count_1 + 1
                        ' For example, with 7 visible fields spacers follow the 3rd and 6th
                        ' fields. With 6 visible fields only the 3rd gets one, because the 6th is
                        ' the last.
                        If Count_1 Mod 3 = 0 Then
                            If Count_1 <> ds.Tables(0).Rows.Count - fixedValueCount Then
                                make_Label(Count_1, "", "", "N", TP, "")
                            End If
                        End If
                    End If

                Next
                ' Height follows the row count: 5 rows use 25 pixels each (205 in total), and any
                ' other count uses 22 (3 rows give 146).
                If y = 5 Then
                    Me.Panel3.Height = y * 25 + 80
                Else
                    Me.Panel3.Height = y * 22 + 80
                End If
                ' Runs after every control exists, since styling reads their names and Tags.
                setControlsStyle(TP) '循环设置控件属性
            Else
                ' With no configuration rows the entry panel is hidden. When the query returns
                ' Nothing, neither branch runs and Panel3 is left unchanged.
                MsgBox("No New Data Config!", MsgBoxStyle.Information, "info")
                Me.Panel3.Visible = False
            End If
        End If

    End Sub
    Private Sub setControlsStyle(ByVal TP As TableLayoutPanel)
        ' FIXV controls stay in PanelDegradado1 with their text set but are never shown.
        For Each c As Control In Me.PanelDegradado1.Controls
            Dim str As String = Microsoft.VisualBasic.Left(c.Name, 4)
            Select Case str
                Case "FIXV"
                    c.Visible = False
            End Select
        Next
        For Each c As Control In TP.Controls
            Dim str As String = Microsoft.VisualBasic.Left(c.Name, 4)
            ' Only the first four characters of the name decide the routine, so labels named UILBN
            ' plus a number match UILB. UIDT pickers and unmatched names keep the settings they
            ' got at creation.
            Select Case str
                Case "UILB"
                    set_LabelStyle(c)
                Case "UITB"
                    set_TextBoxStyle(c)
                Case "UICB"
                    set_ComboBoxStyle(c)
                Case "UICT"
                    setComboTree(c)
                Case "UISC"
                    setPowerCombo(c)
                Case "UICK"
                    set_CheckBoxStyle(c)
                Case "UIDT"

            End Select
        Next
    End Sub
    ''' <summary>'设置PowerComboBox组件 

    ''' </summary>
    Private Sub setPowerCombo(ByVal ComboPower As PowerComboBox)
        Try
            ' Tag positions 7, 6, 5, 8 and 9 give getComboValue the display column, value column,
            ' table, filter and default. Any exception is passed to ShowStandardError, and the
            ' settings after the failing step are not applied.
            Dim Str() As String = ComboPower.Tag.ToString.Split("|"c) '取得标签属性数组
            getComboValue(sysParams, ComboPower, Nothing, Str(7), Str(6), Str(5), Str(8), Str(9), False)
            ComboPower.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            ComboPower.CheckBoxes = True
            ComboPower.ItemSeparator1 = ","c
            ComboPower.ItemSeparator2 = ","c
            AddHandler ComboPower.GotFocus, AddressOf SuperCombo_GotFocus
            AddHandler ComboPower.LostFocus, AddressOf SuperCombo_LostFocus
        Catch ex As Exception
            ShowStandardError(ex, "setPowerCombo")
        End Try
    End Sub
    ''' <summary>   加载并设置ComboTree组件 </summary>

    Private Sub setComboTree(ByVal ComboTree As ComboBoxTreeView)
        Dim mParam As String = ComboTree.Tag.ToString
        Dim mItems() As String = mParam.Split("|"c)
        ' Selects display, value and parent columns. For example, table DEPT, value ID, name NAME,
        ' parent PID and filter " and ACTIVE=1" give "select NAME,ID,PID from DEPT where 1=1  and
        ' ACTIVE=1". The "where 1=1" lets BD_QUERY be empty or begin with AND.
        Dim strSql As String = "select " & mItems(7) & "," & mItems(6) & "," & mItems(10) & " from " & mItems(5) & " where 1=1 " & mItems(8)
        getGdimValue(strSql)
        Dim ds As DataSet = AppDB.getDataSet(sysParams, strSql, G_WS)
        ComboTree.TreeView.Nodes.Clear()
        Dim noneNode As System.Windows.Forms.TreeNode
        ' The tree always starts with a "None" node whose Tag is empty. getTreeView then fills it
        ' from the rows, starting with an empty parent value and no parent node. Nothing but
        ' "None" is added when the query returns Nothing.
        noneNode = ComboTree.TreeView.Nodes.Add("None")
        noneNode.Tag = ""
        If Not (ds Is Nothing) Then getTreeView("", Nothing, mItems(10), mItems(7), mItems(6), ds, ComboTree.TreeView)
        ComboTree.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        ComboTree.DropDownHeight = 300
        ComboTree.DropDownWidth = 220
        ' The tooltip tells the user to choose from the drop-down rather than type into the box.
        ToolTip1.SetToolTip(ComboTree, "请下拉选择,不要直接编辑!")
        AddHandler ComboTree.GotFocus, AddressOf ComboTree_GotFocus
        AddHandler ComboTree.LostFocus, AddressOf ComboTree_LostFocus
    End Sub
    ''' <summary>   设置ComboBox控件样式 </summary>

    Private Sub set_ComboBoxStyle(ByVal Com As ComboBox)
        Com.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        Dim mParam As String = Com.Tag.ToString
        Dim mItems() As String = mParam.Split("|"c)
        ' Columns come as value then display, matching ValueMember and DisplayMember below. The
        ' list binds to the first table of the result.
        Dim strSql As String = "select " & mItems(6) & "," & mItems(7) & " from " & mItems(5) & " where 1=1 " & mItems(8)
        getGdimValue(strSql)
        Dim ds As DataSet = AppDB.getDataSet(sysParams, strSql, G_WS)
        If Not ds Is Nothing Then
            Com.DataSource = ds.Tables(0)
            Com.DisplayMember = mItems(7)
            Com.ValueMember = mItems(6)
        End If
        ' DropDownList lets the user pick only items from the bound list.
        Com.DropDownStyle = ComboBoxStyle.DropDownList '只能下拉
        AddHandler Com.GotFocus, AddressOf ComboBox_GotFocus
        AddHandler Com.LostFocus, AddressOf ComboBox_LostFocus
    End Sub
    ''' <summary>   设置Label控件样式 </summary>

    Private Sub set_LabelStyle(ByVal Lab As Label)
        Lab.TextAlign = ContentAlignment.MiddleRight
        Lab.AutoSize = False
        Lab.Dock = DockStyle.Fill '填充
    End Sub
    ''' <summary>   设置Textbox控件样式 </summary>

    Private Sub set_TextBoxStyle(ByVal Tex As TextBox)
        Dim mParam As String = Tex.Tag.ToString
        Dim mItems() As String = mParam.Split("|"c)
        ' Number fields are reset to "0" here, replacing any BD_DEFAULT set at creation, because
        ' styling runs afterwards.
        If mItems(1) = "Number" Then Tex.Text = "0"
        Tex.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        AddHandler Tex.GotFocus, AddressOf TextBox_GotFocus
        AddHandler Tex.LostFocus, AddressOf TextBox_LostFocus

    End Sub
    ''' <summary>   CHECKbox控件 </summary>

    Private Sub set_CheckBoxStyle(ByVal Chk As CheckBox)
        ' Every checkbox starts ticked, whatever BD_DEFAULT holds.
        Chk.Checked = True
        Chk.Anchor = AnchorStyles.Left Or AnchorStyles.Right

    End Sub
    ''' <summary>   创建控件标签信息 </summary>

    Private Sub make_Label(ByVal i As Integer, ByVal Name As String, ByVal Apply As String, ByVal Type As String, ByVal TP As TableLayoutPanel, Optional ByVal allowEmpty As String = "Y", Optional ByVal strColor As String = "")
        Dim lab As New Label
        ' Type is part of the name, so labels created with "N" are named UILBN plus the index and
        ' still match the UILB prefix in setControlsStyle.
        lab.Name = "UILB" & Type & i.ToString
        lab.Tag = Apply
        ' Only "N", in any case, adds the required asterisk. The optional default "Y" and the
        ' empty string passed for spacer labels leave the text unmarked.
        If allowEmpty.ToUpper = "N" Then
            lab.Text = Name & "*"
        Else
            lab.Text = Name
        End If
        lab.BackColor = Color.FromArgb(236, 246, 255)
        TP.Controls.Add(lab)
    End Sub
End Class
