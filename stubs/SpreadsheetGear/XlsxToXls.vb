' Stand-in for SpreadsheetGear: reading .xlsx files. NPOI's XSSF workbook is copied into an HSSF (.xls) workbook,
' the one kind the stand-in keeps in memory: sheets, names, cells, formulas, styles, widths, merges, comments, validations.
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel
Imports NP = NPOI.SS.UserModel

''' <summary>
''' Copies an NPOI workbook read from .xlsx into a new HSSF workbook. All sheets, with their hidden
''' state, and all names are created first. Then, for each sheet, the code copies column widths
''' (capped at 255 characters) and hidden flags, the rows and cells up to Addresses.MaxRow and
''' MaxColumn, merges, data validations and a freeze pane. Styles and fonts pass through styleOf,
''' which caches each copy by its source index and maps each XSSF color to the nearest HSSF palette
''' entry. A formula that HSSF cannot parse keeps only its cached value, and a name, merge or
''' validation that fails to copy is left out.
''' </summary>
Friend Module XlsxToXls
    Friend Function ToXls(src As NP.IWorkbook) As HSSFWorkbook
        Dim dst As New HSSFWorkbook()
        Dim palette = dst.GetCustomPalette()
        Dim colors = Function(c As NP.IColor, fallback As Short) As Short
                         Dim x = TryCast(c, XSSFColor)
                         If x Is Nothing OrElse x.RGB Is Nothing Then Return fallback
                         Dim rgb = If(x.HasTint AndAlso x.RGBWithTint IsNot Nothing, x.RGBWithTint, x.RGB)
                         Return palette.FindSimilarColor(rgb(0), rgb(1), rgb(2)).Indexed
                     End Function
        Dim fonts As New Dictionary(Of Short, NP.IFont)
        Dim styles As New Dictionary(Of Short, NP.ICellStyle)
        Dim styleOf = Function(x As NP.ICellStyle) As NP.ICellStyle
                          Dim s As NP.ICellStyle = Nothing
                          If styles.TryGetValue(x.Index, s) Then Return s
                          s = dst.CreateCellStyle()
                          s.Alignment = x.Alignment
                          s.VerticalAlignment = x.VerticalAlignment
                          s.WrapText = x.WrapText
                          s.IsLocked = x.IsLocked
                          s.IsHidden = x.IsHidden
                          s.Indention = x.Indention
                          s.Rotation = x.Rotation
                          s.ShrinkToFit = x.ShrinkToFit
                          s.BorderTop = x.BorderTop : s.BorderBottom = x.BorderBottom
                          s.BorderLeft = x.BorderLeft : s.BorderRight = x.BorderRight
                          Dim xs = TryCast(x, XSSFCellStyle)
                          If xs IsNot Nothing Then
                              s.TopBorderColor = colors(xs.TopBorderXSSFColor, NPOI.HSSF.Util.HSSFColor.Black.Index)
                              s.BottomBorderColor = colors(xs.BottomBorderXSSFColor, NPOI.HSSF.Util.HSSFColor.Black.Index)
                              s.LeftBorderColor = colors(xs.LeftBorderXSSFColor, NPOI.HSSF.Util.HSSFColor.Black.Index)
                              s.RightBorderColor = colors(xs.RightBorderXSSFColor, NPOI.HSSF.Util.HSSFColor.Black.Index)
                          End If
                          s.DataFormat = dst.CreateDataFormat().GetFormat(x.GetDataFormatString())
                          s.FillPattern = x.FillPattern
                          If x.FillPattern <> NP.FillPattern.NoFill Then
                              s.FillForegroundColor = colors(x.FillForegroundColorColor, NPOI.HSSF.Util.HSSFColor.Automatic.Index)
                              s.FillBackgroundColor = colors(x.FillBackgroundColorColor, NPOI.HSSF.Util.HSSFColor.Automatic.Index)
                          End If
                          Dim xf = x.GetFont(src)
                          Dim f As NP.IFont = Nothing
                          If Not fonts.TryGetValue(xf.Index, f) Then
                              f = dst.CreateFont()
                              f.FontName = xf.FontName
                              f.FontHeight = xf.FontHeight
                              f.IsBold = xf.IsBold
                              f.IsItalic = xf.IsItalic
                              f.IsStrikeout = xf.IsStrikeout
                              f.Underline = xf.Underline
                              f.TypeOffset = xf.TypeOffset
                              Dim xff = TryCast(xf, XSSFFont)
                              f.Color = If(xff Is Nothing, NPOI.HSSF.Util.HSSFColor.COLOR_NORMAL, colors(xff.GetXSSFColor(), NPOI.HSSF.Util.HSSFColor.COLOR_NORMAL))
                              fonts(xf.Index) = f
                          End If
                          s.SetFont(f)
                          styles(x.Index) = s
                          Return s
                      End Function

        ' Sheets and names first, so formulas that refer to them can be parsed.
        For i = 0 To src.NumberOfSheets - 1
            dst.CreateSheet(src.GetSheetName(i))
            If src.IsSheetVeryHidden(i) Then
                dst.SetSheetHidden(i, NP.SheetState.VeryHidden)
            ElseIf src.IsSheetHidden(i) Then
                dst.SetSheetHidden(i, NP.SheetState.Hidden)
            End If
        Next
        For Each n In src.GetAllNames()
            Dim m = dst.CreateName()
            Try
                m.NameName = n.NameName
                If n.SheetIndex >= 0 Then m.SheetIndex = n.SheetIndex
                m.RefersToFormula = n.RefersToFormula
            Catch ex As Exception
                dst.RemoveName(m)
            End Try
        Next

        For i = 0 To src.NumberOfSheets - 1
            Dim s = src.GetSheetAt(i), d = dst.GetSheetAt(i)
            d.DisplayGridlines = s.DisplayGridlines
            d.DefaultRowHeight = s.DefaultRowHeight
            For c = 0 To Addresses.MaxColumn
                d.SetColumnWidth(c, Math.Min(s.GetColumnWidth(c), 255 * 256))
                d.SetColumnHidden(c, s.IsColumnHidden(c))
            Next
            Dim drawing As NP.IDrawing = Nothing
            For Each r As NP.IRow In s
                If r.RowNum > Addresses.MaxRow Then Exit For
                Dim dr = d.CreateRow(r.RowNum)
                If r.Height <> s.DefaultRowHeight Then dr.Height = r.Height
                dr.ZeroHeight = r.ZeroHeight
                For Each c In r.Cells
                    If c.ColumnIndex > Addresses.MaxColumn Then Continue For
                    Dim dc = dr.CreateCell(c.ColumnIndex)
                    dc.CellStyle = styleOf(c.CellStyle)
                    Dim type = c.CellType
                    If type = NP.CellType.Formula Then
                        Try
                            dc.SetCellFormula(c.CellFormula)
                        Catch ex As Exception
                            type = c.CachedFormulaResultType
                        End Try
                    End If
                    Select Case type
                        Case NP.CellType.Numeric : dc.SetCellValue(c.NumericCellValue)
                        Case NP.CellType.String : dc.SetCellValue(c.StringCellValue)
                        Case NP.CellType.Boolean : dc.SetCellValue(c.BooleanCellValue)
                        Case NP.CellType.Error : dc.SetCellErrorValue(c.ErrorCellValue)
                    End Select
                    If c.CellComment IsNot Nothing Then
                        If drawing Is Nothing Then drawing = d.CreateDrawingPatriarch()
                        Dim cm = drawing.CreateCellComment(drawing.CreateAnchor(0, 0, 0, 0, Math.Min(c.ColumnIndex + 1, 252), r.RowNum, Math.Min(c.ColumnIndex + 4, Addresses.MaxColumn), Math.Min(r.RowNum + 4, Addresses.MaxRow)))
                        cm.String = New HSSFRichTextString(c.CellComment.String.String)
                        cm.Author = c.CellComment.Author
                        cm.Visible = c.CellComment.Visible
                        dc.CellComment = cm
                    End If
                Next
            Next
            For k = 0 To s.NumMergedRegions - 1
                Try
                    d.AddMergedRegion(s.GetMergedRegion(k))
                Catch ex As Exception
                End Try
            Next
            Dim helper = d.GetDataValidationHelper()
            For Each v In s.GetDataValidations()
                Try
                    Dim con = v.ValidationConstraint
                    Dim copy As NP.IDataValidationConstraint
                    If con.GetValidationType() = NP.ValidationType.LIST Then
                        copy = If(con.ExplicitListValues IsNot Nothing, helper.CreateExplicitListConstraint(con.ExplicitListValues), helper.CreateFormulaListConstraint(con.Formula1))
                    ElseIf con.GetValidationType() = NP.ValidationType.FORMULA Then
                        copy = helper.CreateCustomConstraint(con.Formula1)
                    Else
                        copy = helper.CreateNumericConstraint(con.GetValidationType(), con.Operator, con.Formula1, con.Formula2)
                    End If
                    Dim dv = helper.CreateValidation(copy, v.Regions)
                    dv.ErrorStyle = v.ErrorStyle
                    dv.ShowErrorBox = v.ShowErrorBox
                    dv.EmptyCellAllowed = v.EmptyCellAllowed
                    d.AddValidationData(dv)
                Catch ex As Exception
                End Try
            Next
            Dim pane = s.PaneInformation
            If pane IsNot Nothing AndAlso pane.IsFreezePane() Then d.CreateFreezePane(pane.VerticalSplitPosition, pane.HorizontalSplitPosition)
        Next
        If src.NumberOfSheets > 0 Then dst.SetActiveSheet(src.ActiveSheetIndex)
        Return dst
    End Function
End Module
