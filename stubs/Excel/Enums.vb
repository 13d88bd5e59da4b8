' Stand-in for Excel: the enumerations the add-in names (Excel and Office values).
Namespace Microsoft.Office.Interop.Excel
    ''' <summary>
    ''' Each enumeration holds only the members named here, with Excel's and Office's values, while
    ''' the real enumerations have many more members, so any other member name will not compile
    ''' against this stub.
    ''' </summary>
    Public Enum XlCVError
        xlErrNull = 2000 : xlErrDiv0 = 2007 : xlErrValue = 2015 : xlErrRef = 2023 : xlErrName = 2029 : xlErrNum = 2036 : xlErrNA = 2042
    End Enum
    Public Enum XlCalculation
        xlCalculationAutomatic = -4105 : xlCalculationManual = -4135 : xlCalculationSemiautomatic = 2
    End Enum
    Public Enum XlReferenceStyle
        xlA1 = 1 : xlR1C1 = -4150
    End Enum
    Public Enum XlApplicationInternational
        xlDecimalSeparator = 3 : xlListSeparator = 5 : xlColumnSeparator = 14 : xlRowSeparator = 15
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1
    End Enum
    Public Enum XlPasteType
        xlPasteAll = -4104 : xlPasteFormats = -4122 : xlPasteFormulas = -4123 : xlPasteValues = -4163
    End Enum
    Public Enum XlLookAt
        xlPart = 2
    End Enum
    Public Enum XlPasteSpecialOperation
        xlPasteSpecialOperationNone = -4142
    End Enum
    Public Enum XlUnderlineStyle
        xlUnderlineStyleNone = -4142
    End Enum
    Public Enum XlBordersIndex
        xlEdgeLeft = 7 : xlEdgeTop = 8 : xlEdgeBottom = 9 : xlEdgeRight = 10 : xlInsideVertical = 11 : xlInsideHorizontal = 12
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1 : xlLineStyleNone = -4142
    End Enum
    Public Enum XlBorderWeight
        xlThin = 2
    End Enum
    Public Enum XlLegendPosition
        xlLegendPositionBottom = -4107 : xlLegendPositionRight = -4152
    End Enum
    Public Enum XlChartType
        xlLine = 4 : xlColumnClustered = 51 : xlColumnStacked = 52
        xlXYScatter = -4169 : xlXYScatterSmooth = 72
    End Enum
    Public Enum XlMarkerStyle
        xlMarkerStyleAutomatic = -4105 : xlMarkerStyleCircle = 8
    End Enum
    Public Enum XlAxisGroup
        xlPrimary = 1 : xlSecondary = 2
    End Enum
    Public Enum XlAxisType
        xlCategory = 1 : xlValue = 2
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    Public Enum MsoTriState
        msoTrue = -1 : msoFalse = 0
    End Enum
    Public Enum MsoThemeColorIndex
        msoThemeColorBackground1 = 14
    End Enum
    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum
    Public Enum MsoChartElementType
        msoElementPrimaryCategoryGridLinesMinorMajor = 331
        msoElementPrimaryValueGridLinesMinorMajor = 335
    End Enum
    Public Enum XlAxisType
        xlCategory = 1 : xlValue = 2
    End Enum
End Namespace
