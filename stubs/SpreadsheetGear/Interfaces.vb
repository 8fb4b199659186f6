' Stand-in for SpreadsheetGear: the interfaces of the workbook model, only the members the callers use.
Imports System.Drawing

Public Interface IWorkbookSet
    ReadOnly Property Workbooks As IWorkbooks
    Function GetAddress(row As Integer, column As Integer) As String
End Interface

Public Interface IWorkbooks
    Function Add() As IWorkbook
    Sub Close()
    Function Open(filename As String) As IWorkbook
End Interface

Public Interface IWorkbook
    ReadOnly Property Worksheets As IWorksheets
    ReadOnly Property Names As INames
    Sub Close()
End Interface

Public Interface IWorkbookWindowInfo
    Property DisplayHorizontalScrollBar As Boolean
    Property DisplayVerticalScrollBar As Boolean
    Property DisplayWorkbookTabs As Boolean
End Interface

Public Interface IWorksheets
    ReadOnly Property Count As Integer
    Default ReadOnly Property Item(index As Integer) As IWorksheet
    Default ReadOnly Property Item(name As String) As IWorksheet
    Function Add() As IWorksheet
End Interface

Public Interface ISheet
    ReadOnly Property Index As Integer
End Interface

Public Interface IWorksheet
    Inherits ISheet
    ReadOnly Property Cells As IRange
    Property Name As String
    Property ProtectContents As Boolean
    ''' <summary>
    ''' Only settable here, unlike SpreadsheetGear, where Visible can also be read.
    ''' </summary>
    WriteOnly Property Visible As SheetVisibility
    ReadOnly Property WindowInfo As IWorksheetWindowInfo
    Sub Delete()
    Sub SaveAs(filename As String, fileFormat As FileFormat)
End Interface

Public Interface IWorksheetWindowInfo
    ''' <summary>
    ''' These window settings are write-only here; in SpreadsheetGear they can also be read.
    ''' </summary>
    WriteOnly Property ScrollRow As Integer
    WriteOnly Property ScrollColumn As Integer
    WriteOnly Property SplitRows As Integer
    WriteOnly Property SplitColumns As Integer
    WriteOnly Property FreezePanes As Boolean
    WriteOnly Property DisplayGridlines As Boolean
    WriteOnly Property GridlineColor As Color
    Property DisplayHeadings As Boolean
End Interface

Public Interface INames
    Default ReadOnly Property Item(name As String) As IName
    Function Add(name As String, refersTo As String) As IName
End Interface

Public Interface IName
    ReadOnly Property RefersToRange As IRange
End Interface

Public Interface IRange
    Inherits IEnumerable
    Default ReadOnly Property Item(address As String) As IRange
    Default ReadOnly Property Item(row As Integer, column As Integer) As IRange
    Default ReadOnly Property Item(row1 As Integer, column1 As Integer, row2 As Integer, column2 As Integer) As IRange
    Property Value As Object
    ''' <summary>
    ''' Formula can only be set in this stub; SpreadsheetGear also lets it be read.
    ''' </summary>
    WriteOnly Property Formula As String
    Property NumberFormat As String
    ReadOnly Property Font As IFont
    ReadOnly Property Comment As IComment
    ReadOnly Property Validation As IValidation
    ReadOnly Property Address As String
    ReadOnly Property Row As Integer
    ReadOnly Property RowCount As Integer
    ReadOnly Property ColumnCount As Integer
    ReadOnly Property Columns As IRange
    ReadOnly Property WorkbookSet As IWorkbookSet
    WriteOnly Property HorizontalAlignment As HAlign
    WriteOnly Property VerticalAlignment As VAlign
    WriteOnly Property Locked As Boolean
    Function AddComment(text As String) As IComment
    Sub AutoFit()
    Sub Copy(destination As IRange)
    Sub Copy(destination As IRange, pasteType As PasteType)
    Sub CopyFromDataTable(dataTable As System.Data.DataTable, flags As Data.SetDataFlags)
    Sub DataSeries(columns As Boolean, type As DataSeriesType, [date] As DataSeriesDate, [step] As Double, [stop] As Double, trend As Boolean)
    Function Find(what As Object, after As IRange, lookIn As FindLookIn, lookAt As LookAt, searchOrder As SearchOrder, searchDirection As SearchDirection, matchCase As Boolean) As IRange
    Function Replace(what As String, replacement As String, lookAt As LookAt, searchOrder As SearchOrder, matchCase As Boolean) As Integer
    Sub Merge()
    Sub [Select]()
End Interface

Public Interface IValidation
    Sub Add(type As ValidationType, alertStyle As ValidationAlertStyle, validationOperator As ValidationOperator, formula1 As String, formula2 As String)
    Sub Delete()
End Interface

Public Interface IFont
    ''' <summary>
    ''' These font properties are write-only here, unlike SpreadsheetGear, where each can also be
    ''' read.
    ''' </summary>
    WriteOnly Property Bold As Boolean
    WriteOnly Property Color As Color
    WriteOnly Property Name As String
    WriteOnly Property Size As Double
End Interface

Public Interface IComment
    WriteOnly Property Visible As Boolean
    ReadOnly Property Shape As IShape
End Interface

Public Interface IShape
    ReadOnly Property TextFrame As ITextFrame
End Interface

Public Interface ITextFrame
    ReadOnly Property Characters As ICharacters
End Interface

Public Interface ICharacters
    ReadOnly Property Font As IFont
End Interface
