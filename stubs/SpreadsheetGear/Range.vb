' Stand-in for SpreadsheetGear: IRange (a block of cells of one worksheet) with its validation, fonts and comments, over NPOI.
Imports System.Drawing
Imports System.Globalization
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.Util
Imports NP = NPOI.SS.UserModel

''' <summary>
''' Imitates a SpreadsheetGear cell range over an NPOI worksheet, with its coordinates normalised so
''' R1 ≤ R2 and C1 ≤ C2. Writes go through the owning Workbook's SetValue, SetEntry and StyleWith
''' helpers, and most of them end with Book.Changed(). Formatting is applied by swapping each cell's
''' style for a shared one found under a key string. FontImpl receives a callback from its owner,
''' either a range or a Comment, and applies each font change through it. Comment presents itself as
''' its own shape, text frame and characters.
''' </summary>
Friend Class Range
    Implements IRange, IValidation

    Friend ReadOnly Ws As Worksheet
    Friend ReadOnly R1, C1, R2, C2 As Integer

    Friend Sub New(ws As Worksheet, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
        If r1 < 0 OrElse c1 < 0 OrElse r2 > Addresses.MaxRow OrElse c2 > Addresses.MaxColumn Then Throw New ArgumentOutOfRangeException()
        Me.Ws = ws
        Me.R1 = Math.Min(r1, r2) : Me.R2 = Math.Max(r1, r2)
        Me.C1 = Math.Min(c1, c2) : Me.C2 = Math.Max(c1, c2)
    End Sub

    Private ReadOnly Property Book As Workbook
        Get
            Return Ws.Owner
        End Get
    End Property

    ' Every cell of the range, created where missing, row by row.
    Private Iterator Function AllCells() As IEnumerable(Of NP.ICell)
        For r = R1 To R2
            For c = C1 To C2
                Yield Ws.CellAt(r, c, True)
            Next
        Next
    End Function

    ' The cells of the range that exist, row by row.
    Private Function UsedCells() As List(Of NP.ICell)
        Dim list As New List(Of NP.ICell)
        For r = Math.Max(R1, Ws.Sheet.FirstRowNum) To Math.Min(R2, Ws.Sheet.LastRowNum)
            Dim row = Ws.Sheet.GetRow(r)
            If row Is Nothing Then Continue For
            list.AddRange(row.Cells.Where(Function(c) c.ColumnIndex >= C1 AndAlso c.ColumnIndex <= C2).OrderBy(Function(c) c.ColumnIndex))
        Next
        Return list
    End Function

    Private Sub Restyle(key As String, change As Action(Of NP.ICellStyle))
        For Each cell In AllCells()
            cell.CellStyle = Book.StyleWith(cell.CellStyle, key, change)
        Next
    End Sub

    Public Iterator Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        For r = R1 To R2
            For c = C1 To C2
                Yield New Range(Ws, r, c, r, c)
            Next
        Next
    End Function

    ' ---- sub-ranges, relative to the top-left cell of this range ----

    Public ReadOnly Property Item(address As String) As IRange Implements IRange.Item
        Get
            Dim a = Addresses.Parse(address)
            Return New Range(Ws, R1 + a(0), C1 + a(1), Math.Min(R1 + a(2), Addresses.MaxRow), Math.Min(C1 + a(3), Addresses.MaxColumn))
        End Get
    End Property

    Public ReadOnly Property Item(row As Integer, column As Integer) As IRange Implements IRange.Item
        Get
            Return New Range(Ws, R1 + row, C1 + column, R1 + row, C1 + column)
        End Get
    End Property

    Public ReadOnly Property Item(row1 As Integer, column1 As Integer, row2 As Integer, column2 As Integer) As IRange Implements IRange.Item
        Get
            Return New Range(Ws, R1 + row1, C1 + column1, R1 + row2, C1 + column2)
        End Get
    End Property

    Public ReadOnly Property Columns As IRange Implements IRange.Columns
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Address As String Implements IRange.Address
        Get
            Return Addresses.Format(R1, C1, R2, C2)
        End Get
    End Property

    Public ReadOnly Property Row As Integer Implements IRange.Row
        Get
            Return R1
        End Get
    End Property

    Public ReadOnly Property RowCount As Integer Implements IRange.RowCount
        Get
            Return R2 - R1 + 1
        End Get
    End Property

    Public ReadOnly Property ColumnCount As Integer Implements IRange.ColumnCount
        Get
            Return C2 - C1 + 1
        End Get
    End Property

    Public ReadOnly Property WorkbookSet As IWorkbookSet Implements IRange.WorkbookSet
        Get
            Return Book.Owner
        End Get
    End Property

    ' ---- contents ----

    ' One cell: its value. Several cells: an Object(,) of their values.
    Public Property Value As Object Implements IRange.Value
        Get
            If R1 = R2 AndAlso C1 = C2 Then Return Book.ValueOf(Ws.CellAt(R1, C1, False))
            Dim a(R2 - R1, C2 - C1) As Object
            For r = R1 To R2
                For c = C1 To C2
                    a(r - R1, c - C1) = Book.ValueOf(Ws.CellAt(r, c, False))
                Next
            Next
            Return a
        End Get
        Set(value As Object)
            Dim arr = TryCast(value, Array)
            If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                For r = 0 To Math.Min(R2 - R1, arr.GetUpperBound(0))
                    For c = 0 To Math.Min(C2 - C1, arr.GetUpperBound(1))
                        Book.SetValue(Ws.CellAt(R1 + r, C1 + c, True), arr.GetValue(r, c))
                    Next
                Next
            Else
                For Each cell In AllCells()
                    Book.SetValue(cell, value)
                Next
            End If
            Book.Changed()
        End Set
    End Property

    ' Set as a typed entry; a formula given to several cells is moved for each cell, as Excel does.
    Public WriteOnly Property Formula As String Implements IRange.Formula
        Set(value As String)
            Dim sheetIndex = Ws.Index
            For Each cell In AllCells()
                Dim text = value
                If text IsNot Nothing AndAlso text.Length > 1 AndAlso text.StartsWith("=") Then
                    text = "=" & Book.Shift(text.Substring(1), sheetIndex, cell.RowIndex - R1, cell.ColumnIndex - C1)
                End If
                Book.SetEntry(cell, text)
            Next
            Book.Changed()
        End Set
    End Property

    Public Property NumberFormat As String Implements IRange.NumberFormat
        Get
            Dim cell = Ws.CellAt(R1, C1, False)
            Return If(cell Is Nothing, "General", cell.CellStyle.GetDataFormatString())
        End Get
        Set(value As String)
            Dim index = Book.Book.CreateDataFormat().GetFormat(value)
            Restyle("fmt" & index, Sub(s) s.DataFormat = index)
        End Set
    End Property

    Public WriteOnly Property HorizontalAlignment As HAlign Implements IRange.HorizontalAlignment
        Set(value As HAlign)
            ' The given value is ignored and every cell is centred horizontally in this stub,
            ' whereas SpreadsheetGear applies the alignment that was passed.
            Restyle("h" & value, Sub(s) s.Alignment = NP.HorizontalAlignment.Center)
        End Set
    End Property

    Public WriteOnly Property VerticalAlignment As VAlign Implements IRange.VerticalAlignment
        Set(value As VAlign)
            ' The given value is ignored and every cell is centred vertically in this stub,
            ' whereas SpreadsheetGear applies the alignment that was passed.
            Restyle("v" & value, Sub(s) s.VerticalAlignment = NP.VerticalAlignment.Center)
        End Set
    End Property

    Public WriteOnly Property Locked As Boolean Implements IRange.Locked
        Set(value As Boolean)
            Restyle("lock" & value, Sub(s) s.IsLocked = value)
        End Set
    End Property

    Public ReadOnly Property Font As IFont Implements IRange.Font
        Get
            Return New FontImpl(Book, Sub(key, change)
                                          For Each cell In AllCells()
                                              Dim f = Book.FontWith(cell.CellStyle.GetFont(Book.Book), key, change)
                                              cell.CellStyle = Book.StyleWith(cell.CellStyle, "font" & f.Index, Sub(s) s.SetFont(f))
                                          Next
                                      End Sub)
        End Get
    End Property

    ' ---- comments ----

    Public ReadOnly Property Comment As IComment Implements IRange.Comment
        Get
            Dim cell = Ws.CellAt(R1, C1, False)
            If cell Is Nothing OrElse cell.CellComment Is Nothing Then Return Nothing
            Return New Comment(Book, cell.CellComment)
        End Get
    End Property

    Public Function AddComment(text As String) As IComment Implements IRange.AddComment
        Dim cell = Ws.CellAt(R1, C1, True)
        If cell.CellComment IsNot Nothing Then cell.RemoveCellComment()
        Dim drawing = If(Ws.Sheet.DrawingPatriarch, Ws.Sheet.CreateDrawingPatriarch())
        Dim c = drawing.CreateCellComment(drawing.CreateAnchor(0, 0, 0, 0, Math.Min(C1 + 1, 252), R1, Math.Min(C1 + 4, Addresses.MaxColumn), Math.Min(R1 + 4, Addresses.MaxRow)))
        c.String = New HSSFRichTextString(text)
        cell.CellComment = c
        Return New Comment(Book, c)
    End Function

    ' ---- validation (the range is its own IValidation) ----

    Public ReadOnly Property Validation As IValidation Implements IRange.Validation
        Get
            Return Me
        End Get
    End Property

    ' A list from a reference ("=Sheet!$A$2:$A$9") or from literal values ("Red,Green,Blue").
    Public Sub AddValidation(type As ValidationType, alertStyle As ValidationAlertStyle, validationOperator As ValidationOperator, formula1 As String, formula2 As String) Implements IValidation.Add
        ' In this stub the validation type, operator and formula2 are ignored and a list
        ' constraint is always built, whereas SpreadsheetGear creates the validation of the
        ' requested type. Any alert style other than Warning becomes NPOI's INFO style, so Stop is
        ' not kept.
        Dim helper = Ws.Sheet.GetDataValidationHelper()
        Dim f = If(formula1, "")
        Dim constraint = If(f.StartsWith("="), helper.CreateFormulaListConstraint(f.Substring(1)), helper.CreateExplicitListConstraint(f.Split(","c)))
        Dim dv = helper.CreateValidation(constraint, New CellRangeAddressList(R1, R2, C1, C2))
        dv.ErrorStyle = If(alertStyle = ValidationAlertStyle.Warning, NP.ERRORSTYLE.WARNING, NP.ERRORSTYLE.INFO)
        dv.ShowErrorBox = True
        dv.EmptyCellAllowed = True
        Ws.Sheet.AddValidationData(dv)
    End Sub

    ' Removes validation from the cells of this range; validations covering other cells too keep those.
    ' NPOI's RemoveDataValidation matches records loosely (not by cells or list), so all of the sheet's
    ' validations are removed and the ones to keep are added again.
    Public Sub Delete() Implements IValidation.Delete
        Dim mine As New CellRangeAddress(R1, R2, C1, C2)
        Dim all = Ws.Sheet.GetDataValidations()
        If Not all.Any(Function(dv) dv.Regions.CellRangeAddresses.Any(Function(a) a.Intersects(mine))) Then Return
        For Each dv In all
            Ws.Sheet.RemoveDataValidation(dv)
        Next
        Dim helper = Ws.Sheet.GetDataValidationHelper()
        For Each dv In all
            Dim rest As New CellRangeAddressList()
            For Each a In dv.Regions.CellRangeAddresses
                If Not a.Intersects(mine) Then
                    rest.AddCellRangeAddress(a)
                    Continue For
                End If
                Dim top = Math.Max(a.FirstRow, R1), bottom = Math.Min(a.LastRow, R2)
                If a.FirstRow < R1 Then rest.AddCellRangeAddress(New CellRangeAddress(a.FirstRow, R1 - 1, a.FirstColumn, a.LastColumn))
                If a.LastRow > R2 Then rest.AddCellRangeAddress(New CellRangeAddress(R2 + 1, a.LastRow, a.FirstColumn, a.LastColumn))
                If a.FirstColumn < C1 Then rest.AddCellRangeAddress(New CellRangeAddress(top, bottom, a.FirstColumn, C1 - 1))
                If a.LastColumn > C2 Then rest.AddCellRangeAddress(New CellRangeAddress(top, bottom, C2 + 1, a.LastColumn))
            Next
            If rest.CountRanges() = 0 Then Continue For
            Dim kept = helper.CreateValidation(dv.ValidationConstraint, rest)
            kept.ErrorStyle = dv.ErrorStyle
            kept.ShowErrorBox = dv.ShowErrorBox
            kept.EmptyCellAllowed = dv.EmptyCellAllowed
            kept.SuppressDropDownArrow = dv.SuppressDropDownArrow
            kept.ShowPromptBox = dv.ShowPromptBox
            If dv.ErrorBoxTitle IsNot Nothing OrElse dv.ErrorBoxText IsNot Nothing Then kept.CreateErrorBox(dv.ErrorBoxTitle, dv.ErrorBoxText)
            If dv.PromptBoxTitle IsNot Nothing OrElse dv.PromptBoxText IsNot Nothing Then kept.CreatePromptBox(dv.PromptBoxTitle, dv.PromptBoxText)
            Ws.Sheet.AddValidationData(kept)
        Next
    End Sub

    ' ---- operations ----

    Public Sub Merge() Implements IRange.Merge
        If R1 = R2 AndAlso C1 = C2 Then Return
        Ws.Sheet.AddMergedRegion(New CellRangeAddress(R1, R2, C1, C2))
        ' Only the top-left value is kept.
        For Each cell In UsedCells()
            If cell.RowIndex <> R1 OrElse cell.ColumnIndex <> C1 Then cell.SetBlank()
        Next
        Book.Changed()
    End Sub

    Public Sub [Select]() Implements IRange.Select
        Ws.SelR1 = R1 : Ws.SelC1 = C1 : Ws.SelR2 = R2 : Ws.SelC2 = C2
        Ws.ActRow = R1 : Ws.ActCol = C1
    End Sub

    ' Fits the width of each column of the range to the widest text of the range's cells in it.
    Public Sub AutoFit() Implements IRange.AutoFit
        Dim widest As New Dictionary(Of Integer, Integer)
        For Each cell In UsedCells()
            Dim w = TextRenderer.MeasureText(Book.Text(cell), Book.GdiFont(cell.CellStyle.GetFont(Book.Book))).Width
            Dim old = 0
            widest.TryGetValue(cell.ColumnIndex, old)
            widest(cell.ColumnIndex) = Math.Max(old, w)
        Next
        For Each kv In widest
            If kv.Value > 0 Then Ws.Sheet.SetColumnWidth(kv.Key, Math.Min(255 * 256, (kv.Value + 5) * 256 \ 7))
        Next
    End Sub

    Public Sub Copy(destination As IRange) Implements IRange.Copy
        CopyTo(DirectCast(destination, Range), False)
    End Sub

    Public Sub Copy(destination As IRange, pasteType As PasteType) Implements IRange.Copy
        ' The paste type is ignored in this stub and only formats are copied, whereas
        ' SpreadsheetGear pastes according to the PasteType given, for example values or
        ' everything.
        CopyTo(DirectCast(destination, Range), True)
    End Sub

    ' Copies this range's cells (contents and formats, or formats only) to the top-left of d.
    Private Sub CopyTo(d As Range, formatsOnly As Boolean)
        Dim target = d.Book
        For r = 0 To Math.Min(R2 - R1, Addresses.MaxRow - d.R1)
            For c = 0 To Math.Min(C2 - C1, Addresses.MaxColumn - d.C1)
                Dim s = Ws.CellAt(R1 + r, C1 + c, False)
                Dim t = d.Ws.CellAt(d.R1 + r, d.C1 + c, True)
                If s Is Nothing Then
                    t.CellStyle = target.Book.GetCellStyleAt(15)
                ElseIf target Is Book Then
                    t.CellStyle = s.CellStyle
                Else
                    t.CellStyle = target.StyleWith(s.CellStyle, "from" & Book.GetHashCode(), Nothing)
                End If
                If Not formatsOnly Then target.CopyContent(Book, s, t, d.R1 - R1, d.C1 - C1)
            Next
        Next
        target.Changed()
    End Sub

    ' Writes the table's rows (after a header row unless NoColumnHeaders) from the top-left cell on.
    Public Sub CopyFromDataTable(dataTable As System.Data.DataTable, flags As Data.SetDataFlags) Implements IRange.CopyFromDataTable
        Dim r = R1
        If (flags And Data.SetDataFlags.NoColumnHeaders) = 0 Then
            For j = 0 To dataTable.Columns.Count - 1
                Book.SetValue(Ws.CellAt(r, C1 + j, True), dataTable.Columns(j).ColumnName)
            Next
            r += 1
        End If
        For Each dr As System.Data.DataRow In dataTable.Rows
            For j = 0 To dataTable.Columns.Count - 1
                Book.SetValue(Ws.CellAt(r, C1 + j, True), dr(j))
            Next
            r += 1
        Next
        Book.Changed()
    End Sub

    ' Fills each column (columns = True) or each row of the range from the values it starts with.
    Public Sub DataSeries(columns As Boolean, type As DataSeriesType, [date] As DataSeriesDate, [step] As Double, [stop] As Double, trend As Boolean) Implements IRange.DataSeries
        Dim lines = If(columns, C2 - C1, R2 - R1)
        Dim length = If(columns, R2 - R1 + 1, C2 - C1 + 1)
        For k = 0 To lines
            Dim line = k
            Dim at = Function(i As Integer) If(columns, Ws.CellAt(R1 + i, C1 + line, True), Ws.CellAt(R1 + line, C1 + i, True))
            Dim seeds As New List(Of Object)
            Do While seeds.Count < length
                Dim v = Book.ValueOf(at(seeds.Count))
                If v Is Nothing Then Exit Do
                seeds.Add(v)
            Loop
            If seeds.Count = 0 Then Continue For
            Dim values = SeriesValues(at(0), seeds, length, type, [date], [step], [stop], trend)
            For i = 0 To values.Count - 1
                If i < seeds.Count AndAlso Equals(values(i), seeds(i)) Then Continue For
                Dim cell = at(i)
                cell.CellStyle = at(i Mod seeds.Count).CellStyle
                Book.SetValue(cell, values(i))
            Next
        Next
        Book.Changed()
    End Sub

    ' The whole line's values (seeds included) as the series type gives them.
    Private Function SeriesValues(first As NP.ICell, seeds As List(Of Object), length As Integer, type As DataSeriesType, [date] As DataSeriesDate, [step] As Double, [stop] As Double, trend As Boolean) As List(Of Object)
        Dim result As New List(Of Object)(seeds)
        Dim numeric = seeds.All(Function(v) TypeOf v Is Double)
        ' DataSeriesType.Linear has no case in this stub, so a linear series returns only its
        ' seeds and fills nothing, unlike SpreadsheetGear. In the chronological case
        ' DataSeriesDate.Month is also unhandled, which leaves the date unchanged at each step.
        Select Case type
            Case DataSeriesType.Chronological
                If Not TypeOf seeds(0) Is Double Then Return result
                result.RemoveRange(1, result.Count - 1)
                Dim d = DateTime.FromOADate(CDbl(seeds(0)))
                For i = 1 To length - 1
                    Select Case [date]
                        Case DataSeriesDate.Day : d = d.AddDays([step])
                        Case DataSeriesDate.Year : d = d.AddYears(CInt([step]))
                        Case DataSeriesDate.Weekday
                            For n = 1 To CInt([step])
                                d = d.AddDays(1)
                                Do While d.DayOfWeek = DayOfWeek.Saturday OrElse d.DayOfWeek = DayOfWeek.Sunday
                                    d = d.AddDays(1)
                                Loop
                            Next
                    End Select
                    If d.ToOADate() > [stop] Then Exit For
                    result.Add(d.ToOADate())
                Next
            Case DataSeriesType.Growth
                If Not numeric Then Return result
                If trend Then
                    ' Least-squares fit of ln(y) = a + b x over the seeds, over the whole line.
                    Dim n = seeds.Count, sx = 0.0, sy = 0.0, sxx = 0.0, sxy = 0.0
                    For i = 0 To n - 1
                        Dim y = Math.Log(CDbl(seeds(i)))
                        sx += i : sy += y : sxx += i * i : sxy += i * y
                    Next
                    Dim b = If(n > 1, (n * sxy - sx * sy) / (n * sxx - sx * sx), 0)
                    Dim a = (sy - b * sx) / n
                    result.Clear()
                    For i = 0 To length - 1
                        result.Add(Math.Exp(a + b * i))
                    Next
                Else
                    result.RemoveRange(1, result.Count - 1)
                    Dim v = CDbl(seeds(0))
                    For i = 1 To length - 1
                        v *= [step]
                        If v > [stop] Then Exit For
                        result.Add(v)
                    Next
                End If
            Case DataSeriesType.AutoFill
                For i = seeds.Count To length - 1
                    result.Add(AutoFillValue(first, seeds, i))
                Next
        End Select
        Return result
    End Function

    ' The i-th value (i past the seeds) of an automatic fill.
    Private Function AutoFillValue(first As NP.ICell, seeds As List(Of Object), i As Integer) As Object
        Dim n = seeds.Count
        If seeds.All(Function(v) TypeOf v Is Double) Then
            If n = 1 Then Return If(NP.DateUtil.IsCellDateFormatted(first), CDbl(seeds(0)) + i, seeds(0))
            ' Linear least-squares trend over the seeds.
            Dim sx = 0.0, sy = 0.0, sxx = 0.0, sxy = 0.0
            For j = 0 To n - 1
                Dim y = CDbl(seeds(j))
                sx += j : sy += y : sxx += j * j : sxy += j * y
            Next
            Dim b = (n * sxy - sx * sy) / (n * sxx - sx * sx)
            Return (sy - b * sx) / n + b * i
        End If
        Dim last = Convert.ToString(seeds(n - 1))
        Dim ahead = i - n + 1
        ' Day and month names go on in their list.
        Dim dtf = Book.Owner.Culture.DateTimeFormat, inv = DateTimeFormatInfo.InvariantInfo
        For Each names In {dtf.DayNames, dtf.AbbreviatedDayNames, dtf.MonthNames.Take(12).ToArray(), dtf.AbbreviatedMonthNames.Take(12).ToArray(),
                           inv.DayNames, inv.AbbreviatedDayNames, inv.MonthNames.Take(12).ToArray(), inv.AbbreviatedMonthNames.Take(12).ToArray()}
            Dim p = Array.FindIndex(names, Function(s) String.Equals(s, last, StringComparison.CurrentCultureIgnoreCase))
            If p >= 0 Then Return names((p + ahead) Mod names.Length)
        Next
        ' Text ending in a number counts on ("Q1", "Q2", ...).
        Dim m = Regex.Match(last, "^(.*?)(\d+)$")
        If m.Success Then Return m.Groups(1).Value & (Long.Parse(m.Groups(2).Value) + ahead).ToString()
        Return seeds(i Mod n)
    End Function

    ' The first cell after "after" (by rows, wrapping round) whose shown text matches.
    Public Function Find(what As Object, after As IRange, lookIn As FindLookIn, lookAt As LookAt, searchOrder As SearchOrder, searchDirection As SearchDirection, matchCase As Boolean) As IRange Implements IRange.Find
        ' In this stub lookIn, searchOrder and searchDirection are ignored. Cells are always
        ' matched on their shown text and searched forward by rows, whereas SpreadsheetGear
        ' honours these arguments.
        Dim text = Convert.ToString(what)
        Dim cmp = If(matchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim hits = UsedCells().Where(Function(c)
                                         Dim s = Book.Text(c)
                                         Return If(lookAt = LookAt.Whole, String.Equals(s, text, cmp), s.IndexOf(text, cmp) >= 0)
                                     End Function).ToList()
        If hits.Count = 0 Then Return Nothing
        Dim a = TryCast(after, Range)
        Dim hit = hits(0)
        If a IsNot Nothing Then
            hit = If(hits.FirstOrDefault(Function(c) c.RowIndex > a.R1 OrElse (c.RowIndex = a.R1 AndAlso c.ColumnIndex > a.C1)), hits(0))
        End If
        Return New Range(Ws, hit.RowIndex, hit.ColumnIndex, hit.RowIndex, hit.ColumnIndex)
    End Function

    ' Replaces in each cell's entry (formula or value); returns the number of cells changed.
    Public Function Replace(what As String, replacement As String, lookAt As LookAt, searchOrder As SearchOrder, matchCase As Boolean) As Integer Implements IRange.Replace
        Dim cmp = If(matchCase, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
        Dim count = 0
        For Each cell In UsedCells()
            Dim entry = Book.EntryText(cell)
            Dim changed As String
            If lookAt = LookAt.Whole Then
                If Not String.Equals(entry, what, cmp) Then Continue For
                changed = replacement
            Else
                If entry = "" OrElse entry.IndexOf(what, cmp) < 0 Then Continue For
                changed = Regex.Replace(entry, Regex.Escape(what), replacement.Replace("$", "$$"), If(matchCase, RegexOptions.None, RegexOptions.IgnoreCase))
            End If
            Book.SetEntry(cell, changed)
            count += 1
        Next
        If count > 0 Then Book.Changed()
        Return count
    End Function
End Class

' A font of cells or of a comment's text: each property set hands a change to the owner.
Friend Class FontImpl
    Implements IFont

    Private ReadOnly _book As Workbook
    Private ReadOnly _apply As Action(Of String, Action(Of NP.IFont))

    Friend Sub New(book As Workbook, apply As Action(Of String, Action(Of NP.IFont)))
        _book = book
        _apply = apply
    End Sub

    Public WriteOnly Property Bold As Boolean Implements IFont.Bold
        Set(value As Boolean)
            _apply("b" & value, Sub(f) f.IsBold = value)
        End Set
    End Property

    Public WriteOnly Property Color As Color Implements IFont.Color
        Set(value As Color)
            Dim index = _book.ColorIndex(value)
            _apply("c" & index, Sub(f) f.Color = index)
        End Set
    End Property

    Public WriteOnly Property Name As String Implements IFont.Name
        Set(value As String)
            _apply("n" & value, Sub(f) f.FontName = value)
        End Set
    End Property

    Public WriteOnly Property Size As Double Implements IFont.Size
        Set(value As Double)
            _apply("s" & value.ToString(CultureInfo.InvariantCulture), Sub(f) f.FontHeightInPoints = value)
        End Set
    End Property
End Class

' A cell comment; it is also its own shape, text frame and characters.
Friend Class Comment
    Implements IComment, IShape, ITextFrame, ICharacters

    Private ReadOnly _book As Workbook
    Private ReadOnly _comment As NP.IComment

    Friend Sub New(book As Workbook, comment As NP.IComment)
        _book = book
        _comment = comment
    End Sub

    Public WriteOnly Property Visible As Boolean Implements IComment.Visible
        Set(value As Boolean)
            _comment.Visible = value
        End Set
    End Property

    Public ReadOnly Property Shape As IShape Implements IComment.Shape
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property TextFrame As ITextFrame Implements IShape.TextFrame
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Characters As ICharacters Implements ITextFrame.Characters
        Get
            Return Me
        End Get
    End Property

    ' The font of the whole comment text.
    Public ReadOnly Property Font As IFont Implements ICharacters.Font
        Get
            Return New FontImpl(_book, Sub(key, change)
                                           Dim text = DirectCast(_comment.String, HSSFRichTextString)
                                           Dim old = If(text.Length > 0, text.GetFontAtIndex(0), HSSFRichTextString.NO_FONT)
                                           Dim f = _book.FontWith(_book.Book.GetFontAt(old), key, change)
                                           text.ApplyFont(f)
                                           _comment.String = text
                                       End Sub)
        End Get
    End Property
End Class
