Imports System.Runtime.InteropServices
Imports AddinExpress.MSO

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection

Imports AddinExpress.XL

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Global Variables Definition Region"
#End Region

#Region "MySAFE Configurations Definition Region"



#End Region

#Region " Component Designer generated code "

    ''' <summary>
    ''' Creates the container the first time it is requested and returns that same instance
    ''' afterwards. The designer components are held here, and RemoveComponents later empties this
    ''' container.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        'Required by the Add-in Express 
        If components Is Nothing Then
            components = New System.ComponentModel.Container()
        End If
        Return components
    End Function

#End Region

#Region " Add-in Express Automatic Code "

    ''' <summary>
    ''' Called by COM registration and unregistration of the assembly. Both hand the type to the
    ''' Add-in Express base class, which does the actual registry work.
    ''' </summary>
    <ComRegisterFunction()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        ADXAddinModule.ADXRegister(t)
    End Sub
    <ComUnregisterFunction()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        ADXAddinModule.ADXUnregister(t)
    End Sub
    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub
    ''' <summary>
    ''' Casts the base module's current instance to this class, so other code can reach the helpers
    ''' below without holding a reference of its own.
    ''' </summary>
    Public Shared ReadOnly Property CurrentInstance() As AddinModule
        Get
            Return CType(AddinExpress.MSO.ADXAddinModule.CurrentInstance, AddinModule)
        End Get
    End Property
    ''' <summary>
    ''' Every Excel helper in this class reaches the host application through this cast of
    ''' HostApplication.
    ''' </summary>
    Public ReadOnly Property ExcelApp() As Excel._Application
        Get
            Return CType(HostApplication, Microsoft.Office.Interop.Excel._Application)
        End Get
    End Property
#End Region

#Region "Design Region"
    ''' <summary>
    ''' SAFETaskPane is the one designer item RemoveComponents switches off by name after it empties
    ''' the container.
    ''' </summary>
    Friend WithEvents SAFE As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents SAFETaskPane As AddinExpress.XL.ADXExcelTaskPanesCollectionItem
#End Region

#Region "Global Constants Definition Region"
    ''' <summary>
    ''' Backing container returned by GetContainer and emptied by RemoveComponents when features are
    ''' disabled.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

#Region "Global Variables Definition Region"
    ''' <summary>
    ''' Set by the licence checks in the constructor; when it is still False after the trial check,
    ''' the add-in's components are removed.
    ''' </summary>
    Private isActivated As Boolean

#End Region

#Region "My Constants Definitions Region"
    ''' <summary>
    ''' Message identifier that the OnSendMessage handler compares against, so any sender must post
    ''' exactly this value for the handler to react.
    ''' </summary>
    Public WM_ShowMyPane As Integer = 2824
#End Region

    ''' <summary>
    ''' Checks the licence first, then the trial. Features are removed only when the licence check
    ''' fails, the trial reports zero days left, and a second licence check also fails.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Visual styles apply only to forms created afterwards, so the call comes before any form
        ' or message box this module may show.
        System.Windows.Forms.Application.EnableVisualStyles()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        TurboActivate.VersionGUID = "YOUR-TURBOACTIVATE-VERSION-GUID"
        ' An InternetError result is counted as activated, so a user who is offline keeps the
        ' features and only sees a warning.
        Try
            ' Are we genuinely activated?
            Dim iv As IsGenuineResult = TurboActivate.IsGenuine(90, 14, True, False)
            isActivated = (iv = IsGenuineResult.Genuine OrElse iv = IsGenuineResult.GenuineFeaturesChanged OrElse iv = IsGenuineResult.InternetError)

            ' Copied into the shared global so other code can read the licence state without
            ' calling TurboActivate again.
            SAFEGeneralGlobals.globalIsLicenseActivated = isActivated


            If (iv = IsGenuineResult.InternetError) Then
                MsgBox("Failed to check if SAFE TOOLBOXES is activated: please check your internet connection.", vbOKOnly, Nothing)
            End If

        Catch ex As TurboActivateException
            MessageBox.Show("Failed to check if activated: " & ex.Message)
        End Try

        ' This block runs only when the first check did not report activation. Any exception from
        ' the trial calls is swallowed, so the features stay enabled in that case.
        If Not isActivated Then
            Try
                ' check if we have a trial available (safely)
                TurboActivate.UseTrial(TurboActivate.TA_Flags.TA_SYSTEM)
                ' Next, find the number of days remaining in the trial
                Dim trialdays As Integer = TurboActivate.TrialDaysRemaining()
                ' When more than zero trial days remain, nothing further happens here and the
                ' add-in keeps all its features.
                SAFEGeneralGlobals.globalTrialDaysRemaining = trialdays
                If (SAFEGeneralGlobals.globalTrialDaysRemaining = 0) Then
                    ' Show is non-modal, so the second licence check below runs right after the
                    ' form appears, not after the user closes it.
                    Dim frm As New FormAbout()
                    frm.Show()

                    ' Repeats the first check with the same arguments and the same rule for
                    ' InternetError. An exception here leaves isActivated False, which leads to
                    ' the features being removed.
                    Try
                        ' Are we genuinely activated?
                        Dim iv As IsGenuineResult = TurboActivate.IsGenuine(90, 14, True, False)
                        isActivated = (iv = IsGenuineResult.Genuine OrElse iv = IsGenuineResult.GenuineFeaturesChanged OrElse iv = IsGenuineResult.InternetError)

                        SAFEGeneralGlobals.globalIsLicenseActivated = isActivated


                        If (iv = IsGenuineResult.InternetError) Then
                            MsgBox("Failed to check if SAFE TOOLBOXES is activated: please check your internet connection.", vbOKOnly, Nothing)
                        End If

                    Catch ex As Exception
                    End Try

                    If Not isActivated Then
                        cDisableAppFeatures()
                    End If

                End If
            Catch ex2 As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Public entry point for turning the add-in's features off; it simply delegates to
    ''' RemoveComponents.
    ''' </summary>
    Public Sub cDisableAppFeatures()
        RemoveComponents()
    End Sub

    Private Sub RemoveComponents()
        ' The loop runs backwards because each Remove shrinks the collection. Walking forwards
        ' would shift later items down and skip every second one.
        For index = components.Components.Count - 1 To 0 Step -1

            components.Remove(components.Components(index))

        Next
        SAFETaskPane.Enabled = False

    End Sub

    ''' <summary>
    ''' Reacts only to WM_ShowMyPane and then shows the most recent entry of the XLL module's
    ''' Messages list. Nothing is shown when that module has no current instance or the list is
    ''' empty.
    ''' </summary>
    Private Sub AddinModule_OnSendMessage(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXSendMessageEventArgs) Handles Me.OnSendMessage

        If (e.Message = WM_ShowMyPane) Then
            Dim MyXLAM As XLLModule1
            MyXLAM = XLLModule1.CurrentInstance

            If Not (MyXLAM Is Nothing) Then
                If (MyXLAM.Messages.Count > 0) Then
                    Dim SendMsg As String
                    SendMsg = MyXLAM.Messages(MyXLAM.Messages.Count - 1).ToString()
                    MsgBox(SendMsg)
                End If
            End If
        End If

    End Sub


#Region "Variaveis Persistentes"
    ''' <summary>
    ''' Reads the persistent calendar name through the XLL container and then sets the flag, so
    ''' callers can tell that the import has already run.
    ''' </summary>
    Public Sub cCarregaVariaveisPersistentes()

        globalFinancePersistentCalendarName = XLLModule1.XLLContainer.sGetGlobalPersistentVariable("PersistentCalendarName", False)

        globalVariaveisPersistentesImportadas = True

    End Sub
#End Region

#Region "Excel Options"
    ''' <summary>
    ''' Reads Date1904 from the active workbook and releases the workbook COM reference before
    ''' returning. With no declared return type, the Boolean is returned as an Object.
    ''' </summary>
    Public Function cExcelOptions_IsDate1904()
        Dim TempWorkbook As Workbook
        Dim bDate1904 As Boolean
        TempWorkbook = ExcelApp.ActiveWorkbook

        bDate1904 = TempWorkbook.Date1904

        If Not IsNothing(TempWorkbook) Then Marshal.ReleaseComObject(TempWorkbook)

        Return bDate1904
    End Function
    ''' <summary>
    ''' Returns the list separator exactly as Excel reports it under its international settings.
    ''' </summary>
    Public Function cExcelOptions_FormulaSeparator()
        Dim sList As String

        sList = CStr(ExcelApp.International(XlApplicationInternational.xlListSeparator))
        Return sList
    End Function
    ''' <summary>
    ''' Uses Excel's row separator unless it equals the decimal separator. For example, if both were
    ''' ",", the list separator would be returned instead, which keeps array constants separate from
    ''' decimal numbers.
    ''' </summary>
    Public Function cExcelOptions_RowArraySeparator()
        Dim sList As String

        sList = CStr(ExcelApp.International(XlApplicationInternational.xlRowSeparator))

        If sList = CStr(ExcelApp.International(XlApplicationInternational.xlDecimalSeparator)) Then
            sList = CStr(ExcelApp.International(XlApplicationInternational.xlListSeparator))
            Return sList
        Else
            Return sList
        End If
    End Function
    ''' <summary>
    ''' Same rule as the row version, applied to the column separator: it falls back to the list
    ''' separator when the column separator equals the decimal separator.
    ''' </summary>
    Public Function cExcelOptions_ColumnArraySeparator()
        Dim sList As String

        sList = CStr(ExcelApp.International(XlApplicationInternational.xlColumnSeparator))

        If sList = CStr(ExcelApp.International(XlApplicationInternational.xlDecimalSeparator)) Then
            sList = CStr(ExcelApp.International(XlApplicationInternational.xlListSeparator))
            Return sList
        Else
            Return sList
        End If

    End Function


#End Region

#Region "Excel Range Helpers"
    ''' <summary>
    ''' Decides from the number format text alone. The "/", "-" and ":" checks skip the first
    ''' character, while "aaaa" is searched for in the whole format. For example, "dd/mm/yyyy"
    ''' leaves "d/mm/yyyy", which contains "/", so it is True; "0.00" matches none of the checks and
    ''' is False.
    ''' </summary>
    Public Shared Function cIsRangeDateFormatted(ByVal TargetCell As Excel.Range) As Boolean
        Dim sFormat As String

        sFormat = CStr(TargetCell.NumberFormat)

        If sFormat.Substring(1).IndexOf("/") >= 0 Then Return True
        If sFormat.Substring(1).IndexOf("-") >= 0 Then Return True
        If sFormat.Substring(1).IndexOf(":") >= 0 Then Return True
        If sFormat.IndexOf("aaaa") >= 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' A cell counts as empty only when its Formula is the empty string. Any exception while
    ''' reading it makes the result False.
    ''' </summary>
    Public Shared Function cIsEmptyRange(ByVal TargetCell As Excel.Range) As Boolean
        Dim bResult As Boolean = False

        Try
            If TargetCell.Formula = "" Then bResult = True
        Catch ex As Exception
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Excel's default missing value counts as numeric. Otherwise the cell is numeric when
    ''' multiplying its value by 1 does not throw and its formula is not empty. For example, "abc"
    ''' throws during the multiplication and gives False, and a blank cell gives False through the
    ''' formula check.
    ''' </summary>
    Public Shared Function cIsNumericRange(ByVal TargetCell As Excel.Range) As Boolean
        Dim dValue As Double
        Dim bResult As Boolean = False

        Try
            If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(TargetCell.Value())) Then Return True

            dValue = TargetCell.Value * 1
            bResult = True

            If TargetCell.Formula = "" Then Return False
        Catch ex As Exception
        End Try

        Return bResult
    End Function
#End Region

#Region "General Helpers"

    ''' <summary>
    ''' Assumes both lower bounds are 1, as they are for the array Range.Value returns for a
    ''' multi-cell range, so UBound gives the row and column counts. For example, a 3x2 input
    ''' becomes an array indexed 0..2 by 0..1, with the same values in the same places.
    ''' </summary>
    Private Function cFromOneBasedMatrixToZeroBasedMatrix(ByVal OneBasedMatrix(,) As Object) As Object
        Dim ZeroBasedMatrix(,) As Object
        Dim NumRows, NumColumns As Integer


        NumRows = UBound(OneBasedMatrix, 1)
        NumColumns = UBound(OneBasedMatrix, 2)

        ReDim ZeroBasedMatrix(NumRows - 1, NumColumns - 1)

        For i As Integer = 1 To NumRows
            For j As Integer = 1 To NumColumns
                ZeroBasedMatrix(i - 1, j - 1) = OneBasedMatrix(i, j)
            Next
        Next

        Return ZeroBasedMatrix

    End Function

#End Region

#Region "Range Areas and Time Series"
    ''' <summary>
    ''' Flattens each selected area row by row, joins the areas in Areas order through sVecBind, and
    ''' returns a single-column 2D array. It can drop non-numeric entries first. On an exception the
    ''' function returns whatever had been built, which may be Nothing.
    ''' </summary>
    Public Function cGetSelectedRangeAreasVectorizedValues(Optional ByVal ExcludeNonNumeric As Boolean = True) As Object(,)

        Dim SelectedRange As Excel.Range = Nothing
        Dim SelectedRangeArea As Excel.Range = Nothing

        Dim SelectedRangeVectorizedValues() As Object = Nothing
        Dim TempVectorizedValues() As Object = Nothing


        Dim temprowscount As Integer = 0
        Dim tempcolumnscount As Integer = 0

        Dim Offset As Integer = 0

        Dim CleanSelectedRangeVectorizedValues(,) As Object = Nothing

        Try


            ' Selected Range
            SelectedRange = CType(ExcelApp.Selection, Excel.Range)

            Dim NumberOfRangeAreas As Integer = 0
            ' Range areas count
            NumberOfRangeAreas = SelectedRange.Areas.Count

            For i As Integer = 1 To NumberOfRangeAreas

                ' current area
                SelectedRangeArea = SelectedRange.Areas(i)
                temprowscount = SelectedRangeArea.Rows.Count
                tempcolumnscount = SelectedRangeArea.Columns.Count
                ' need offset between number of time series areas
                ReDim TempVectorizedValues(temprowscount * tempcolumnscount - 1)
                Offset = 0

                For idx1 As Integer = 1 To temprowscount
                    For idx2 As Integer = 1 To tempcolumnscount
                        TempVectorizedValues(Offset) = SelectedRangeArea.Cells(idx1, idx2).value
                        Offset = Offset + 1
                    Next
                Next


                If (i = 1) Then
                    SelectedRangeVectorizedValues = TempVectorizedValues
                Else
                    SelectedRangeVectorizedValues = XLLModule1.XLLContainer.sVecBind(SelectedRangeVectorizedValues, TempVectorizedValues)
                End If
            Next

            ' Clean non numerical Values
            Dim TotalDataLenght As Integer
            Dim CurrentRow As Integer

            ' This is the upper bound, not the count, so arrays sized with it hold every element.
            TotalDataLenght = UBound(SelectedRangeVectorizedValues, 1)
            CurrentRow = 0

            ' First : count the number of readable data


            ReDim CleanSelectedRangeVectorizedValues(TotalDataLenght, 0)

            If IsNothing(ExcludeNonNumeric) OrElse (ExcludeNonNumeric = True) Then
                For i As Integer = 0 To TotalDataLenght
                    If XLLModule1.XLLContainer.sIsNumber(SelectedRangeVectorizedValues(i)) Then
                        CleanSelectedRangeVectorizedValues(CurrentRow, 0) = SelectedRangeVectorizedValues(i)
                        CurrentRow = CurrentRow + 1
                    End If
                Next

                ' reduce again
                CurrentRow = CurrentRow - 1
                Dim ReducedValues(CurrentRow, 0) As Object
                For i As Integer = 0 To CurrentRow
                    ReducedValues(i, 0) = CleanSelectedRangeVectorizedValues(i, 0)
                Next
                CleanSelectedRangeVectorizedValues = ReducedValues


            Else
                ' Without the filter, every value is copied in its joined order.
                ReDim Preserve CleanSelectedRangeVectorizedValues(TotalDataLenght, 0)
                For i As Integer = 0 To TotalDataLenght
                    CleanSelectedRangeVectorizedValues(i, 0) = SelectedRangeVectorizedValues(i)
                Next

            End If


        Catch ex As Exception

        Finally
            ' Only the selection and the last area visited are still referenced here, so those are
            ' the two released.
            If Not IsNothing(SelectedRange) Then Marshal.ReleaseComObject(SelectedRange)

            If Not IsNothing(SelectedRangeArea) Then Marshal.ReleaseComObject(SelectedRangeArea)
        End Try


        Return CleanSelectedRangeVectorizedValues

    End Function


    ''' <summary>
    ''' Returns one A1-style address per area, in Areas order. For example, a selection made of two
    ''' blocks yields a two-element array. On an error the array may be partly filled or Nothing.
    ''' </summary>
    Public Function cGetSelectedRangeAreasAddress()

        Dim SelectedRange As Excel.Range = Nothing
        Dim SelectedRangeArea As Excel.Range = Nothing

        Dim ReturnString() As String = Nothing

        Try

            SelectedRange = CType(ExcelApp.Selection, Excel.Range)

            Dim NumberOfRangeAreas As Integer = 0

            NumberOfRangeAreas = SelectedRange.Areas.Count

            ReDim ReturnString(NumberOfRangeAreas - 1)

            For i As Integer = 1 To NumberOfRangeAreas
                SelectedRangeArea = SelectedRange.Areas(i)
                ReturnString(i - 1) = SelectedRangeArea.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
            Next


        Catch ex As Exception
        Finally
            If Not IsNothing(SelectedRange) Then Marshal.ReleaseComObject(SelectedRange)

            If Not IsNothing(SelectedRangeArea) Then Marshal.ReleaseComObject(SelectedRangeArea)
        End Try


        Return ReturnString

    End Function
    ''' <summary>
    ''' Returns how many areas the current selection has and releases the selection reference before
    ''' returning.
    ''' </summary>
    Public Function cColumnSeriesFromRangeNumberofAreas()
        Dim SelectedRange As Excel.Range = Nothing
        Dim NumberOfRangeAreas As Integer = 0

        ' Selected Range
        SelectedRange = CType(ExcelApp.Selection, Excel.Range)
        NumberOfRangeAreas = 0

        ' Range areas count

        NumberOfRangeAreas = SelectedRange.Areas.Count
        If Not IsNothing(SelectedRange) Then Marshal.ReleaseComObject(SelectedRange)

        Return NumberOfRangeAreas
    End Function
    ''' <summary>
    ''' For each area, finds a vertical run of numeric cells, takes a name from the cell above the
    ''' run and timestamps from a column to its left, and stores all of them in global arrays
    ''' indexed by area. The global arrays are then joined into one table. The TargetRange argument
    ''' is overwritten inside the loop.
    ''' </summary>
    Public Sub cColumnSeriesFromRange(ByVal TargetRange As Excel.Range)

        Dim SelectedRange As Excel.Range = Nothing

        Dim FirstTimeSeriesObservation As Excel.Range


        Dim TargetCell As Excel.Range
        Dim TempOffsetCell As Excel.Range
        Dim tempoffsetcell2 As Excel.Range = Nothing

        ' Range areas count
        Dim NumberOfRangeAreas As Integer = -1

        Dim FirstTimeSeriesArray As Excel.Range

        ' General Variables

        Dim TimeSeriesLength As Integer
        Dim OffsetValue As Integer
        Dim TempValue As Object


        OffsetValue = 0
        TimeSeriesLength = 0

        Dim isDate1904 As Boolean = XLLModule1.XLLContainer.sExcelOptions_IsDate1904()

        SelectedRange = CType(ExcelApp.Selection, Excel.Range)

        ' Range areas count

        NumberOfRangeAreas = SelectedRange.Areas.Count - 1


        ReDim globalcColumnSeriesFromRange_VariableNameAddress(NumberOfRangeAreas)
        ReDim globalcColumnSeriesFromRange_SeriesAddress(NumberOfRangeAreas)
        ReDim globalcColumnSeriesFromRange_TimeStampAddress(NumberOfRangeAreas)
        ReDim globalcColumnSeriesFromRange_VariableName(NumberOfRangeAreas)
        ReDim globalcColumnSeriesFromRange_Series(NumberOfRangeAreas)
        ReDim globalcColumnSeriesFromRange_TimeStamp(NumberOfRangeAreas)
        globalcColumnSeriesFromRange_NumberOfRangeAreas = NumberOfRangeAreas

        For i As Integer = 0 To NumberOfRangeAreas
            OffsetValue = -1
            TimeSeriesLength = 0

            Dim FoundFlag, StartFoundFlag, TopFaundFlag As Boolean
            FoundFlag = False
            StartFoundFlag = False
            TopFaundFlag = False

            Try

                '*************************************
                '   Finding Selected Range Top-left corner
                '*************************************
                TargetCell = Nothing

                ' Areas is 1-based while the global arrays are 0-based, hence i + 1.
                TargetCell = SelectedRange.Areas(i + 1)

                TargetCell = cGetArrayTopLeftCell(TargetCell)

                ' An area whose top-left cell is empty is skipped, and its slots in the global
                ' arrays stay Nothing.
                If TargetCell.Formula = "" Then
                    Continue For
                End If

                ' A non-numeric top-left cell is treated as a header, and the series starts on the
                ' row below it.
                If Not cIsNumericRange(TargetCell) Then
                    TargetCell = TargetCell.Offset(1, 0) : FirstTimeSeriesObservation = TargetCell
                Else
                    FirstTimeSeriesObservation = TargetCell
                End If


                Try
                    ' Walks down until the first non-numeric cell, then moves
                    ' FirstTimeSeriesObservation to the last numeric cell. For example, with
                    ' numbers at offsets 0 to 4, the loop stops with OffsetValue 5, the bottom
                    ' moves to offset 4, and the length becomes 4.
                    While (Not StartFoundFlag)
                        OffsetValue = OffsetValue + 1
                        FirstTimeSeriesArray = FirstTimeSeriesObservation.Offset(OffsetValue, 0)
                        If Not cIsNumericRange(FirstTimeSeriesArray) Then
                            FirstTimeSeriesObservation = FirstTimeSeriesObservation.Offset(OffsetValue - 1, 0)
                            StartFoundFlag = True
                        End If
                    End While
                    TimeSeriesLength = OffsetValue - 1
                Catch ex As Exception

                End Try

                '*************************************
                '   Boundaries Adjustment from top
                '   Checking for Numerical Data above
                '*************************************
                FirstTimeSeriesArray = TargetCell
                ' Walks up from the start cell. The first pass reads the start cell itself and
                ' adds 1, and each further numeric cell above adds 1. Continuing the example,
                ' offset 0 brings the length to 5, and a header at offset -1 adds 1 and then takes
                ' it back, leaving 5.
                OffsetValue = 1
                Try
                    While Not TopFaundFlag
                        OffsetValue = OffsetValue - 1
                        TempOffsetCell = FirstTimeSeriesArray.Offset(OffsetValue, 0)
                        TimeSeriesLength = TimeSeriesLength + 1
                        If Not cIsNumericRange(TempOffsetCell) Then
                            FirstTimeSeriesArray = FirstTimeSeriesArray.Offset(OffsetValue + 1, 0)
                            TopFaundFlag = True
                            TimeSeriesLength = TimeSeriesLength - 1
                        End If
                    End While

                Catch ex As Exception
                    ' At the top row, Offset(-1) throws before the length is increased. The start
                    ' cell is then taken as the top, and the count is already correct.
                    FirstTimeSeriesArray = FirstTimeSeriesArray.Offset(OffsetValue + 1, 0)
                End Try


                ' A run with no numeric cells shows its length and leaves this area's slots empty.
                If (TimeSeriesLength <= 0) Then
                    MsgBox(TimeSeriesLength)
                    Continue For
                End If

                '*************************************
                ' Creating the Range Time Series
                '*************************************
                TargetRange = ExcelApp.Range(FirstTimeSeriesArray, FirstTimeSeriesObservation)
                ' The series address is stored with its external reference in Excel's current
                ' reference style.
                globalcColumnSeriesFromRange_SeriesAddress(i) = TargetRange.Address(, , ExcelApp.ReferenceStyle, True)

                ' The 1-based array from Value is converted to 0-based, and then Excel's missing
                ' values are mapped through SAFEExtreme.
                TempValue = TargetRange.Value()

                globalcColumnSeriesFromRange_Series(i) = cFromOneBasedMatrixToZeroBasedMatrix(TempValue)

                '*************************************
                ' Handling Missing Values (Excel -> SAFE)
                '*************************************
                globalcColumnSeriesFromRange_Series(i) = SAFEExtreme.xFromExcelMissingValueToExtremeMissingValue(globalcColumnSeriesFromRange_Series(i))


            Catch ex As Exception
            End Try

            Try
                ' The cell above the series supplies the variable name. When that cell is empty,
                ' or the offset fails at the top row, the series address is used as the name
                ' instead.
                TargetCell = CType(TargetRange.Cells(1, 1), Excel.Range)

                TargetCell = TargetCell.Offset(-1, 0)
                If TargetCell.Formula <> "" Then
                    globalcColumnSeriesFromRange_VariableName(i) = TargetCell.Value
                    globalcColumnSeriesFromRange_VariableNameAddress(i) = TargetCell.Address(, , ExcelApp.ReferenceStyle, True)
                Else
                    globalcColumnSeriesFromRange_VariableName(i) = globalcColumnSeriesFromRange_SeriesAddress(i)
                    globalcColumnSeriesFromRange_VariableNameAddress(i) = Nothing
                End If

            Catch ex As Exception
                globalcColumnSeriesFromRange_VariableName(i) = globalcColumnSeriesFromRange_SeriesAddress(i)
                globalcColumnSeriesFromRange_VariableNameAddress(i) = Nothing
            End Try


            ' Walks left from the series' first cell to the first non-numeric cell, which is taken
            ' as the top of the timestamp column. If the walk runs past the first column, the
            ' catch fills the timestamps 1 to n instead.
            Try
                TargetCell = CType(TargetRange.Cells(1, 1), Excel.Range)
                OffsetValue = 1

                Try
                    While Not FoundFlag
                        OffsetValue = OffsetValue - 1
                        TempOffsetCell = TargetCell.Offset(0, OffsetValue)
                        If Not cIsNumericRange(TempOffsetCell) Then
                            TargetCell = TargetCell.Offset(0, OffsetValue)
                            FoundFlag = True
                        End If
                    End While

                Catch ex As Exception
                    globalcColumnSeriesFromRange_TimeStampAddress(i) = Nothing
                    ReDim globalcColumnSeriesFromRange_TimeStamp(i)(TimeSeriesLength - 1, 0)
                    For UnitOffsetIndex As Integer = 0 To TimeSeriesLength - 1
                        globalcColumnSeriesFromRange_TimeStamp(i)(UnitOffsetIndex, 0) = UnitOffsetIndex + 1
                    Next
                End Try

                ' Date Time array

                ' Range time series address, start with predict the time series is a data series

                Dim predictedstarttime As Boolean = True

                ' Every one of the TimeSeriesLength cells going down must hold a Date, or the
                ' series falls back to sequential indices.
                For index1 As Integer = 1 To TimeSeriesLength

                    TempOffsetCell = TargetCell.Offset(index1 - 1, 0)

                    If TypeName((TempOffsetCell.Value)) <> "Date" Then
                        globalcColumnSeriesFromRange_TimeStampAddress(i) = Nothing
                        predictedstarttime = False
                        Exit For
                    End If
                Next

                If predictedstarttime Then
                    tempoffsetcell2 = ExcelApp.Range(TargetCell, TempOffsetCell)
                    globalcColumnSeriesFromRange_TimeStampAddress(i) = tempoffsetcell2.Address(, , ExcelApp.ReferenceStyle, True)
                    ReDim globalcColumnSeriesFromRange_TimeStamp(i)(TimeSeriesLength - 1, 0)

                    Dim isdata1904 As Integer = 0
                    ' When the workbook uses the 1904 date system, 1462 is added to each serial so
                    ' that it matches the 1900-system serial for the same day. For example, a 1904
                    ' serial of 0 becomes 1462.
                    If isDate1904 = True Then isdata1904 = 1462
                    For UnitOffsetIndex As Integer = 0 To TimeSeriesLength - 1
                        TempOffsetCell = CType(tempoffsetcell2.Cells(UnitOffsetIndex + 1, 1), Excel.Range)
                        globalcColumnSeriesFromRange_TimeStamp(i)(UnitOffsetIndex, 0) = TempOffsetCell.Value2 + isdata1904
                    Next
                Else
                    ' Without dates, the timestamps are simply positions. For example, a length of
                    ' 4 gives 1, 2, 3, 4.
                    ReDim globalcColumnSeriesFromRange_TimeStamp(i)(TimeSeriesLength - 1, 0)
                    For UnitOffsetIndex As Integer = 0 To TimeSeriesLength - 1
                        globalcColumnSeriesFromRange_TimeStamp(i)(UnitOffsetIndex, 0) = UnitOffsetIndex + 1
                    Next
                End If

            Catch ex As Exception
            End Try

        Next

        ' Runs once after all areas, so it reads every per-area global array filled above.
        globalcColumnSeriesFromRange_TimeSeriesTable = cColumnSeriesFromRangeOuterJoin(False, True)

        ' Only the last reference held in each variable is released here.
        If Not IsNothing(FirstTimeSeriesArray) Then Marshal.ReleaseComObject(FirstTimeSeriesArray)
        If Not IsNothing(FirstTimeSeriesObservation) Then Marshal.ReleaseComObject(FirstTimeSeriesObservation)
        If Not IsNothing(TargetCell) Then Marshal.ReleaseComObject(TargetCell)
        If Not IsNothing(tempoffsetcell2) Then Marshal.ReleaseComObject(tempoffsetcell2)
        If Not IsNothing(TargetRange) Then Marshal.ReleaseComObject(TargetRange)
        If Not IsNothing(TempOffsetCell) Then Marshal.ReleaseComObject(TempOffsetCell)
        If Not IsNothing(SelectedRange) Then Marshal.ReleaseComObject(SelectedRange)

    End Sub


#End Region
End Class
