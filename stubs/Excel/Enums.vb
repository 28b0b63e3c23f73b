' Stand-in for the Excel enumerations the add-in names (Microsoft.Office.Interop.Excel), with Excel's values.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum
    Public Enum XlWindowView
        xlNormalView = 1
        xlPageBreakPreview = 2
        xlPageLayoutView = 3
    End Enum
    ''' <summary>
    ''' Only xlAnd and xlOr are listed here, while Excel's XlAutoFilterOperator also has
    ''' xlTop10Items, xlFilterValues and other operators. XlLineStyle, XlPasteType and
    ''' XlPivotTableSourceType here likewise hold only some of Excel's members.
    ''' </summary>
    Public Enum XlAutoFilterOperator
        xlAnd = 1
        xlOr = 2
    End Enum
    Public Enum XlLookAt
        xlWhole = 1
        xlPart = 2
    End Enum
    Public Enum XlSearchOrder
        xlByRows = 1
        xlByColumns = 2
    End Enum
    Public Enum XlSearchDirection
        xlNext = 1
        xlPrevious = 2
    End Enum
    Public Enum XlHAlign
        xlHAlignCenter = -4108
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
        xlHAlignGeneral = 1
    End Enum
    Public Enum XlVAlign
        xlVAlignBottom = -4107
        xlVAlignCenter = -4108
        xlVAlignTop = -4160
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
    End Enum
    Public Enum XlReferenceStyle
        xlA1 = 1
        xlR1C1 = -4150
    End Enum
    Public Enum XlPasteType
        xlPasteAll = -4104
        xlPasteFormats = -4122
        xlPasteValues = -4163
        xlPasteColumnWidths = 8
        xlPasteFormulas = -4123
    End Enum
    Public Enum XlPivotTableSourceType
        xlDatabase = 1
    End Enum
    Public Enum XlInsertShiftDirection
        xlShiftDown = -4121
        xlShiftToRight = -4161
    End Enum
End Namespace

Namespace Microsoft.Office.Interop.Excel
    ''' <summary>Excel's constants as plain names (xlDown), for code that uses them without a type.</summary>
    Public Module XlConstants
        Public Const xlDown As Integer = XlDirection.xlDown
        Public Const xlUp As Integer = XlDirection.xlUp
        Public Const xlToLeft As Integer = XlDirection.xlToLeft
        Public Const xlToRight As Integer = XlDirection.xlToRight
    End Module
End Namespace
