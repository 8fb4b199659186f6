' Hosts a SpreadsheetGear WorkbookView in a dockable window and fills bill worksheets from
' per-sheet configuration strings. SetActiveWorkbook loads a file into the view. After that, each
' change of sheet tab re-reads that sheet's entry in mSheetConfig, blanks the configured input
' cells and writes default values such as the user, date and department. Every routine that
' touches the view takes its lock first and releases it in a Finally block, so the lock is freed
' even when the work throws. The remaining private routines each act on the active worksheet,
' selection or workbook set of the view passed in, and none of them call each other.
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports WeifenLuo.WinFormsUI

Partial Public Class frmBillExcell
    Inherits DockContent

    Friend WithEvents ComboBoxSheeet As System.Windows.Forms.ComboBox

    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YulanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Address of the cell that holds the bill number, taken from the sheet's default-value
    ''' configuration rather than a value that is written to the sheet.
    ''' </summary>
    Public mBillNoQY As String
    ''' <summary>
    ''' One configuration string per worksheet, indexed by sheet index; fields are separated by "▓",
    ''' and fields 9 and 11 are read as "label：value" pairs.
    ''' </summary>
    Public mSheetConfig As String()
    ''' <summary>
    ''' Last parsed selection field: "|"-separated entries of the form "address;key".
    ''' </summary>
    Public mSelectValue As String = ""
    ''' <summary>
    ''' Last parsed default-value field, in the same "address;key|address;key" layout.
    ''' </summary>
    Public mIniDataValue As String = ""
    ''' <summary>
    ''' While False, its default, a tab change clears the selection cells and refills the default
    ''' values; when True that step is skipped.
    ''' </summary>
    Private mBooMidify As Boolean


    Private Sub CloseallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallToolStripMenuItem.Click
        G_Main.CloseAllForm()
    End Sub

    Private Sub CloseallotherToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseallotherToolStripMenuItem.Click
        ' Tag must hold this form's identifier, because a Nothing Tag throws here before any form
        ' is closed.
        G_Main.CloseOtherForm(Me.Tag.ToString())
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub me_DockStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DockStateChanged
        ' A floating window is not kept: as soon as the form undocks to float, it is hidden,
        ' closed and disposed, and focus returns to the main form.
        If IsFloat Then
            G_Main.Focus()
            Me.Visible = False
            Me.Close()
            Me.Dispose()
            G_Main.Focus()
        End If
    End Sub


    Public Sub SetActiveWorkbook(ByVal sFile As String)

        WorkbookView.GetLock()
        Try
            ' The file is opened with the current UI culture, and the new workbook replaces
            ' whatever the view was showing; errors such as a missing file propagate after the
            ' lock is released.
            Dim workbook As IWorkbook = Factory.GetWorkbook(sFile, System.Globalization.CultureInfo.CurrentCulture)
            WorkbookView.ActiveWorkbook = workbook

        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Toggles the visibility of different UI elements.
    Private Sub SetWorkbookWindowInfo(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim windowInfo As IWorkbookWindowInfo = WorkbookView.ActiveWorkbookWindowInfo
            ' Each flag is inverted rather than set, so calling this twice restores the original
            ' layout.
            windowInfo.DisplayHorizontalScrollBar = Not windowInfo.DisplayHorizontalScrollBar
            windowInfo.DisplayVerticalScrollBar = Not windowInfo.DisplayVerticalScrollBar
            windowInfo.DisplayWorkbookTabs = Not windowInfo.DisplayWorkbookTabs
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Freezes the first two rows and the first column.
    Private Sub FreezePanes(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim windowInfo As IWorksheetWindowInfo
            windowInfo = WorkbookView.ActiveWorksheetWindowInfo
            windowInfo.ScrollRow = 0
            windowInfo.ScrollColumn = 0
            windowInfo.SplitRows = 2
            windowInfo.SplitColumns = 1
            windowInfo.FreezePanes = True
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Display gridlines.
    Private Sub DisplayGridlines(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim windowInfo As IWorksheetWindowInfo
            windowInfo = WorkbookView.ActiveWorksheetWindowInfo
            windowInfo.DisplayGridlines = True
            ' Turns gridlines on and also forces them to red, replacing any colour the sheet had.
            windowInfo.GridlineColor = System.Drawing.Color.Red
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    ''' <summary>
    ''' Flips row and column heading visibility on the active sheet; a second call undoes the first.
    ''' </summary>
    Private Sub ToggleHeadings(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim windowInfo As IWorksheetWindowInfo
            windowInfo = WorkbookView.ActiveWorksheetWindowInfo
            windowInfo.DisplayHeadings = Not windowInfo.DisplayHeadings
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    Private Sub WorkbookView_ActiveTabChanged(ByVal sender As Object, ByVal e As SpreadsheetGear.Windows.Forms.ActiveTabChangedEventArgs) Handles WorkbookView.ActiveTabChanged
        WorkbookView.GetLock()
        Try
            ' The sheet combo box is only kept in step with the tab when the right panel is shown,
            ' and its items must line up with sheet indexes for the assignment to succeed.
            If PanelRight.Visible = True Then
                ComboBoxSheeet.SelectedIndex = WorkbookView.ActiveSheet.Index
            End If

            Dim addressAndKey As String()

            Try
                ' Any parse failure below, such as an entry with fewer than 12 "▓" fields or a
                ' field without "：", is swallowed by the inner Catch, so the sheet is simply left
                ' as it is.
                If mSheetConfig Is Nothing = False Then
                    ' For example, if field 9 is "label：A3;x|B5;y", mSelectValue becomes
                    ' "A3;x|B5;y" and the loop below blanks A3 and B5.
                    mSelectValue = mSheetConfig(WorkbookView.ActiveSheet.Index).Split("▓")(9).Split("：")(1)
                    mIniDataValue = mSheetConfig(WorkbookView.ActiveSheet.Index).Split("▓")(11).Split("：")(1)

                    If mBooMidify = False Then
                        For Each ii As String In mSelectValue.Split("|")
                            ' Entries without ";" are ignored, so a trailing "|" or an empty field
                            ' causes no cell access.
                            If ii.IndexOf(";") > -1 Then
                                WorkbookView.ActiveWorksheet.Cells(ii.Split(";")(0)).Value = ""
                            End If
                        Next

                        For Each i As String In mIniDataValue.Split("|")
                            If i.IndexOf(";") > -1 Then
                                addressAndKey = i.Split(";")
                                ' The key chooses the default: the current user name, today's date
                                ' as yyyy-MM-dd text, or the department name; the bill-number key
                                ' only records the address in mBillNoQY and writes nothing to the
                                ' sheet.
                                Select Case addressAndKey(1)
                                    Case "提单人"
                                        WorkbookView.ActiveWorksheet.Cells(addressAndKey(0)).Value = G_USER_NAME
                                    Case "提单日期"
                                        WorkbookView.ActiveWorksheet.Cells(addressAndKey(0)).Value = Format(Now, "yyyy-MM-dd")
                                    Case "提单人部门"
                                        WorkbookView.ActiveWorksheet.Cells(addressAndKey(0)).Value = G_DEPT_NAME
                                    Case "单据号"
                                        Me.mBillNoQY = addressAndKey(0)
                                End Select
                            End If
                        Next
                    End If

                End If
            Catch ex As Exception
            End Try


        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Merges all the selected cells.
    Private Sub MergeCells(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim selection As IRange = WorkbookView.RangeSelection
            ' The merge keeps the whole selection as one cell. It is then centred both ways and
            ' its content is overwritten with fixed text, and any failure is shown in a message
            ' box instead of being thrown.
            selection.Merge()
            selection.HorizontalAlignment = HAlign.Center
            selection.VerticalAlignment = VAlign.Center
            selection.Value = "Merged Cells"
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SpreadsheetGear")
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    Private Sub SetNumberFormat(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim range As IRange = WorkbookView.ActiveWorksheet.Cells("A1:A9")

            ' The same number goes into all nine cells, so each row below shows how one format
            ' renders an identical value.
            range.Formula = "1234.5678"

            range(0, 0).NumberFormat = "General"
            range(1, 0).NumberFormat = "0"
            range(2, 0).NumberFormat = "$#,##0.00_);($#,##0.00)"
            range(3, 0).NumberFormat = "m/d/yyyy"
            range(4, 0).NumberFormat = "h:mm AM/PM"
            range(5, 0).NumberFormat = "0.00%"
            range(6, 0).NumberFormat = "# ??/??"
            range(7, 0).NumberFormat = "0.00E+00"
            ' The text format is applied before writing, so "00123456" is stored as text with its
            ' leading zeros; reversing these two lines would store the number 123456.
            range(8, 0).NumberFormat = "@"
            range(8, 0).Formula = "00123456"

            range.Columns.AutoFit()

        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Adds a linked list validation to cell K1.
    Private Sub AddValidationListLinked(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim range As SpreadsheetGear.IRange

            ' The list source in L3:L5 is filled first, and the validation below refers to that
            ' range, so changing these cells changes the dropdown choices.
            range = WorkbookView.ActiveWorksheet.Cells("L3:L5")
            range(0, 0).Formula = "Cold"
            range(1, 0).Formula = "Warm"
            range(2, 0).Formula = "Hot"

            range = WorkbookView.ActiveWorksheet.Cells("K1")

            ' The list type ignores the Between operator; the Information style lets the user keep
            ' a value that is not in the list.
            range.Validation.Add(SpreadsheetGear.ValidationType.List, SpreadsheetGear.ValidationAlertStyle.Information, SpreadsheetGear.ValidationOperator.Between, "=L3:L5", Nothing)
            ' Select the range which also give it the input focus
            range.Select()
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    Private Sub AddValidationListValues(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim range As IRange
            ' Add validation with literal list values of "Red","Green" and "Blue" (without quotes)
            range = WorkbookView.ActiveWorksheet.Cells("C1")
            ' A comma-separated literal becomes the dropdown items, and the Warning style asks the
            ' user before it accepts a value that is not listed.
            range.Validation.Add(ValidationType.List, ValidationAlertStyle.Warning, ValidationOperator.Between, "Red,Green,Blue", Nothing)
            range.Select()
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Create some datalists
    Private Sub FillDataSeries(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim cells As IRange = WorkbookView.ActiveWorksheet.Cells
            ' A2:A13 - Days of the week.
            cells("A2:A13").DataSeries(True, DataSeriesType.AutoFill, DataSeriesDate.Day, 1, 1, False)
            ' B2:B13 - Chronological by day.
            cells("B2:B13").DataSeries(True, DataSeriesType.Chronological, DataSeriesDate.Day, 1, Double.MaxValue, False)
            ' C2:C13 - Dates of the week. 2005-01-03 etc.
            cells("C2:C13").DataSeries(True, DataSeriesType.Chronological, DataSeriesDate.Weekday, 1, Double.MaxValue, False)
            ' D2:D13 - year 2006, 2007, 2008.
            cells("D2:D13").DataSeries(True, DataSeriesType.Chronological, DataSeriesDate.Year, 1, Double.MaxValue, False)
            ' E2:E13 - exponential
            cells("E2:E13").DataSeries(True, DataSeriesType.Growth, DataSeriesDate.Day, 1, Double.MaxValue, False)
            ' F2:F13 - Trends
            cells("F2:F13").DataSeries(True, DataSeriesType.Growth, DataSeriesDate.Day, 1, 1, True)
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Selects the next cell containing "Text" if one is found.
    Private Sub FindNext(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            ' The search starts after the active cell, goes row by row, matches "Text" anywhere in
            ' a cell value without regard to case, and returns Nothing when there is no hit.
            Dim result As IRange = WorkbookView.ActiveWorksheet.Cells.Find("Text", WorkbookView.ActiveCell, FindLookIn.Values, LookAt.Part, SearchOrder.ByRows, SearchDirection.Next, False)
            If Not (result Is Nothing) Then
                result.Select()
            Else
                MessageBox.Show("No match was found.", "SpreadsheetGear")
            End If
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Replaces cell text
    Private Sub ReplaceSample(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim range As IRange = WorkbookView.ActiveWorksheet.Cells
            ' LookAt.Whole replaces only cells whose entire content is "Text", so a cell such as
            ' "Some Text" is left alone; the returned count drives the message below.
            Dim replaceCnt As Integer = range.Replace("Text", "New Text", LookAt.Whole, SearchOrder.ByRows, False)
            If replaceCnt = 0 Then
                MessageBox.Show("No cells were replaced.", "SpreadsheetGear")
            End If
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    'Demonstrates locking cells and protecting the worksheet. 
    Private Sub SetLocked(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim worksheet As IWorksheet = WorkbookView.ActiveWorksheet

            ' Setup only runs on an unprotected sheet, so a second call just gives the view focus
            ' again.
            If Not worksheet.ProtectContents Then
                Dim cells As IRange = worksheet.Cells
                cells("A1").Value = "Row 1 is not locked - you can edit this cell."
                cells("A2").Value = "All other rows are locked - you cannot edit this cell."
                cells("A1:A2").Columns.AutoFit()

                Dim row1 As IRange = cells("1:1")
                ' Row 1 must be unlocked before protection is switched on, because the Locked flag
                ' only takes effect once the sheet is protected.
                row1.Locked = False  ' Unlock cells on row 1.
                worksheet.ProtectContents = True  ' Protect the worksheet
            End If

            WorkbookView.Focus()

        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    Private Sub SetValueFromArray(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try

            Dim range As IRange = WorkbookView.ActiveWorksheet.Cells("A1:J100")
            Dim rowCount As Integer = range.RowCount
            Dim colCount As Integer = range.ColumnCount
            ' VB array bounds are upper limits, so this array has rowCount + 1 rows and colCount +
            ' 1 columns; the loops fill indexes 0 to count - 1.
            Dim values(rowCount, colCount) As Object

            Dim row As Integer

            For row = 0 To rowCount - 1
                Dim col As Integer

                For col = 0 To colCount - 1
                    ' Format your cell value from row and col.
                    values(row, col) = "Cell=" + range.WorkbookSet.GetAddress(row, col)
                Next col
            Next row

            ' The whole block is written in one assignment instead of a call per cell.
            range.Value = values
            range.Columns.AutoFit()
            WorkbookView.Focus()
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    Private Sub RunReport1(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            Dim workbook As IWorkbook = WorkbookView.ActiveWorkbook
            Dim worksheet As IWorksheet = workbook.Worksheets(0)
            Dim cells As IRange = worksheet.Cells
            worksheet.Name = "2006 Sales"
            cells("B1").Formula = "North"
            cells("C1").Formula = "South"
            cells("D1").Formula = "East"
            cells("E1").Formula = "West"
            cells("B1:E1").HorizontalAlignment = SpreadsheetGear.HAlign.Center
            Dim quarter As Integer = 1
            ' Writes Q1 to Q4 into A2:A5, next to the region headers in B1:E1.
            For Each cellA As IRange In cells("A2:A5")
                cellA.Formula = "Q" + quarter.ToString()
                quarter += 1
            Next cellA
            ' The indexes are zero-based first row, column, last row and column, which gives
            ' B2:E5, the 4×4 block under the headers and to the right of the quarter labels.
            Dim cellsBCDE As IRange = cells(1, 1, 4, 4)
            ' RAND is volatile, so these figures change on every recalculation.
            cellsBCDE.Formula = "=RAND() * 10000"
            cellsBCDE.NumberFormat = "$#,##0_);($#,##0)"
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    ' Names the first worksheet after the dataset and places each (top level) table of the dataset below the previous one on it.
    Private Sub RunReport(ByRef WorkbookView As WorkbookView)
        WorkbookView.GetLock()
        Try
            ' Load dataset from an XML file.
            Dim ds As DataSet = New DataSet
            ' Both the XML file and the template below are opened by relative path, so they are
            ' resolved against the process's current directory.
            ds.ReadXml("nfl.xml")

            Dim workbookSet As IWorkbookSet = WorkbookView.ActiveWorkbookSet
            ' Every workbook already open in the view's set is closed before the report workbook
            ' and template are opened in that set.
            workbookSet.Workbooks.Close()

            ' Add workbook and load a template.
            Dim workbook As IWorkbook = workbookSet.Workbooks.Add
            Dim templateWorkbook As IWorkbook = workbookSet.Workbooks.Open("nfltemplate.xls")
            ' Get a range representing our template.
            ' If there was no template we could just create it ourselves 
            Dim templateRange As IRange = templateWorkbook.Names("NFLDivisionFormat").RefersToRange
            Dim rowCount As Integer = templateRange.RowCount
            Dim colCount As Integer = templateRange.ColumnCount

            Dim worksheet As IWorksheet = workbook.Worksheets(0)
            worksheet.WindowInfo.DisplayGridlines = False
            worksheet.Name = ds.DataSetName
            ' Start our first table at the 1 index.
            Dim row As Integer = 1
            ' Tables are arranged in a single column.
            Dim col As Integer = 1

            Dim dataTable As DataTable
            For Each dataTable In ds.Tables
                ' Get a range the size of this table starting at row, col.
                Dim tableRange As IRange = worksheet.Cells(row, col, row + rowCount - 1, col + colCount - 1)
                ' Use the template for the headers and column widths
                templateRange.Copy(tableRange)
                ' Paste the cell formatting once more for the first table.
                If row = 1 Then
                    templateRange.Copy(tableRange, PasteType.Formats)
                End If
                ' Set this worksheet's cell to the table name. Better
                ' would be le a nice heading but this is a demo.
                worksheet.Cells(row, col).Formula = dataTable.TableName()
                ' Define a reference name for this table using the 
                ' table name, making sure there are no spaces.
                Dim name As IName = workbook.Names.Add(dataTable.TableName.Replace(" ", ""), "=" + tableRange.Address())
                ' Copy the tables data starting one
                ' row below the header row.
                worksheet.Cells(row + 1, col, row + 3, col).CopyFromDataTable(dataTable, SpreadsheetGear.Data.SetDataFlags.NoColumnHeaders)

                ' Pick the spot the next table starts based on the row
                ' just after this one.
                Dim refersToRange As SpreadsheetGear.IRange = name.RefersToRange()
                ' Row is zero-based, so a 5-row template placed at row 1 spans rows 1–5 and the
                ' next table starts at 1 + 5 + 1 = 7, leaving one blank row between blocks.
                row = refersToRange.Row + refersToRange.RowCount + 1
            Next dataTable
            ' The template workbook is closed once every table has been copied, so only the new
            ' report workbook stays open in the set.
            templateWorkbook.Close()

        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub


End Class
