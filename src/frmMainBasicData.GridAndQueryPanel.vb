' Drives the grid and the query panel of the basic-data form. It adds or removes a leading
' check-box column, applies per-column width, format, visibility, colour and alignment settings,
' and totals numeric columns into the status bar. It also routes grid clicks by the screen id
' mUIID and builds the query panel's input controls from configuration rows. The settings come
' from the comma lists mFWidth, mFormat, mFVisual, mFBackColor, mFForeColor, mFBold and mFType,
' read by position. Inserting the "√" column at index 0 shifts every data column right by one, so
' set_ColWidth, set_ColOther and getDataSum check for that column before indexing.
Imports DBBase
Imports WeifenLuo.WinFormsUI
Imports MT.WindowsUI
Imports BSE.Windows.Forms
Imports System.Data.OleDb
Imports SpreadsheetGear
Imports System.Drawing.Printing
Imports iExcel.MT.WindowsUI.MTFormColorExtender

Partial Public Class frmMainBasicData
    Inherits DockContent

    Public Sub TBCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBCheck.Click
        ' booRefresh forces the check column to be inserted even when the button is already
        ' checked. The flag is then reset, so the next click removes the column again.
        If TBCheck.Checked = False Or booRefresh = True Then
            booRefresh = False
            TBCheck.Checked = True
            Dim checkColumn As New DataGridViewCheckBoxColumn
            checkColumn.Width = 25
            checkColumn.Name = "√"
            checkColumn.HeaderText = "全选"
            checkColumn.ToolTipText = "点击全选或全不选"
            checkColumn.DefaultCellStyle.BackColor = Color.WhiteSmoke
            ' Inserting at index 0 moves every existing column one place right, which is why the
            ' settings and totals methods add 1 to their column index while this column is
            ' present.
            DVData.Columns.Insert(0, checkColumn)
            For i As Integer = 0 To DVData.Rows.Count - 1
                ' Each row starts unticked, so the Not toggles in the click handlers work on a
                ' Boolean rather than an empty value.
                DVData.Rows(i).Cells(0).Value = False
            Next
        Else
            TBCheck.Checked = False
            ' This removes whatever column is at index 0, so it relies on the check column still
            ' being first.
            DVData.Columns.RemoveAt(0)
        End If
    End Sub

    Private Sub DVData_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

            ' A row index of -1 means the header was clicked: every row's tick is inverted rather
            ' than set, so a mixed selection stays mixed with each mark flipped.
            If e.RowIndex = -1 Then
                Dim colName As String = DVData.Columns(e.ColumnIndex).Name
                If colName = "√" Then
                    For i As Integer = 0 To DVData.Rows.Count - 1
                        DVData.Rows(i).Cells(0).Value = Not DVData.Rows(i).Cells("√").Value
                    Next
                End If
            Else
                Dim colName As String = DVData.Columns(e.ColumnIndex).Name
                If colName = "√" Then
                    DVData.Rows(e.RowIndex).Cells("√").Value = Not DVData.Rows(e.RowIndex).Cells("√").Value
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TBQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBQuery.Click
        ' Hiding the panel marks its Tag "-1". When the button is pressed again, makeDataList(0)
        ' runs unless the Tag is "0".
        If TBQuery.Checked = True Then
            TBQuery.Checked = False
            Panel3.Visible = TBQuery.Checked
            Panel3.Tag = "-1"
        Else
            If Panel3.Tag.ToString <> "0" Then makeDataList(0)
        End If
    End Sub

    Private Sub set_ColWidth()
        Try
            ' mBooSize gates this method and set_RowFormat. If it is False, the grid keeps its
            ' current widths and formats.
            If mBooSize = False Then Exit Sub
            Dim i As Integer = 0
            Try
                ' Reading column 0 on an empty grid throws. The inner Try then leaves the start
                ' index at 0.
                If DVData.Columns(0).Name = "√" Then
                    i = 1
                End If
            Catch ex As Exception

            End Try

            ' Each entry is a divisor of the grid width, not a pixel width. For example, with the
            ' check column present, a grid 800 wide and mFWidth "4,0,2", column 1 gets 200, column
            ' 2 is hidden and column 3 gets 400.
            Dim strWidth() As String = mFWidth.Split(",")
            For j As Integer = 0 To strWidth.Length - 1
                Dim strW As String = strWidth(j)
                ' A blank entry leaves its column unchanged but still advances the index, so
                ' positions stay aligned with the list.
                If strW.Trim <> "" Then
                    If strW = "0" Then
                        DVData.Columns(i).Visible = False
                    Else
                        DVData.Columns(i).Width = DVData.Width / CInt(strW)
                    End If
                End If
                i = i + 1
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub set_RowFormat()
        Try
            If mBooSize = False Then Exit Sub
            Dim i As Integer = 0
            ' Entry j sets the display format of column j, counting from the grid's first column.
            ' Blank entries are skipped but still consume a position.
            Dim strWidth() As String = mFormat.Split(",")
            For j As Integer = 0 To strWidth.Length - 1
                Dim strW As String = strWidth(j)
                If strW.Trim <> "" Then
                    DVData.Columns(i).DefaultCellStyle.Format = strW
                End If
                i = i + 1
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' mFVisual decides visibility: "Y" shows the column and anything else hides it. The colour,
    ''' bold and type lists are read at the same list position.
    ''' </summary>
    Private Sub set_ColOther()
        Try
            ' An empty visibility list skips every style setting, not just visibility.
            If mFVisual.Trim = "" Then Exit Sub
            Dim i As Integer = 0
            Try
                If DVData.Columns(0).Name = "√" Then
                    i = 1
                End If
            Catch ex As Exception

            End Try
            Dim strWidth() As String = mFVisual.Split(",")
            For j As Integer = 0 To strWidth.Length - 1
                Dim strW As String = strWidth(j)
                If strW.Trim <> "" Then
                    If strW.ToUpper = "Y" Then
                        DVData.Columns(i).Visible = True
                    Else
                        DVData.Columns(i).Visible = False
                    End If
                    ' The alternating-row style takes precedence over a column's default style.
                    ' Clearing it lets a non-white column colour show on every row, not only the
                    ' odd ones.
                    If mFBackColor.Split(",")(j).ToLower <> "white" Then
                        DVData.Columns(i).DefaultCellStyle.BackColor = Color.FromName(mFBackColor.Split(",")(j))
                        DVData.AlternatingRowsDefaultCellStyle.BackColor = Nothing
                    End If
                    ' Color.FromName is applied to every non-blank position, so mFForeColor needs
                    ' at least as many entries as mFVisual. A shorter list throws and ends the
                    ' loop through the error handler.
                    DVData.Columns(i).DefaultCellStyle.ForeColor = Color.FromName(mFForeColor.Split(",")(j))
                    If mFBold.Split(",")(j).ToUpper = "Y" Then
                        DVData.Columns(i).DefaultCellStyle.Font = New Font("宋体", 9, FontStyle.Bold)
                    End If
                    Dim strX As String = mFType.Split(",")(j).ToLower
                    ' Number columns are right-aligned and date columns get a date format. Other
                    ' types keep their defaults.
                    If strX = "number" Then
                        DVData.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    ElseIf strX = "date" Then
                        DVData.Columns(i).DefaultCellStyle.Format = "yyyy-MM-dd"
                    End If
                End If
                i = i + 1
            Next
        Catch ex As Exception
            modFunction.ShowStandardError(ex, "set_ColOther")
        End Try
    End Sub

    Public Sub getDataSum()
        Try
            ' i is the position in mFType, and each "number" entry sums one column. When the check
            ' column is present, the grid cell read is i + 1.
            Dim i As Integer = 0
            Me.ToolStripStatusLabel2.Text = ""
            For Each cl As String In mFType.Split(",")
                If cl.ToLower = "number" Then
                    Dim ss As Single = 0
                    For x As Integer = 0 To DVData.RowCount - 1
                        If TBCheck.Checked = False Then
                            If IsNumeric(DVData.Rows(x).Cells(i).Value.ToString) Then
                                ' Values are added as Single and non-numeric cells are skipped.
                                ' For example, cells "1.5", "2" and "x" give 3.5, shown as "3.50".
                                ss = ss + CSng(DVData.Rows(x).Cells(i).Value.ToString)
                            End If
                        Else
                            If IsNumeric(DVData.Rows(x).Cells(i + 1).Value.ToString) Then
                                ss = ss + CSng(DVData.Rows(x).Cells(i + 1).Value.ToString)
                            End If
                        End If
                    Next
                    ' Only visible columns are reported, but the sum is computed first either way.
                    If DVData.Columns(If(TBCheck.Checked, i + 1, i)).Visible = True Then
                        If TBCheck.Checked = False Then
                            ' The header text is cached in the column's Tag on first use. Later
                            ' calls label the total with the Tag, even if the header text has
                            ' since changed.
                            If DVData.Columns(i).Tag Is Nothing Then
                                DVData.Columns(i).Tag = DVData.Columns(i).HeaderText
                                Me.ToolStripStatusLabel2.Text &= DVData.Columns(i).HeaderText & " 合计 : " & Format(ss, "0.00") & " "
                            Else
                                Me.ToolStripStatusLabel2.Text &= DVData.Columns(i).Tag.ToString & " 合计 : " & Format(ss, "0.00") & " "
                            End If
                        Else
                            If DVData.Columns(i + 1).Tag Is Nothing Then
                                DVData.Columns(i + 1).Tag = DVData.Columns(i + 1).HeaderText
                                Me.ToolStripStatusLabel2.Text &= DVData.Columns(i + 1).HeaderText & " 合计 : " & Format(ss, "0.00") & " "
                            Else
                                Me.ToolStripStatusLabel2.Text &= DVData.Columns(i + 1).Tag.ToString & " 合计 : " & Format(ss, "0.00") & " "
                            End If
                        End If
                    End If
                End If
                i = i + 1
            Next
        Catch ex As Exception
            ' A cell whose Value is Nothing throws on ToString and ends the loop. The status label
            ' keeps the totals added before that column.
            modFunction.ShowStandardError(ex, "getDataSum")
        End Try
    End Sub


    Private Sub DVData_CellClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVData.CellClick
        Try
            If e.RowIndex = -1 Then
                Dim colName As String = DVData.Columns(e.ColumnIndex).Name
                ' This repeats the tick toggling of DVData_CellClick. This handler is the one
                ' attached to DVData.CellClick.
                If colName = "√" Then
                    For i As Integer = 0 To DVData.Rows.Count - 1
                        DVData.Rows(i).Cells(0).Value = Not DVData.Rows(i).Cells("√").Value
                    Next
                End If
            Else
                Dim colName As String = DVData.Columns(e.ColumnIndex).Name
                If colName = "√" Then
                    DVData.Rows(e.RowIndex).Cells("√").Value = Not DVData.Rows(e.RowIndex).Cells("√").Value
                End If
            End If
            If e.ColumnIndex = 0 Then
                If DVData.CurrentCell.Value.ToString = "False" Then
                End If
            End If
            Select Case mUIID
                ''For 工时管理(刀号归口)
                Case "1.4.1"
                    ' In this mode a group header cell's Tag is "sign|count", such as "+|3".
                    ' Clicking "+" flips it to "-" in both Tag and text and hides the next 3 rows.
                    ' Clicking again flips it back and shows them.
                    If DVData.CurrentCell.Tag Is Nothing = False Then
                        Dim jj As Integer = DVData.CurrentCell.RowIndex
                        Dim aa() As String = DVData.CurrentCell.Tag.ToString.Split("|")
                        If aa(0) = "+" Then
                            DVData.CurrentCell.Tag = DVData.CurrentCell.Tag.ToString.Replace("+", "-")
                            DVData.CurrentCell.Value = DVData.CurrentCell.Value.ToString.Replace("+", "-")
                            For i As Integer = 0 To CInt(aa(1)) - 1
                                ' The rows to hide are counted from the clicked row downward. A
                                ' count that runs past the last row throws and is reported by the
                                ' handler's error message.
                                DVData.Rows(jj + i + 1).Visible = False
                            Next
                        Else
                            DVData.CurrentCell.Tag = DVData.CurrentCell.Tag.ToString.Replace("-", "+")
                            DVData.CurrentCell.Value = DVData.CurrentCell.Value.ToString.Replace("-", "+")
                            For i As Integer = 0 To CInt(aa(1)) - 1
                                DVData.Rows(jj + i + 1).Visible = True
                            Next
                        End If
                    End If
                Case "1.4.3.1"

                Case Else
                    If TBModify.Checked = True Then
                        If Panel3.Visible Then
                            ' The column that supplies the key value is named by
                            ' TableLayoutPanel3's Tag, passed through getNowLangValue. The current
                            ' row's value in that column is then handed to getModifyValue to fill
                            ' the panel.
                            getModifyValue(TableLayoutPanel3, DVData.Rows(DVData.CurrentCell.RowIndex).Cells(getNowLangValue(TableLayoutPanel3.Tag.ToString)).Value.ToString)
                        End If
                        Me.LinkLabelQuery.Enabled = True
                    Else
                        Me.LinkLabelQuery.Enabled = True
                    End If
            End Select
        Catch ex As Exception
            modFunction.ShowStandardError(ex, "")
        End Try
    End Sub

    Private Sub DVData_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVData.CellDoubleClick
        Try
            ' Double-clicking a header does nothing.
            If e.RowIndex = -1 Then Exit Sub

            Select Case mUIID
                Case "1.2.2.4"
                    ' In this screen a double-clicked data row sets booOK and closes the form.
                    booOK = True
                    Me.Close()
                Case Else
                    Dim billFromNo As String = ""
                    Try
                        ' A grid without a "单号" column, or with an empty cell there, throws here.
                        ' The exception is swallowed, billFromNo stays empty and nothing is
                        ' opened.
                        billFromNo = DVData.Rows(DVData.CurrentCell.RowIndex).Cells("单号").Value.ToString
                    Catch ex As Exception

                    End Try

                    If billFromNo <> "" Then
                        show_billFromNo(billFromNo)
                    End If
            End Select
        Catch ex As Exception
            modFunction.ShowStandardError(ex, "")
        End Try
    End Sub

    Public Sub getQueryConntrols()
        ' Configuration rows for this screen come ordered by BQ_INDEX, and that order sets the
        ' fields' positions in the panel. Quotes in mUIID are doubled so it stays a single SQL
        ' literal.
        Dim strY As String = "select * from VBQUERY_ASS where BQ_UIID='" & Replace(mUIID, "'", "''") & "' order by BQ_INDEX"
        Dim ds As DataSet = AppDB.getDataSet(sysParams, strY, G_WS)
        Dim makeColumns As Integer = 0
        Dim strVBQUERY_ASS As String = ""
        ' A null data set leaves the panel untouched. Zero rows shows a message and hides the
        ' panel.
        If ds Is Nothing = False Then
            If ds.Tables(0).Rows.Count > 0 Then
                ' The panel lays out three fields per row, and up to three fields use one row.
                ' Above that, the row count is count \ 3, plus one when count Mod 3 = 1 or count Mod
                ' 3 = 2. For example, 4 or 5 fields give 2 rows, 6 gives 2, and 7 gives 3.
                Dim columnlen As Integer = 1
                If ds.Tables(0).Rows.Count > 3 Then
                    columnlen = ds.Tables(0).Rows.Count \ 3
                    If ds.Tables(0).Rows.Count Mod 3 = 1 Then
                        columnlen = columnlen + 1
                    ElseIf ds.Tables(0).Rows.Count Mod 3 = 2 Then
                        columnlen = columnlen + 1
                    End If
                    ' The designer's single row style is replaced by columnlen equal percentage
                    ' rows. With 7 fields that gives 3 rows of about 33.3% each.
                    Me.TableLayoutPanel3.RowStyles.RemoveAt(0)
                    Me.TableLayoutPanel3.RowCount = columnlen
                    For i As Integer = 1 To columnlen
                        Me.TableLayoutPanel3.RowStyles.Add(New RowStyle(SizeType.Percent, CSng(100 / columnlen)))
                    Next

                End If

                Dim dr As DataRow = ds.Tables(0).Rows(0)

                For Each dr In ds.Tables(0).Rows
                    ' Every control's Tag carries 11 pipe-separated settings in a fixed order,
                    ' from BQ_FIELD through BD_FPARENT. Code that reads these Tags relies on that
                    ' order.
                    strVBQUERY_ASS = dr("BQ_FIELD").ToString & "|"
                    strVBQUERY_ASS &= dr("BQ_FIELD_TYPE").ToString & "|"
                    strVBQUERY_ASS &= dr("BQ_COMPARE").ToString & "|"
                    strVBQUERY_ASS &= dr("BQ_CONTROL_TYPE").ToString & "|"
                    strVBQUERY_ASS &= dr("BQ_DATA_TYPEID").ToString & "|"
                    strVBQUERY_ASS &= dr("BD_TABLE").ToString & "|"
                    strVBQUERY_ASS &= dr("BD_FVALUE").ToString & "|"
                    strVBQUERY_ASS &= dr("BD_FNAME").ToString & "|"
                    strVBQUERY_ASS &= dr("BD_QUERY").ToString & "|"
                    strVBQUERY_ASS &= dr("BD_DEFAULT").ToString & "|"
                    strVBQUERY_ASS &= dr("BD_FPARENT").ToString
                    ' Range fields are the DateTime or TextBox rows whose BQ_COMPARE contains ">"
                    ' or "<". Their label is used as configured, while every other field gets a
                    ' trailing "：".
                    If dr("BQ_CONTROL_TYPE").ToString = "DateTime" Or dr("BQ_CONTROL_TYPE").ToString = "TextBox" Then
                        If dr("BQ_COMPARE").ToString.IndexOf(">") > -1 Then
                            ' The label name joins the field name and the field's position, such
                            ' as "QTY-4", so a field listed twice still gets distinct names.
                            make_Label(makeColumns, dr("BQ_LANG_GB").ToString, dr("BQ_FIELD").ToString & "-" & makeColumns.ToString, "Q", Me.TableLayoutPanel3, "Y", "")
                        ElseIf dr("BQ_COMPARE").ToString.IndexOf("<") > -1 Then
                            make_Label(makeColumns, dr("BQ_LANG_GB").ToString, dr("BQ_FIELD").ToString & "-" & makeColumns.ToString, "Q", Me.TableLayoutPanel3, "Y", "")
                        Else
                            make_Label(makeColumns, dr("BQ_LANG_GB").ToString & "：", dr("BQ_FIELD").ToString & "-" & makeColumns.ToString, "Q", Me.TableLayoutPanel3, "Y", "")
                        End If
                    Else
                        make_Label(makeColumns, dr("BQ_LANG_GB").ToString & "：", dr("BQ_FIELD").ToString & "-" & makeColumns.ToString, "Q", Me.TableLayoutPanel3, "Y", "")
                    End If
                    Select Case dr("BQ_CONTROL_TYPE").ToString
                        Case "TextBox"
                            Dim tbx As New TextBox
                            ' Control names are a type prefix plus the field position, for example
                            ' "UITB0" or "UIDT5". A BQ_CONTROL_TYPE not listed below adds only the
                            ' label.
                            tbx.Name = "UITB" & makeColumns.ToString
                            tbx.Tag = strVBQUERY_ASS
                            tbx.Text = dr("BD_DEFAULT").ToString
                            Me.TableLayoutPanel3.Controls.Add(tbx)
                        Case "CombBox"
                            Dim cmb As New ComboBox
                            cmb.Name = "UICB" & makeColumns.ToString
                            cmb.Tag = strVBQUERY_ASS
                            cmb.Text = dr("BD_DEFAULT").ToString
                            Me.TableLayoutPanel3.Controls.Add(cmb)
                        Case "SupperCombBox"
                            Dim cmb As New PowerComboBox()
                            cmb.Name = "UISC" & makeColumns.ToString
                            cmb.Tag = strVBQUERY_ASS
                            cmb.Text = dr("BD_DEFAULT").ToString
                            Me.TableLayoutPanel3.Controls.Add(cmb)
                        Case "ComboTree"
                            Dim cmb As New ComboBoxTreeView()
                            cmb.Name = "UICT" & makeColumns.ToString
                            cmb.Tag = strVBQUERY_ASS
                            cmb.Text = dr("BD_DEFAULT").ToString
                            Me.TableLayoutPanel3.Controls.Add(cmb)
                        Case "DateTime"
                            Dim dpk As New DateTimePicker
                            dpk.Name = "UIDT" & makeColumns.ToString
                            dpk.Tag = strVBQUERY_ASS
                            ' The picker starts unticked, so a date field does not filter until
                            ' the user ticks it. A default that is not a date leaves the picker's
                            ' own value.
                            dpk.ShowCheckBox = True
                            dpk.Checked = False
                            If IsDate(dr("BD_DEFAULT").ToString) Then dpk.Value = CDate(dr("BD_DEFAULT").ToString)
                            Me.TableLayoutPanel3.Controls.Add(dpk)
                        Case "CheckBox"
                            Dim chk As New CheckBox
                            chk.Name = "UICK" & makeColumns.ToString
                            chk.Tag = strVBQUERY_ASS
                            Try
                                ' A default that CBool cannot convert leaves the box unchecked.
                                chk.Checked = CBool(dr("BD_DEFAULT").ToString)
                            Catch ex As Exception
                            End Try
                            Me.TableLayoutPanel3.Controls.Add(chk)
                    End Select
                    makeColumns = makeColumns + 1
                    ' After every third field a blank label is added, except after the last field.
                    ' This appears to pad each row of the layout.
                    If makeColumns Mod 3 = 0 Then
                        If makeColumns <> ds.Tables(0).Rows.Count Then
                            make_Label(makeColumns, "", "", "Q", Me.TableLayoutPanel3, "Y", "")
                        End If

                    End If
                Next
                ' When the last row is only partly filled, one more blank label is added before
                ' the link label.
                If makeColumns Mod 3 <> 0 Then
                    make_Label(makeColumns + 1, "", "", "Q", Me.TableLayoutPanel3, "Y", "")
                End If
                Me.TableLayoutPanel3.Controls.Add(Me.LinkLabelNew)
                Me.LinkLabelNew.Dock = DockStyle.Left
                Me.LinkLabelNew.Visible = True
                If columnlen = 2 Then
                    ' Two rows get 29 per row, any other count gets 22, plus 80 in each case. One
                    ' row gives 102, two give 138 and three give 146.
                    Panel3.Height = columnlen * 29 + 80
                Else
                    Panel3.Height = columnlen * 22 + 80
                End If

                setControlsStyle(Me.TableLayoutPanel3)
            Else
                MsgBox("No Query Data Config!", MsgBoxStyle.Information, "info")
                Panel3.Visible = False
            End If
        End If

    End Sub


End Class
