' Stand-in for SpreadsheetGear: the enumerations and option values the callers name.

Public Enum FileFormat
    Excel8
End Enum

Public Enum ValidationType
    List
End Enum

Public Enum ValidationAlertStyle
    Information
    Warning
End Enum

Public Enum ValidationOperator
    [Default]
    Between
End Enum

Public Enum DataSeriesType
    AutoFill
    Chronological
    Growth
End Enum

Public Enum DataSeriesDate
    Day
    Weekday
    Year
End Enum

Public Enum LookAt
    Part
    Whole
End Enum

Public Enum SearchOrder
    ByRows
End Enum

Public Enum SearchDirection
    [Next]
End Enum

Public Enum FindLookIn
    Values
End Enum

Public Enum HAlign
    Center
End Enum

Public Enum VAlign
    Center
End Enum

Public Enum SheetVisibility
    VeryHidden
End Enum

Public Enum PasteType
    Formats
End Enum

Namespace Data
    <Flags>
    Public Enum SetDataFlags
        NoColumnHeaders = 1
    End Enum
End Namespace

Namespace Drawing.Printing
    Public Enum PrintWhat
        Workbook
    End Enum
End Namespace
