' Stand-in for Excel: the enumerations the add-in names (Excel and Office values).
Namespace Microsoft.Office.Interop.Excel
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
        xlDecimalSeparator = 3 : xlThousandsSeparator = 4 : xlListSeparator = 5 : xlColumnSeparator = 14 : xlRowSeparator = 15
    End Enum
    Public Enum XlSheetVisibility
        xlSheetHidden = 0 : xlSheetVisible = -1 : xlSheetVeryHidden = 2
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1 : xlCut = 2
    End Enum
    Public Enum XlPasteType
        xlPasteAll = -4104 : xlPasteFormats = -4122 : xlPasteFormulas = -4123 : xlPasteValues = -4163
    End Enum
    Public Enum XlPasteSpecialOperation
        xlPasteSpecialOperationNone = -4142 : xlPasteSpecialOperationAdd = 2 : xlPasteSpecialOperationSubtract = 3 : xlPasteSpecialOperationMultiply = 4 : xlPasteSpecialOperationDivide = 5
    End Enum
    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105 : xlColorIndexNone = -4142
    End Enum
    Public Enum XlPattern
        xlPatternAutomatic = -4105 : xlPatternNone = -4142 : xlPatternSolid = 1
    End Enum
    Public Enum XlUnderlineStyle
        xlUnderlineStyleNone = -4142 : xlUnderlineStyleSingle = 2 : xlUnderlineStyleDouble = -4119
    End Enum
    Public Enum XlBordersIndex
        xlDiagonalDown = 5 : xlDiagonalUp = 6 : xlEdgeLeft = 7 : xlEdgeTop = 8 : xlEdgeBottom = 9 : xlEdgeRight = 10 : xlInsideVertical = 11 : xlInsideHorizontal = 12
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1 : xlDash = -4115 : xlDashDot = 4 : xlDashDotDot = 5 : xlDot = -4118 : xlDouble = -4119 : xlSlantDashDot = 13 : xlLineStyleNone = -4142
    End Enum
    Public Enum XlBorderWeight
        xlHairline = 1 : xlThin = 2 : xlMedium = -4138 : xlThick = 4
    End Enum
    Public Enum XlLegendPosition
        xlLegendPositionBottom = -4107 : xlLegendPositionCorner = 2 : xlLegendPositionLeft = -4131 : xlLegendPositionRight = -4152 : xlLegendPositionTop = -4160
    End Enum
    Public Enum XlChartType
        xlArea = 1 : xlLine = 4 : xlPie = 5 : xlColumnClustered = 51 : xlColumnStacked = 52 : xlBarClustered = 57 : xlLineMarkers = 65
        xlXYScatter = -4169 : xlXYScatterSmooth = 72 : xlXYScatterSmoothNoMarkers = 73 : xlXYScatterLines = 74 : xlXYScatterLinesNoMarkers = 75
    End Enum
    Public Enum XlMarkerStyle
        xlMarkerStyleAutomatic = -4105 : xlMarkerStyleCircle = 8 : xlMarkerStyleDiamond = 2 : xlMarkerStyleNone = -4142 : xlMarkerStyleSquare = 1 : xlMarkerStyleTriangle = 3
    End Enum
    Public Enum XlAxisGroup
        xlPrimary = 1 : xlSecondary = 2
    End Enum
    Public Enum XlAxisType
        xlCategory = 1 : xlValue = 2 : xlSeriesAxis = 3
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    Public Enum MsoTriState
        msoTrue = -1 : msoFalse = 0 : msoCTrue = 1 : msoTriStateMixed = -2 : msoTriStateToggle = -3
    End Enum
    Public Enum MsoThemeColorIndex
        msoThemeColorMixed = -2 : msoNotThemeColor = 0 : msoThemeColorDark1 = 1 : msoThemeColorLight1 = 2 : msoThemeColorDark2 = 3 : msoThemeColorLight2 = 4
        msoThemeColorAccent1 = 5 : msoThemeColorAccent2 = 6 : msoThemeColorAccent3 = 7 : msoThemeColorAccent4 = 8 : msoThemeColorAccent5 = 9 : msoThemeColorAccent6 = 10
        msoThemeColorText1 = 13 : msoThemeColorBackground1 = 14 : msoThemeColorText2 = 15 : msoThemeColorBackground2 = 16
    End Enum
    Public Enum MsoShapeType
        msoAutoShape = 1 : msoChart = 3 : msoComment = 4 : msoPicture = 13 : msoTextBox = 17
    End Enum
    Public Enum MsoTextOrientation
        msoTextOrientationMixed = -2 : msoTextOrientationHorizontal = 1 : msoTextOrientationUpward = 2 : msoTextOrientationDownward = 3 : msoTextOrientationVertical = 5
    End Enum
    Public Enum MsoAutoSize
        msoAutoSizeMixed = -2 : msoAutoSizeNone = 0 : msoAutoSizeShapeToFitText = 1 : msoAutoSizeTextToFitShape = 2
    End Enum
    Public Enum MsoChartElementType
        msoElementPrimaryCategoryGridLinesNone = 328 : msoElementPrimaryCategoryGridLinesMajor = 329 : msoElementPrimaryCategoryGridLinesMinor = 330 : msoElementPrimaryCategoryGridLinesMinorMajor = 331
        msoElementPrimaryValueGridLinesNone = 332 : msoElementPrimaryValueGridLinesMajor = 333 : msoElementPrimaryValueGridLinesMinor = 334 : msoElementPrimaryValueGridLinesMinorMajor = 335
    End Enum
    Public Enum XlAxisType
        xlCategory = 1 : xlValue = 2 : xlSeriesAxis = 3
    End Enum
End Namespace
