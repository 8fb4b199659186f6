' Stand-in for SpreadsheetGear.Windows.Forms: the WorkbookView control (the active worksheet's cells in a grid,
' sheet tabs below, selection and tab events, printing) and its event arguments.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Linq
Imports System.Threading
Imports System.Windows.Forms
Imports NPOI.SS.Util
Imports NP = NPOI.SS.UserModel

Namespace Windows.Forms

    Public Class RangeSelectionChangedEventArgs
        Inherits EventArgs

        Private ReadOnly _range As IRange

        Friend Sub New(range As IRange)
            _range = range
        End Sub

        Public ReadOnly Property RangeSelection As IRange
            Get
                Return _range
            End Get
        End Property
    End Class

    Public Class ActiveTabChangedEventArgs
        Inherits EventArgs

        Friend Sub New()
        End Sub
    End Class

    Public Class WorkbookView
        Inherits UserControl

        Public Event RangeSelectionChanged(sender As Object, e As RangeSelectionChangedEventArgs)
        Public Event ActiveTabChanged(sender As Object, e As ActiveTabChangedEventArgs)

        Private ReadOnly _grid As New DataGridView()
        Private ReadOnly _tabs As New ToolStrip()
        Private ReadOnly _lock As New Object()
        Private _depth As Integer
        Private _set As WorkbookSet
        Private _syncing As Boolean
        Private _lastSelection As String
        Private _tabsKey As String
        Private _merged As New List(Of CellRangeAddress)
        Private _editing As New Point(-1, -1)
        Private _dragFrom As New Point(-1, -1)
        Private _dragRect As Rectangle
        Private _selectionPending As Boolean

        Public Sub New()
            _set = New WorkbookSet(CultureInfo.CurrentCulture)
            _set.Workbooks.Add()
            With _grid
                .Dock = DockStyle.Fill
                .VirtualMode = True
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .AllowUserToResizeRows = False
                .SelectionMode = DataGridViewSelectionMode.CellSelect
                .RowHeadersWidth = 50
                .BackgroundColor = SystemColors.Window
                .GridColor = Color.LightGray
                .DefaultCellStyle.SelectionBackColor = Color.FromArgb(200, 220, 245)
                .DefaultCellStyle.SelectionForeColor = Color.Black
            End With
            _tabs.Dock = DockStyle.Bottom
            _tabs.GripStyle = ToolStripGripStyle.Hidden
            Controls.Add(_grid)
            Controls.Add(_tabs)
            AddHandler _grid.CellValueNeeded, AddressOf GridValueNeeded
            AddHandler _grid.CellValuePushed, AddressOf GridValuePushed
            AddHandler _grid.CellBeginEdit, AddressOf GridBeginEdit
            AddHandler _grid.CellEndEdit, AddressOf GridEndEdit
            AddHandler _grid.CellPainting, AddressOf GridPainting
            AddHandler _grid.SelectionChanged, AddressOf GridSelectionChanged
            AddHandler _grid.CellMouseDown, AddressOf GridMouseDown
            AddHandler _grid.CellMouseMove, AddressOf GridMouseMove
            AddHandler _grid.MouseUp, AddressOf GridMouseUp
            AddHandler _grid.ColumnWidthChanged, AddressOf GridColumnWidthChanged
            RefreshView()
        End Sub

        ' Kept as given; the designer's serialized workbook set is not read.
        Public Property WorkbookSetState As String

        Private ReadOnly Property Book As Workbook
            Get
                Return _set.Active
            End Get
        End Property

        Private ReadOnly Property Sheet As Worksheet
            Get
                Dim b = Book
                If b Is Nothing OrElse b.Book.NumberOfSheets = 0 Then Return Nothing
                Return b.SheetOf(b.Book.GetSheetAt(b.Book.ActiveSheetIndex))
            End Get
        End Property

        Public Property ActiveWorkbook As IWorkbook
            Get
                Return Book
            End Get
            Set(value As IWorkbook)
                Dim b = DirectCast(value, Workbook)
                _set = b.Owner
                _set.Activate(b)
                Touch()
            End Set
        End Property

        Public ReadOnly Property ActiveWorkbookSet As IWorkbookSet
            Get
                Return _set
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbookWindowInfo As IWorkbookWindowInfo
            Get
                Return Book
            End Get
        End Property

        Public Property ActiveWorksheet As IWorksheet
            Get
                Return Sheet
            End Get
            Set(value As IWorksheet)
                Dim ws = DirectCast(value, Worksheet)
                If ws.Owner IsNot Book Then ActiveWorkbook = ws.Owner
                ws.Owner.Book.SetActiveSheet(ws.Index)
                Touch()
            End Set
        End Property

        Public ReadOnly Property ActiveSheet As ISheet
            Get
                Return Sheet
            End Get
        End Property

        Public ReadOnly Property ActiveWorksheetWindowInfo As IWorksheetWindowInfo
            Get
                Return Sheet
            End Get
        End Property

        Public ReadOnly Property ActiveCell As IRange
            Get
                Dim ws = Sheet
                Return If(ws Is Nothing, Nothing, New Range(ws, ws.ActRow, ws.ActCol, ws.ActRow, ws.ActCol))
            End Get
        End Property

        Public ReadOnly Property RangeSelection As IRange
            Get
                Dim ws = Sheet
                Return If(ws Is Nothing, Nothing, New Range(ws, ws.SelR1, ws.SelC1, ws.SelR2, ws.SelC2))
            End Get
        End Property

        ' A re-entrant lock around workbook access; the grid shows the changes when the outermost lock is released.
        Public Sub GetLock()
            Monitor.Enter(_lock)
            _depth += 1
        End Sub

        Public Sub ReleaseLock()
            _depth -= 1
            Dim outermost = (_depth = 0)
            Monitor.Exit(_lock)
            If outermost Then RefreshView()
        End Sub

        Private Sub Touch()
            If _depth = 0 Then RefreshView()
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(e As EventArgs)
            _grid.ContextMenuStrip = ContextMenuStrip
            MyBase.OnContextMenuStripChanged(e)
        End Sub

        ' ---- showing the model ----

        Private Sub RefreshView()
            If InvokeRequired Then
                BeginInvoke(New MethodInvoker(AddressOf RefreshView))
                Return
            End If
            Dim b = Book, ws = Sheet
            _syncing = True
            Try
                RefreshTabs(b, ws)
                If ws Is Nothing Then
                    _grid.RowCount = 0
                    _grid.ColumnCount = 0
                    Return
                End If
                Dim sh = ws.Sheet
                Dim lastCol = 0
                For Each r As NP.IRow In sh
                    lastCol = Math.Max(lastCol, r.LastCellNum)
                Next
                _merged = sh.MergedRegions.ToList()
                For Each m In _merged
                    lastCol = Math.Max(lastCol, m.LastColumn + 1)
                Next
                Dim cols = Math.Min(Addresses.MaxColumn + 1, Math.Max(26, lastCol + 5))
                Dim rows = Math.Min(Addresses.MaxRow + 1, Math.Max(100, sh.LastRowNum + 21))
                Dim frozenCols = 0, frozenRows = 0
                Dim pane = sh.PaneInformation
                If pane IsNot Nothing AndAlso pane.IsFreezePane() Then
                    frozenCols = pane.VerticalSplitPosition
                    frozenRows = pane.HorizontalSplitPosition
                End If
                If _grid.ColumnCount <> cols Then _grid.ColumnCount = cols
                For c = 0 To cols - 1
                    Dim col = _grid.Columns(c)
                    col.HeaderText = CellReference.ConvertNumToColString(c)
                    col.SortMode = DataGridViewColumnSortMode.NotSortable
                    col.Width = Math.Max(5, CInt(sh.GetColumnWidthInPixels(c)))
                    col.Visible = Not sh.IsColumnHidden(c)
                    col.Frozen = c < frozenCols
                Next
                If _grid.RowCount <> rows Then _grid.RowCount = rows
                For r = 0 To rows - 1
                    Dim row = sh.GetRow(r), gridRow = _grid.Rows(r)
                    gridRow.HeaderCell.Value = (r + 1).ToString()
                    gridRow.Height = Math.Max(5, CInt(If(row Is Nothing, sh.DefaultRowHeightInPoints, row.HeightInPoints) * 96 / 72))
                    gridRow.Visible = row Is Nothing OrElse Not row.ZeroHeight
                    gridRow.Frozen = r < frozenRows
                Next
                _grid.ColumnHeadersVisible = sh.DisplayRowColHeadings
                _grid.RowHeadersVisible = sh.DisplayRowColHeadings
                _grid.CellBorderStyle = If(sh.DisplayGridlines, DataGridViewCellBorderStyle.Single, DataGridViewCellBorderStyle.None)
                _grid.GridColor = If(ws.GridColor.IsEmpty, Color.LightGray, ws.GridColor)
                _grid.ScrollBars = If(b.DisplayHorizontalScrollBar, ScrollBars.Horizontal, ScrollBars.None) Or If(b.DisplayVerticalScrollBar, ScrollBars.Vertical, ScrollBars.None)
                _tabs.Visible = b.DisplayWorkbookTabs
                ShowSelection(ws)
                _grid.Invalidate()
            Finally
                _syncing = False
            End Try
            If ws IsNot Nothing Then SelectionMayHaveChanged(ws)
        End Sub

        Private Sub RefreshTabs(b As Workbook, ws As Worksheet)
            Dim key = ""
            If b IsNot Nothing AndAlso ws IsNot Nothing Then
                For i = 0 To b.Book.NumberOfSheets - 1
                    key &= b.Book.GetSheetName(i) & "|" & b.Book.IsSheetHidden(i) & b.Book.IsSheetVeryHidden(i) & "|"
                Next
                key &= b.GetHashCode() & "|" & ws.Index
            End If
            If key = _tabsKey Then Return
            _tabsKey = key
            _tabs.Items.Clear()
            If b Is Nothing OrElse ws Is Nothing Then Return
            For i = 0 To b.Book.NumberOfSheets - 1
                If b.Book.IsSheetHidden(i) OrElse b.Book.IsSheetVeryHidden(i) Then Continue For
                Dim tab As New ToolStripButton(b.Book.GetSheetName(i)) With {.Tag = i, .Checked = (i = ws.Index)}
                If tab.Checked Then tab.Font = New Font(tab.Font, FontStyle.Bold)
                AddHandler tab.Click, AddressOf TabClick
                _tabs.Items.Add(tab)
            Next
        End Sub

        ' Puts the worksheet's selection into the grid when they differ.
        Private Sub ShowSelection(ws As Worksheet)
            Dim r2 = Math.Min(ws.SelR2, _grid.RowCount - 1), c2 = Math.Min(ws.SelC2, _grid.ColumnCount - 1)
            If GridSelection() = New Rectangle(ws.SelC1, ws.SelR1, c2 - ws.SelC1 + 1, r2 - ws.SelR1 + 1) AndAlso
               _grid.CurrentCell IsNot Nothing AndAlso _grid.CurrentCell.RowIndex = ws.ActRow AndAlso _grid.CurrentCell.ColumnIndex = ws.ActCol Then Return
            Try
                If ws.ActRow < _grid.RowCount AndAlso ws.ActCol < _grid.ColumnCount Then _grid.CurrentCell = _grid(ws.ActCol, ws.ActRow)
                _grid.ClearSelection()
                For r = ws.SelR1 To r2
                    For c = ws.SelC1 To c2
                        _grid(c, r).Selected = True
                    Next
                Next
            Catch ex As InvalidOperationException
                ' The cell is hidden; the grid keeps its own selection.
            End Try
        End Sub

        ' The bounding box of the grid's selected cells (X = column, Y = row).
        Private Function GridSelection() As Rectangle
            Dim cells = _grid.SelectedCells.Cast(Of DataGridViewCell)().ToList()
            If cells.Count = 0 Then
                If _grid.CurrentCell Is Nothing Then Return Rectangle.Empty
                cells.Add(_grid.CurrentCell)
            End If
            Dim c1 = cells.Min(Function(c) c.ColumnIndex), r1 = cells.Min(Function(c) c.RowIndex)
            Return New Rectangle(c1, r1, cells.Max(Function(c) c.ColumnIndex) - c1 + 1, cells.Max(Function(c) c.RowIndex) - r1 + 1)
        End Function

        Private Sub SelectionMayHaveChanged(ws As Worksheet)
            Dim key = Book.GetHashCode() & "|" & ws.Index & "|" & Addresses.Format(ws.SelR1, ws.SelC1, ws.SelR2, ws.SelC2) & "|" & ws.ActRow & "," & ws.ActCol
            If key = _lastSelection Then Return
            _lastSelection = key
            RaiseEvent RangeSelectionChanged(Me, New RangeSelectionChangedEventArgs(RangeSelection))
        End Sub

        ' ---- grid events ----

        Private Sub TabClick(sender As Object, e As EventArgs)
            _grid.EndEdit()
            GetLock()
            Try
                Book.Book.SetActiveSheet(CInt(DirectCast(sender, ToolStripItem).Tag))
            Finally
                ReleaseLock()
            End Try
            RaiseEvent ActiveTabChanged(Me, New ActiveTabChangedEventArgs())
        End Sub

        ' The grid reports a change for each cell it selects or clears; the selection is taken once they are done.
        Private Sub GridSelectionChanged(sender As Object, e As EventArgs)
            If _syncing OrElse _dragFrom.X >= 0 OrElse _selectionPending Then Return
            _selectionPending = True
            BeginInvoke(New MethodInvoker(AddressOf TakeGridSelection))
        End Sub

        Private Sub TakeGridSelection()
            _selectionPending = False
            Dim ws = Sheet
            If _syncing OrElse _dragFrom.X >= 0 OrElse ws Is Nothing OrElse _grid.CurrentCell Is Nothing Then Return
            Dim s = GridSelection()
            ws.SelR1 = s.Top : ws.SelC1 = s.Left : ws.SelR2 = s.Bottom - 1 : ws.SelC2 = s.Right - 1
            ws.ActRow = _grid.CurrentCell.RowIndex : ws.ActCol = _grid.CurrentCell.ColumnIndex
            SelectionMayHaveChanged(ws)
        End Sub

        Private Sub GridMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs)
            ' A right click ends an edit first, so the menu's commands find the cell's value in the model
            ' and the editor does not write its old text back over what they put there.
            If e.Button = MouseButtons.Right AndAlso _grid.IsCurrentCellInEditMode Then _grid.EndEdit()
            ' A right click selects the cell under it first, as in Excel.
            If e.Button = MouseButtons.Right AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Not _grid(e.ColumnIndex, e.RowIndex).Selected Then
                _grid.CurrentCell = _grid(e.ColumnIndex, e.RowIndex)
            End If
        End Sub

        ' Dragging with the left button selects from the cell where it began to the cell under the mouse
        ' (Mono's grid does not do this itself, and goes back to one cell when the button is released).
        Private Sub GridMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button <> MouseButtons.Left OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse _grid.CurrentCell Is Nothing OrElse _grid.IsCurrentCellInEditMode Then Return
            If _dragFrom.X < 0 Then _dragFrom = New Point(_grid.CurrentCell.ColumnIndex, _grid.CurrentCell.RowIndex)
            Dim target = Rectangle.FromLTRB(Math.Min(_dragFrom.X, e.ColumnIndex), Math.Min(_dragFrom.Y, e.RowIndex), Math.Max(_dragFrom.X, e.ColumnIndex) + 1, Math.Max(_dragFrom.Y, e.RowIndex) + 1)
            If target <> _dragRect Then
                _dragRect = target
                ShowDrag()
            End If
        End Sub

        Private Sub GridMouseUp(sender As Object, e As MouseEventArgs)
            If _dragFrom.X < 0 Then Return
            BeginInvoke(New MethodInvoker(Sub()
                                              ShowDrag()
                                              _dragFrom = New Point(-1, -1)
                                              _dragRect = Rectangle.Empty
                                          End Sub))
        End Sub

        Private Sub ShowDrag()
            Dim ws = Sheet
            ws.SelR1 = _dragRect.Top : ws.SelC1 = _dragRect.Left : ws.SelR2 = _dragRect.Bottom - 1 : ws.SelC2 = _dragRect.Right - 1
            ws.ActRow = _dragFrom.Y : ws.ActCol = _dragFrom.X
            _syncing = True
            Try
                ShowSelection(ws)
            Finally
                _syncing = False
            End Try
            SelectionMayHaveChanged(ws)
        End Sub

        Private Sub GridValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            Dim ws = Sheet
            If ws Is Nothing Then Return
            Dim cell = ws.CellAt(e.RowIndex, e.ColumnIndex, False)
            e.Value = If(_editing = New Point(e.ColumnIndex, e.RowIndex), ws.Owner.EntryText(cell), ws.Owner.Text(cell))
        End Sub

        Private Sub GridBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            Dim ws = Sheet
            ' Mono's grid starts an edit on a click at the current cell, a right click too; that one opens the menu.
            If (Control.MouseButtons And MouseButtons.Right) = MouseButtons.Right Then
                e.Cancel = True
                Return
            End If
            Dim cell = ws.CellAt(e.RowIndex, e.ColumnIndex, False)
            ' On a protected sheet only unlocked cells take input.
            If ws.Sheet.Protect AndAlso (cell Is Nothing OrElse cell.CellStyle.IsLocked) Then
                e.Cancel = True
                Return
            End If
            _editing = New Point(e.ColumnIndex, e.RowIndex)
        End Sub

        Private Sub GridEndEdit(sender As Object, e As DataGridViewCellEventArgs)
            _editing = New Point(-1, -1)
            _grid.InvalidateCell(e.ColumnIndex, e.RowIndex)
        End Sub

        Private Sub GridValuePushed(sender As Object, e As DataGridViewCellValueEventArgs)
            GetLock()
            Try
                Sheet.Cells(e.RowIndex, e.ColumnIndex).Formula = Convert.ToString(e.Value)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "SpreadsheetGear")
            Finally
                ReleaseLock()
            End Try
        End Sub

        Private Sub GridColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)
            If _syncing OrElse Sheet Is Nothing Then Return
            Sheet.Sheet.SetColumnWidth(e.Column.Index, Math.Min(255 * 256, e.Column.Width * 256 \ 7))
        End Sub

        ' Font and colours of a cell of the active sheet.
        Private Sub ApplyStyle(r As Integer, c As Integer, style As DataGridViewCellStyle)
            Dim ws = Sheet
            Dim cell = ws.CellAt(r, c, False)
            If cell Is Nothing Then Return
            Dim b = ws.Owner, st = cell.CellStyle, f = st.GetFont(b.Book)
            style.Font = b.GdiFont(f)
            Dim fore = b.ToColor(f.Color)
            If Not fore.IsEmpty Then style.ForeColor = fore
            If st.FillPattern = NP.FillPattern.SolidForeground Then
                Dim back = b.ToColor(st.FillForegroundColor)
                If Not back.IsEmpty Then style.BackColor = back
            End If
        End Sub

        Private Shared Function Alignment(cell As NP.ICell) As DataGridViewContentAlignment
            Dim st = cell.CellStyle
            Dim h = 0
            Select Case st.Alignment
                Case NP.HorizontalAlignment.Center, NP.HorizontalAlignment.CenterSelection : h = 1
                Case NP.HorizontalAlignment.Right : h = 2
                Case NP.HorizontalAlignment.General
                    Dim t = If(cell.CellType = NP.CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                    If t = NP.CellType.Numeric Then h = 2
            End Select
            Dim v = If(st.VerticalAlignment = NP.VerticalAlignment.Top, 0, If(st.VerticalAlignment = NP.VerticalAlignment.Center, 1, 2))
            Return CType(1 << (v * 4 + h), DataGridViewContentAlignment)
        End Function

        ' Cells are drawn here (Mono's grid leaves out the text of rows lower than its default): background,
        ' grid lines, the text formatted and aligned (a merged area's text over the whole area) and the cell's borders.
        Private Sub GridPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            Dim ws = Sheet
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse ws Is Nothing Then Return
            Dim g = e.Graphics, cb = e.CellBounds
            Dim m = _merged.FirstOrDefault(Function(a) a.IsInRange(e.RowIndex, e.ColumnIndex))
            Dim area = cb
            If m Is Nothing Then
                m = New CellRangeAddress(e.RowIndex, e.RowIndex, e.ColumnIndex, e.ColumnIndex)
            Else
                For c = m.FirstColumn To m.LastColumn
                    If c >= _grid.ColumnCount OrElse Not _grid.Columns(c).Visible Then Continue For
                    If c < e.ColumnIndex Then area.X -= _grid.Columns(c).Width
                    If c <> e.ColumnIndex Then area.Width += _grid.Columns(c).Width
                Next
                For r = m.FirstRow To m.LastRow
                    If r >= _grid.RowCount OrElse Not _grid.Rows(r).Visible Then Continue For
                    If r < e.RowIndex Then area.Y -= _grid.Rows(r).Height
                    If r <> e.RowIndex Then area.Height += _grid.Rows(r).Height
                Next
            End If
            Dim style As New DataGridViewCellStyle(e.CellStyle)
            ApplyStyle(m.FirstRow, m.FirstColumn, style)
            Dim selected = (e.State And DataGridViewElementStates.Selected) <> 0
            Using back As New SolidBrush(If(selected, style.SelectionBackColor, style.BackColor))
                g.FillRectangle(back, cb)
            End Using
            If _grid.CellBorderStyle <> DataGridViewCellBorderStyle.None Then
                Using p As New Pen(_grid.GridColor)
                    If e.ColumnIndex = m.LastColumn Then g.DrawLine(p, cb.Right - 1, cb.Top, cb.Right - 1, cb.Bottom - 1)
                    If e.RowIndex = m.LastRow Then g.DrawLine(p, cb.Left, cb.Bottom - 1, cb.Right - 1, cb.Bottom - 1)
                End Using
            End If
            ' An edit cancelled with Esc raises no CellEndEdit under Mono; it is over once the grid is out of edit mode.
            If _editing.X >= 0 AndAlso Not _grid.IsCurrentCellInEditMode Then _editing = New Point(-1, -1)
            Dim top = ws.CellAt(m.FirstRow, m.FirstColumn, False)
            If top IsNot Nothing AndAlso _editing <> New Point(e.ColumnIndex, e.RowIndex) Then
                Dim clip = g.Clip
                g.SetClip(cb)
                DrawText(g, ws.Owner.Text(top), style.Font, If(selected, style.SelectionForeColor, style.ForeColor), area, Alignment(top), top.CellStyle.WrapText)
                g.Clip = clip
            End If
            Dim cell = ws.CellAt(e.RowIndex, e.ColumnIndex, False)
            If cell IsNot Nothing Then DrawBorders(g, cb, cell.CellStyle, ws.Owner, m, e.RowIndex, e.ColumnIndex)
            e.Handled = True
        End Sub

        ' The cell's own borders; inside a merged area m only the area's outer edges are drawn.
        Private Shared Sub DrawBorders(g As Graphics, r As Rectangle, st As NP.ICellStyle, b As Workbook, m As CellRangeAddress, row As Integer, col As Integer)
            Dim line = Sub(kind As NP.BorderStyle, colorIndex As Short, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
                           If kind = NP.BorderStyle.None Then Return
                           Dim color = b.ToColor(colorIndex)
                           Dim thick = kind = NP.BorderStyle.Medium OrElse kind = NP.BorderStyle.Thick OrElse kind = NP.BorderStyle.Double
                           Using p As New Pen(If(color.IsEmpty, Color.Black, color), If(thick, 2, 1))
                               g.DrawLine(p, x1, y1, x2, y2)
                           End Using
                       End Sub
            If row = m.FirstRow Then line(st.BorderTop, st.TopBorderColor, r.Left, r.Top, r.Right - 1, r.Top)
            If row = m.LastRow Then line(st.BorderBottom, st.BottomBorderColor, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
            If col = m.FirstColumn Then line(st.BorderLeft, st.LeftBorderColor, r.Left, r.Top, r.Left, r.Bottom - 1)
            If col = m.LastColumn Then line(st.BorderRight, st.RightBorderColor, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
        End Sub

        Private Shared Sub DrawText(g As Graphics, text As String, font As Font, color As Color, area As RectangleF, align As DataGridViewContentAlignment, wrap As Boolean)
            Dim bit = CInt(Math.Log(CInt(align), 2))
            Using sf As New StringFormat(If(wrap, 0, StringFormatFlags.NoWrap)), brush As New SolidBrush(color)
                sf.Alignment = CType(bit Mod 4, StringAlignment)
                sf.LineAlignment = CType(bit \ 4, StringAlignment)
                sf.Trimming = StringTrimming.None
                g.DrawString(text, font, brush, RectangleF.Inflate(area, -2, -1), sf)
            End Using
        End Sub

        ' ---- printing ----

        Public Sub Print(what As Global.SpreadsheetGear.Drawing.Printing.PrintWhat, showDialog As Boolean)
            ' The what argument is not used here: every visible sheet's used cells are always
            ' printed, whereas SpreadsheetGear prints the part of the workbook that the PrintWhat
            ' value names.
            Using doc = MakeDocument()
                If showDialog Then
                    Using dlg As New PrintDialog() With {.Document = doc, .UseEXDialog = True}
                        If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    End Using
                End If
                doc.Print()
            End Using
        End Sub

        Public Sub PrintPreview(what As Global.SpreadsheetGear.Drawing.Printing.PrintWhat)
            ' As in Print, the what argument is ignored and the preview always shows every visible
            ' sheet, unlike SpreadsheetGear, which previews the part that the PrintWhat value
            ' names.
            Using doc = MakeDocument(), dlg As New PrintPreviewDialog() With {.Document = doc, .Width = 800, .Height = 600}
                dlg.ShowDialog(Me)
            End Using
        End Sub

        ' A page: a block of one sheet's cells.
        Private Class PageBlock
            Public Sheet As NP.ISheet
            Public R1, R2, C1, C2 As Integer
        End Class

        ' Prints every visible sheet's used cells, page by page (down, then across), in 1/100 inch units.
        Private Function MakeDocument() As PrintDocument
            Dim b = Book
            Dim doc As New PrintDocument() With {.DocumentName = "Workbook"}
            Dim pages As List(Of PageBlock) = Nothing
            Dim index = 0
            Dim colWidth As Func(Of NP.ISheet, Integer, Single) = Function(s, c) If(s.IsColumnHidden(c), 0, CSng(s.GetColumnWidthInPixels(c) * 100 / 96))
            Dim rowHeight As Func(Of NP.ISheet, Integer, Single) =
                Function(s, r)
                    Dim row = s.GetRow(r)
                    If row IsNot Nothing AndAlso row.ZeroHeight Then Return 0
                    Return CSng(If(row Is Nothing, s.DefaultRowHeightInPoints, row.HeightInPoints) * 100 / 72)
                End Function
            Dim bands = Function(first As Integer, last As Integer, size As Func(Of Integer, Single), room As Single)
                            Dim list As New List(Of Integer())
                            Dim start = first, used = 0.0F
                            For i = first To last
                                If used + size(i) > room AndAlso i > start Then
                                    list.Add({start, i - 1})
                                    start = i : used = 0
                                End If
                                used += size(i)
                            Next
                            list.Add({start, last})
                            Return list
                        End Function
            AddHandler doc.BeginPrint, Sub()
                                           pages = Nothing
                                           index = 0
                                       End Sub
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Dim bounds = e.MarginBounds
                    If pages Is Nothing Then
                        pages = New List(Of PageBlock)
                        For i = 0 To b.Book.NumberOfSheets - 1
                            If b.Book.IsSheetHidden(i) OrElse b.Book.IsSheetVeryHidden(i) Then Continue For
                            Dim s = b.Book.GetSheetAt(i)
                            ' The printed area ends at the last cell with contents, borders or a fill.
                            Dim lastRow = -1, lastCol = -1
                            For Each r As NP.IRow In s
                                For Each c In r.Cells
                                    Dim st = c.CellStyle
                                    If c.CellType <> NP.CellType.Blank OrElse st.FillPattern <> NP.FillPattern.NoFill OrElse st.BorderTop <> NP.BorderStyle.None OrElse
                                       st.BorderBottom <> NP.BorderStyle.None OrElse st.BorderLeft <> NP.BorderStyle.None OrElse st.BorderRight <> NP.BorderStyle.None Then
                                        lastRow = Math.Max(lastRow, c.RowIndex)
                                        lastCol = Math.Max(lastCol, c.ColumnIndex)
                                    End If
                                Next
                            Next
                            If lastRow < 0 Then Continue For
                            For Each m In s.MergedRegions
                                lastRow = Math.Max(lastRow, m.LastRow)
                                lastCol = Math.Max(lastCol, m.LastColumn)
                            Next
                            Dim sh = s
                            For Each cb In bands(0, lastCol, Function(c) colWidth(sh, c), bounds.Width)
                                For Each rb In bands(0, lastRow, Function(r) rowHeight(sh, r), bounds.Height)
                                    pages.Add(New PageBlock With {.Sheet = s, .R1 = rb(0), .R2 = rb(1), .C1 = cb(0), .C2 = cb(1)})
                                Next
                            Next
                        Next
                    End If
                    If pages.Count > 0 Then
                        ' Drawn on a 300 dpi picture of the page first: Mono's printer graphics leave out text
                        ' that is laid out in a rectangle or clipped.
                        Using picture As New Bitmap(bounds.Width * 3, bounds.Height * 3)
                            picture.SetResolution(100, 100)
                            Using pg = Graphics.FromImage(picture)
                                pg.ScaleTransform(3, 3)
                                pg.TranslateTransform(-bounds.Left, -bounds.Top)
                                DrawPage(pg, b, pages(index), bounds, colWidth, rowHeight)
                            End Using
                            e.Graphics.DrawImage(picture, bounds)
                        End Using
                    End If
                    index += 1
                    e.HasMorePages = index < pages.Count
                End Sub
            Return doc
        End Function

        Private Sub DrawPage(g As Graphics, b As Workbook, p As PageBlock, bounds As Rectangle, colWidth As Func(Of NP.ISheet, Integer, Single), rowHeight As Func(Of NP.ISheet, Integer, Single))
            Dim s = p.Sheet
            Dim xs(p.C2 - p.C1 + 1) As Single, ys(p.R2 - p.R1 + 1) As Single
            xs(0) = bounds.Left : ys(0) = bounds.Top
            For c = p.C1 To p.C2
                xs(c - p.C1 + 1) = xs(c - p.C1) + colWidth(s, c)
            Next
            For r = p.R1 To p.R2
                ys(r - p.R1 + 1) = ys(r - p.R1) + rowHeight(s, r)
            Next
            Dim merged = s.MergedRegions
            Dim texts As New List(Of Action)
            For r = p.R1 To p.R2
                Dim row = s.GetRow(r)
                For c = p.C1 To p.C2
                    Dim rect = RectangleF.FromLTRB(xs(c - p.C1), ys(r - p.R1), xs(c - p.C1 + 1), ys(r - p.R1 + 1))
                    If rect.Width <= 0 OrElse rect.Height <= 0 Then Continue For
                    If s.IsPrintGridlines Then g.DrawRectangle(Pens.LightGray, rect.X, rect.Y, rect.Width, rect.Height)
                    Dim cell = If(row Is Nothing, Nothing, row.GetCell(c))
                    If cell Is Nothing Then Continue For
                    Dim st = cell.CellStyle
                    If st.FillPattern = NP.FillPattern.SolidForeground Then
                        Dim back = b.ToColor(st.FillForegroundColor)
                        If Not back.IsEmpty Then
                            Using brush As New SolidBrush(back)
                                g.FillRectangle(brush, rect)
                            End Using
                        End If
                    End If
                    Dim area = rect
                    Dim rr = r, cc = c
                    Dim m = merged.FirstOrDefault(Function(a) a.IsInRange(rr, cc))
                    If m IsNot Nothing Then
                        If m.FirstRow <> r OrElse m.FirstColumn <> c Then area = RectangleF.Empty
                        If Not area.IsEmpty Then area = RectangleF.FromLTRB(rect.Left, rect.Top, xs(Math.Min(m.LastColumn, p.C2) - p.C1 + 1), ys(Math.Min(m.LastRow, p.R2) - p.R1 + 1))
                    End If
                    Dim f = st.GetFont(b.Book)
                    Dim fore = b.ToColor(f.Color)
                    Dim textCell = cell
                    If Not area.IsEmpty Then texts.Add(Sub() DrawText(g, b.Text(textCell), b.GdiFont(f), If(fore.IsEmpty, Color.Black, fore), area, Alignment(textCell), st.WrapText))
                    DrawBorders(g, Rectangle.Round(rect), st, b, If(m, New CellRangeAddress(r, r, c, c)), r, c)
                Next
            Next
            texts.ForEach(Sub(a) a())
        End Sub
    End Class
End Namespace
