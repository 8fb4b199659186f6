' Stand-in for SpreadsheetGear: Factory, workbook sets, workbooks, worksheets and names, handing on to NPOI.
' Every workbook is held as an NPOI HSSFWorkbook (.xls); an .xlsx file is converted when it is opened.
Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.Formula.PTG
Imports NPOI.SS.Util
Imports NP = NPOI.SS.UserModel

Public NotInheritable Class Factory
    Private Sub New()
    End Sub

    Public Shared Function GetWorkbook(filename As String, cultureInfo As CultureInfo) As IWorkbook
        Return New WorkbookSet(cultureInfo).Open(filename)
    End Function
End Class

Friend Class WorkbookSet
    Implements IWorkbookSet, IWorkbooks

    Friend ReadOnly Culture As CultureInfo
    Private ReadOnly _books As New List(Of Workbook)

    Friend Sub New(culture As CultureInfo)
        Me.Culture = culture
    End Sub

    ' The workbook shown by a view: the one added, opened or activated last.
    Friend ReadOnly Property Active As Workbook
        Get
            Return If(_books.Count = 0, Nothing, _books(_books.Count - 1))
        End Get
    End Property

    Friend Sub Activate(book As Workbook)
        _books.Remove(book)
        _books.Add(book)
    End Sub

    Friend Sub Remove(book As Workbook)
        _books.Remove(book)
    End Sub

    Public ReadOnly Property Workbooks As IWorkbooks Implements IWorkbookSet.Workbooks
        Get
            Return Me
        End Get
    End Property

    Public Function GetAddress(row As Integer, column As Integer) As String Implements IWorkbookSet.GetAddress
        Return New CellReference(row, column).FormatAsString()
    End Function

    Public Function Add() As IWorkbook Implements IWorkbooks.Add
        Dim book As New HSSFWorkbook()
        book.CreateSheet("Sheet1")
        Return Adopt(book)
    End Function

    Public Sub Close() Implements IWorkbooks.Close
        _books.Clear()
    End Sub

    Public Function Open(filename As String) As IWorkbook Implements IWorkbooks.Open
        Dim book As NP.IWorkbook
        Using fs As New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            book = NP.WorkbookFactory.Create(fs)
        End Using
        Dim hssf = TryCast(book, HSSFWorkbook)
        If hssf Is Nothing Then hssf = XlsxToXls.ToXls(book)
        Return Adopt(hssf)
    End Function

    Private Function Adopt(book As HSSFWorkbook) As Workbook
        Dim wb As New Workbook(Me, book)
        _books.Add(wb)
        Return wb
    End Function
End Class

Friend Class Workbook
    Implements IWorkbook, IWorksheets, INames, IWorkbookWindowInfo

    Friend ReadOnly Owner As WorkbookSet
    Friend ReadOnly Book As HSSFWorkbook
    Friend ReadOnly Formatter As NP.DataFormatter
    Private ReadOnly _sheets As New Dictionary(Of NP.ISheet, Worksheet)
    Private ReadOnly _styles As New Dictionary(Of String, NP.ICellStyle)
    Private ReadOnly _fonts As New Dictionary(Of String, NP.IFont)
    Private ReadOnly _gdiFonts As New Dictionary(Of Short, Font)
    Private _evaluator As NP.IFormulaEvaluator

    Friend Sub New(owner As WorkbookSet, book As HSSFWorkbook)
        Me.Owner = owner
        Me.Book = book
        Formatter = New NP.DataFormatter(owner.Culture)
    End Sub

    Public Property DisplayHorizontalScrollBar As Boolean = True Implements IWorkbookWindowInfo.DisplayHorizontalScrollBar
    Public Property DisplayVerticalScrollBar As Boolean = True Implements IWorkbookWindowInfo.DisplayVerticalScrollBar
    Public Property DisplayWorkbookTabs As Boolean = True Implements IWorkbookWindowInfo.DisplayWorkbookTabs

    Public ReadOnly Property Worksheets As IWorksheets Implements IWorkbook.Worksheets
        Get
            Return Me
        End Get
    End Property

    Public ReadOnly Property Names As INames Implements IWorkbook.Names
        Get
            Return Me
        End Get
    End Property

    Public Sub Close() Implements IWorkbook.Close
        Owner.Remove(Me)
    End Sub

    ' ---- IWorksheets ----

    Public ReadOnly Property Count As Integer Implements IWorksheets.Count
        Get
            Return Book.NumberOfSheets
        End Get
    End Property

    Public ReadOnly Property SheetAt(index As Integer) As IWorksheet Implements IWorksheets.Item
        Get
            Return SheetOf(Book.GetSheetAt(index))
        End Get
    End Property

    Public ReadOnly Property SheetNamed(name As String) As IWorksheet Implements IWorksheets.Item
        Get
            Dim s = Book.GetSheet(name)
            Return If(s Is Nothing, Nothing, SheetOf(s))
        End Get
    End Property

    Public Function AddSheet() As IWorksheet Implements IWorksheets.Add
        Dim n = Book.NumberOfSheets + 1
        Do While Book.GetSheet("Sheet" & n) IsNot Nothing
            n += 1
        Loop
        Return SheetOf(Book.CreateSheet("Sheet" & n))
    End Function

    Friend Function SheetOf(sheet As NP.ISheet) As Worksheet
        Dim ws As Worksheet = Nothing
        If Not _sheets.TryGetValue(sheet, ws) Then
            ws = New Worksheet(Me, DirectCast(sheet, HSSFSheet))
            _sheets(sheet) = ws
        End If
        Return ws
    End Function

    ' ---- INames ----

    Public ReadOnly Property NameItem(name As String) As IName Implements INames.Item
        Get
            Dim n = Book.GetName(name)
            Return If(n Is Nothing, Nothing, New DefinedName(Me, n))
        End Get
    End Property

    Public Function AddName(name As String, refersTo As String) As IName Implements INames.Add
        Dim f = refersTo.TrimStart("="c)
        ' A reference without a sheet refers to the active sheet.
        If Not f.Contains("!") Then f = "'" & Book.GetSheetName(Book.ActiveSheetIndex).Replace("'", "''") & "'!" & f
        Dim n = Book.GetName(name)
        If n Is Nothing Then
            n = Book.CreateName()
            n.NameName = name
        End If
        n.RefersToFormula = f
        Return New DefinedName(Me, n)
    End Function

    ' A range from a reference such as Sheet1!$A$1:$B$2 (the sheet part may be quoted); Nothing when it is no range.
    Friend Function RangeOf(reference As String) As Range
        Dim f = reference.TrimStart("="c)
        Dim bang = f.LastIndexOf("!"c)
        If bang < 0 Then Return Nothing
        Dim sheet = Book.GetSheet(f.Substring(0, bang).Trim("'"c).Replace("''", "'"))
        If sheet Is Nothing Then Return Nothing
        Try
            Dim a = Addresses.Parse(f.Substring(bang + 1))
            Return New Range(SheetOf(sheet), a(0), a(1), a(2), a(3))
        Catch ex As ArgumentException
            Return Nothing
        End Try
    End Function

    ' ---- cell contents ----

    Friend Function Evaluator() As NP.IFormulaEvaluator
        If _evaluator Is Nothing Then _evaluator = Book.GetCreationHelper().CreateFormulaEvaluator()
        Return _evaluator
    End Function

    ' Called after each change of cell contents, so formulas are computed again.
    Friend Sub Changed()
        If _evaluator IsNot Nothing Then _evaluator.ClearAllCachedResultValues()
    End Sub

    ' The value as Excel gives it: Double (dates as OLE automation numbers), String, Boolean, Nothing when empty.
    Friend Function ValueOf(cell As NP.ICell) As Object
        If cell Is Nothing Then Return Nothing
        Dim t = cell.CellType
        If t = NP.CellType.Formula Then
            Try
                Dim v = Evaluator().Evaluate(cell)
                Select Case v.CellType
                    Case NP.CellType.Numeric : Return v.NumberValue
                    Case NP.CellType.String : Return v.StringValue
                    Case NP.CellType.Boolean : Return v.BooleanValue
                    ' An error result comes back as its text, such as #DIV/0!, while
                    ' SpreadsheetGear gives a ValueError value for an error cell.
                    Case NP.CellType.Error : Return NP.FormulaError.ForInt(v.ErrorValue).String
                    Case Else : Return Nothing
                End Select
            Catch ex As Exception
                t = cell.CachedFormulaResultType
            End Try
        End If
        Select Case t
            Case NP.CellType.Numeric : Return cell.NumericCellValue
            Case NP.CellType.String : Return cell.StringCellValue
            Case NP.CellType.Boolean : Return cell.BooleanCellValue
            ' As above, a stored error value is returned as text rather than as a SpreadsheetGear
            ' ValueError.
            Case NP.CellType.Error : Return NP.FormulaError.ForInt(cell.ErrorCellValue).String
            Case Else : Return Nothing
        End Select
    End Function

    ' The text a cell shows, formatted by its number format.
    Friend Function Text(cell As NP.ICell) As String
        If cell Is Nothing Then Return ""
        Try
            Return Formatter.FormatCellValue(cell, Evaluator())
        Catch ex As Exception
            Return Convert.ToString(ValueOf(cell))
        End Try
    End Function

    ' The text as typed into the cell: a formula with its "=", else the value.
    Friend Function EntryText(cell As NP.ICell) As String
        If cell Is Nothing Then Return ""
        Select Case cell.CellType
            Case NP.CellType.Formula : Return "=" & cell.CellFormula
            Case NP.CellType.Numeric
                Dim d = cell.NumericCellValue
                If NP.DateUtil.IsCellDateFormatted(cell) Then
                    Dim dt = DateTime.FromOADate(d)
                    Return dt.ToString(If(dt.TimeOfDay = TimeSpan.Zero, "d", "g"), Owner.Culture)
                End If
                Return d.ToString("R", Owner.Culture)
            Case Else : Return Text(cell)
        End Select
    End Function

    Friend Sub SetValue(cell As NP.ICell, value As Object)
        If cell.CellType = NP.CellType.Formula Then cell.SetBlank()
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            cell.SetBlank()
            Return
        End If
        Select Case Type.GetTypeCode(value.GetType())
            Case TypeCode.Boolean : cell.SetCellValue(CBool(value))
            Case TypeCode.SByte To TypeCode.Decimal : cell.SetCellValue(System.Convert.ToDouble(value))
            Case TypeCode.DateTime : SetDate(cell, CDate(value))
            Case Else
                Dim s = value.ToString()
                If s = "" Then cell.SetBlank() Else cell.SetCellValue(s)
        End Select
    End Sub

    ' Takes text as Excel takes a typed entry: "=" starts a formula; numbers, TRUE/FALSE and dates are converted.
    Friend Sub SetEntry(cell As NP.ICell, text As String)
        If cell.CellType = NP.CellType.Formula Then cell.SetBlank()
        Dim d As Double, b As Boolean, dt As DateTime
        If String.IsNullOrEmpty(text) Then
            cell.SetBlank()
        ElseIf text.Length > 1 AndAlso text.StartsWith("=") Then
            cell.SetCellFormula(text.Substring(1))
        ElseIf cell.CellStyle.GetDataFormatString() = "@" Then
            cell.SetCellValue(text)
        ElseIf Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, Owner.Culture, d) Then
            cell.SetCellValue(d)
        ElseIf Boolean.TryParse(text, b) Then
            cell.SetCellValue(b)
        ElseIf DateTime.TryParse(text, Owner.Culture, DateTimeStyles.None, dt) Then
            SetDate(cell, dt)
        Else
            cell.SetCellValue(text)
        End If
    End Sub

    Private Sub SetDate(cell As NP.ICell, d As DateTime)
        cell.SetCellValue(d.ToOADate())
        If cell.CellStyle.DataFormat = 0 Then cell.CellStyle = StyleWith(cell.CellStyle, "fmt14", Sub(s) s.DataFormat = 14)
    End Sub

    ' Copies the contents of s (a cell of book src, Nothing when empty) into t, moving relative references by (dr, dc).
    Friend Sub CopyContent(src As Workbook, s As NP.ICell, t As NP.ICell, dr As Integer, dc As Integer)
        If t.CellType = NP.CellType.Formula Then t.SetBlank()
        If s Is Nothing Then
            t.SetBlank()
            Return
        End If
        Select Case s.CellType
            Case NP.CellType.Formula : t.SetCellFormula(src.Shift(s.CellFormula, src.Book.GetSheetIndex(s.Sheet), dr, dc))
            Case NP.CellType.Numeric : t.SetCellValue(s.NumericCellValue)
            Case NP.CellType.String : t.SetCellValue(s.StringCellValue)
            Case NP.CellType.Boolean : t.SetCellValue(s.BooleanCellValue)
            Case NP.CellType.Error : t.SetCellErrorValue(s.ErrorCellValue)
            Case Else : t.SetBlank()
        End Select
    End Sub

    ' A formula with its relative references moved by dr rows and dc columns.
    Friend Function Shift(formula As String, sheetIndex As Integer, dr As Integer, dc As Integer) As String
        If dr = 0 AndAlso dc = 0 Then Return formula
        Dim ptgs = NPOI.HSSF.Model.HSSFFormulaParser.Parse(formula, Book, NPOI.SS.Formula.FormulaType.Cell, sheetIndex)
        For Each p In ptgs
            Dim rp = TryCast(p, RefPtgBase)
            If rp IsNot Nothing Then
                If rp.IsRowRelative Then rp.Row += dr
                If rp.IsColRelative Then rp.Column += dc
            End If
            Dim ap = TryCast(p, AreaPtgBase)
            If ap IsNot Nothing Then
                If ap.IsFirstRowRelative Then ap.FirstRow += dr
                If ap.IsLastRowRelative Then ap.LastRow += dr
                If ap.IsFirstColRelative Then ap.FirstColumn += dc
                If ap.IsLastColRelative Then ap.LastColumn += dc
            End If
        Next
        Return NPOI.HSSF.Model.HSSFFormulaParser.ToFormulaString(Book, ptgs)
    End Function

    ' ---- styles, fonts and colours ----

    ' A style like old with one change; the same change of the same style gives the same new style.
    ' With change Nothing, old may come from another workbook and is copied into this one.
    Friend Function StyleWith(old As NP.ICellStyle, key As String, change As Action(Of NP.ICellStyle)) As NP.ICellStyle
        Dim k = old.Index & "|" & key
        Dim s As NP.ICellStyle = Nothing
        If Not _styles.TryGetValue(k, s) Then
            s = Book.CreateCellStyle()
            s.CloneStyleFrom(old)
            If change IsNot Nothing Then change(s)
            _styles(k) = s
        End If
        Return s
    End Function

    Friend Function FontWith(old As NP.IFont, key As String, change As Action(Of NP.IFont)) As NP.IFont
        Dim k = old.Index & "|" & key
        Dim f As NP.IFont = Nothing
        If Not _fonts.TryGetValue(k, f) Then
            f = Book.CreateFont()
            f.CloneStyleFrom(old)
            change(f)
            _fonts(k) = f
        End If
        Return f
    End Function

    Friend Function ColorIndex(c As Color) As Short
        Return Book.GetCustomPalette().FindSimilarColor(c.R, c.G, c.B).Indexed
    End Function

    ' Color.Empty for the automatic colour.
    Friend Function ToColor(index As Short) As Color
        If index = NPOI.HSSF.Util.HSSFColor.Automatic.Index OrElse index = NPOI.HSSF.Util.HSSFColor.COLOR_NORMAL Then Return Color.Empty
        Dim c = Book.GetCustomPalette().GetColor(index)
        If c Is Nothing Then Return Color.Empty
        Dim t = c.GetTriplet()
        Return Color.FromArgb(t(0), t(1), t(2))
    End Function

    Friend Function GdiFont(f As NP.IFont) As Font
        Dim g As Font = Nothing
        If Not _gdiFonts.TryGetValue(f.Index, g) Then
            Dim style = FontStyle.Regular
            If f.IsBold Then style = style Or FontStyle.Bold
            If f.IsItalic Then style = style Or FontStyle.Italic
            If f.Underline <> NP.FontUnderlineType.None Then style = style Or FontStyle.Underline
            If f.IsStrikeout Then style = style Or FontStyle.Strikeout
            g = New Font(f.FontName, CSng(Math.Max(1, f.FontHeightInPoints)), style)
            _gdiFonts(f.Index) = g
        End If
        Return g
    End Function

    ' Writes the whole workbook as BIFF8 (.xls), with computed formula results stored.
    Friend Sub Save(filename As String)
        Dim ev = Evaluator()
        Changed()
        For Each s As NP.ISheet In Book
            For Each r As NP.IRow In s
                For Each c In r.Cells
                    If c.CellType = NP.CellType.Formula Then
                        Try
                            ev.EvaluateFormulaCell(c)
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Next
        Next
        Using fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
            Book.Write(fs, True)
        End Using
    End Sub
End Class

Friend Class Worksheet
    Implements IWorksheet, IWorksheetWindowInfo

    Friend ReadOnly Owner As Workbook
    Friend ReadOnly Sheet As HSSFSheet
    ' Selection and active cell, 0-based; set by Range.Select and by the view.
    Friend SelR1, SelC1, SelR2, SelC2, ActRow, ActCol As Integer
    Friend GridColor As Color = Color.Empty
    Private _splitRows, _splitColumns As Integer

    Friend Sub New(owner As Workbook, sheet As HSSFSheet)
        Me.Owner = owner
        Me.Sheet = sheet
    End Sub

    Friend Function CellAt(r As Integer, c As Integer, create As Boolean) As NP.ICell
        Dim row = Sheet.GetRow(r)
        If row Is Nothing Then
            If Not create Then Return Nothing
            row = Sheet.CreateRow(r)
        End If
        Dim cell = row.GetCell(c)
        If cell Is Nothing AndAlso create Then cell = row.CreateCell(c)
        Return cell
    End Function

    Public ReadOnly Property Index As Integer Implements ISheet.Index
        Get
            Return Owner.Book.GetSheetIndex(Sheet)
        End Get
    End Property

    Public ReadOnly Property Cells As IRange Implements IWorksheet.Cells
        Get
            Return New Range(Me, 0, 0, Addresses.MaxRow, Addresses.MaxColumn)
        End Get
    End Property

    Public Property Name As String Implements IWorksheet.Name
        Get
            Return Sheet.SheetName
        End Get
        Set(value As String)
            Owner.Book.SetSheetName(Index, value)
        End Set
    End Property

    Public Property ProtectContents As Boolean Implements IWorksheet.ProtectContents
        Get
            Return Sheet.Protect
        End Get
        Set(value As Boolean)
            Sheet.ProtectSheet(If(value, "", Nothing))
        End Set
    End Property

    Public WriteOnly Property Visible As SheetVisibility Implements IWorksheet.Visible
        Set(value As SheetVisibility)
            ' The value passed is ignored, so every assignment makes the sheet very hidden;
            ' SpreadsheetGear applies whichever visibility is assigned.
            Owner.Book.SetSheetHidden(Index, NP.SheetState.VeryHidden)
        End Set
    End Property

    Public ReadOnly Property WindowInfo As IWorksheetWindowInfo Implements IWorksheet.WindowInfo
        Get
            Return Me
        End Get
    End Property

    Public Sub Delete() Implements IWorksheet.Delete
        Owner.Book.RemoveSheetAt(Index)
        Owner.Changed()
    End Sub

    ' Saves the whole workbook, as Excel does.
    Public Sub SaveAs(filename As String, fileFormat As FileFormat) Implements IWorksheet.SaveAs
        ' fileFormat is never passed on, so the format is always that of Save; SpreadsheetGear
        ' writes the file in the format asked for.
        Owner.Save(filename)
    End Sub

    ' ---- IWorksheetWindowInfo ----

    Public WriteOnly Property ScrollRow As Integer Implements IWorksheetWindowInfo.ScrollRow
        Set(value As Integer)
            Sheet.TopRow = CShort(value)
        End Set
    End Property

    Public WriteOnly Property ScrollColumn As Integer Implements IWorksheetWindowInfo.ScrollColumn
        Set(value As Integer)
            Sheet.LeftCol = CShort(value)
        End Set
    End Property

    ''' <summary>
    ''' The count is only stored and takes effect when FreezePanes is set to True; SpreadsheetGear
    ''' splits the window as soon as SplitRows or SplitColumns is set.
    ''' </summary>
    Public WriteOnly Property SplitRows As Integer Implements IWorksheetWindowInfo.SplitRows
        Set(value As Integer)
            _splitRows = value
        End Set
    End Property

    Public WriteOnly Property SplitColumns As Integer Implements IWorksheetWindowInfo.SplitColumns
        Set(value As Integer)
            _splitColumns = value
        End Set
    End Property

    Public WriteOnly Property FreezePanes As Boolean Implements IWorksheetWindowInfo.FreezePanes
        Set(value As Boolean)
            If value Then Sheet.CreateFreezePane(_splitColumns, _splitRows) Else Sheet.CreateFreezePane(0, 0)
        End Set
    End Property

    Public WriteOnly Property DisplayGridlines As Boolean Implements IWorksheetWindowInfo.DisplayGridlines
        Set(value As Boolean)
            Sheet.DisplayGridlines = value
        End Set
    End Property

    Public WriteOnly Property GridlineColor As Color Implements IWorksheetWindowInfo.GridlineColor
        Set(value As Color)
            ' The colour is only kept on this object for a view and is not written into the
            ' workbook, unlike SpreadsheetGear, which keeps it as a sheet setting.
            GridColor = value
        End Set
    End Property

    Public Property DisplayHeadings As Boolean Implements IWorksheetWindowInfo.DisplayHeadings
        Get
            Return Sheet.DisplayRowColHeadings
        End Get
        Set(value As Boolean)
            Sheet.DisplayRowColHeadings = value
        End Set
    End Property
End Class

Friend Class DefinedName
    Implements IName

    Private ReadOnly _book As Workbook
    Private ReadOnly _name As NP.IName

    Friend Sub New(book As Workbook, name As NP.IName)
        _book = book
        _name = name
    End Sub

    Public ReadOnly Property RefersToRange As IRange Implements IName.RefersToRange
        Get
            Return _book.RangeOf(_name.RefersToFormula)
        End Get
    End Property
End Class

' A1-style addresses: "A1", "$B$2:C5", whole rows "1:3" and whole columns "A:C".
Friend Module Addresses
    Friend Const MaxRow As Integer = 65535
    Friend Const MaxColumn As Integer = 255

    ' {row1, column1, row2, column2}, 0-based.
    Friend Function Parse(address As String) As Integer()
        Dim parts = address.Replace("$", "").Trim().Split(":"c)
        If parts.Length > 2 Then Throw New ArgumentException("Invalid address: " & address)
        Dim a = Part(parts(0), address)
        Dim b = If(parts.Length = 2, Part(parts(1), address), a)
        Dim r1 = a(0), c1 = a(1), r2 = b(0), c2 = b(1)
        If c1 < 0 OrElse c2 < 0 Then c1 = 0 : c2 = MaxColumn
        If r1 < 0 OrElse r2 < 0 Then r1 = 0 : r2 = MaxRow
        Return {Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2)}
    End Function

    ' {row, column}; -1 for a part left out.
    Private Function Part(s As String, address As String) As Integer()
        Dim i = 0
        Do While i < s.Length AndAlso Char.IsLetter(s(i))
            i += 1
        Loop
        Dim letters = s.Substring(0, i), digits = s.Substring(i)
        Dim row As Integer = -1
        If digits <> "" AndAlso Not Integer.TryParse(digits, NumberStyles.None, CultureInfo.InvariantCulture, row) Then Throw New ArgumentException("Invalid address: " & address)
        If letters = "" AndAlso digits = "" Then Throw New ArgumentException("Invalid address: " & address)
        Dim col = If(letters = "", -1, CellReference.ConvertColStringToIndex(letters.ToUpperInvariant()))
        If digits <> "" Then row -= 1
        If row > MaxRow OrElse col > MaxColumn OrElse (digits <> "" AndAlso row < 0) Then Throw New ArgumentException("Invalid address: " & address)
        Return {row, col}
    End Function

    Friend Function Format(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As String
        Dim a = New CellReference(r1, c1, True, True).FormatAsString()
        If r1 = r2 AndAlso c1 = c2 Then Return a
        Return a & ":" & New CellReference(r2, c2, True, True).FormatAsString()
    End Function
End Module
