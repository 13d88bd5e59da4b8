' Adds Excel helpers to the add-in module: a test chart, message boxes that report window ranges,
' a preview that splits the selected column series into in-sample and out-of-sample ranges, and a
' series color selector. The preview reads the selection, passes it to cColumnSeriesFromRange,
' then reads the table, addresses and variable names that call leaves in SAFEEconometricsGlobals,
' so those globals must be filled before the percentages are applied. The computed addresses and
' counts go to the caller's text boxes and grid, and the color selector only writes the shared
' active color global.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports ADXExcelHelpers
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb

Partial Public Class AddinModule
    Inherits ADXAddinModule


#Region "Definizione di grafici"

#Disable Warning BC42105 ' La funzione non restituisce un valore in tutti i percorsi del codice
#Disable Warning BC42105 ' La funzione non restituisce un valore in tutti i percorsi del codice
#Disable Warning BC42105 ' La funzione non restituisce un valore in tutti i percorsi del codice
#Disable Warning BC42105 ' La funzione non restituisce un valore in tutti i percorsi del codice
#Disable Warning BC42105 ' La funzione non restituisce un valore in tutti i percorsi del codice
#Disable Warning BC42106 ' Impossibile convertire un'espressione nulla nel tipo 'Boolean'

#End Region 'Grafici

    ''' <summary>
    ''' Builds a fixed column chart on the active sheet from two hard-coded arrays, so it needs no
    ''' worksheet data.
    ''' </summary>
    Private Sub run_DeadChart()
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim chart As Microsoft.Office.Interop.Excel.Chart = Nothing
        Dim chartobject As Microsoft.Office.Interop.Excel.ChartObject
        Dim charts As Microsoft.Office.Interop.Excel.ChartObjects
        Dim charseriescollection As Microsoft.Office.Interop.Excel.SeriesCollection
        Dim YArray As Array = {1, 2, 1}
        Dim XArray As Array = {1, 2, 3}
        Try
            ws = ExcelApp.ActiveSheet
            charts = ws.ChartObjects

            ' Arguments are left, top, width and height in points, placing a 600 by 400 chart near
            ' the sheet's top-left.
            chartobject = charts.Add(10, 100, 600, 400)

            chart = chartobject.Chart
            chart.ChartType = 51 'XlChartType.xlColumnClustered
            charseriescollection = chart.SeriesCollection

            ' The first series plots y values 1, 2, 1 against x values 1, 2, 3, giving three
            ' columns.
            charseriescollection.NewSeries()
            With charseriescollection
                .Item(1).Values = YArray
                .Item(1).XValues = XArray
            End With


            ' This second series is added after the With block and gets no values or x values.
            charseriescollection.NewSeries()

        Finally
            ' Only the Chart reference is released here; the sheet, chart object and series
            ' collection references are left to the runtime.
            If Not IsNothing(chart) Then Marshal.ReleaseComObject(chart)
        End Try

    End Sub



    ''' <summary>
    ''' Shows the address of the cells visible in the active window; any failure shows the exception
    ''' text instead.
    ''' </summary>
    Private Sub MsgBoxVisibleRange()
        Try
            Dim VisibleRange As String
            Dim cActiveWindow As Microsoft.Office.Interop.Excel.Window
            cActiveWindow = ExcelApp.ActiveWindow
            VisibleRange = cActiveWindow.VisibleRange.Address
            MsgBox(VisibleRange)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub
    Public Sub MsgBoxRangeFromPoint()
        Dim PointRange As String
        Dim cActiveWindow As Microsoft.Office.Interop.Excel.Window
        Dim myUpperLeftX As Integer = 500
        Dim myUpperLeftY As Integer = 500
        Try
            cActiveWindow = ExcelApp.ActiveWindow
            ' RangeFromPoint takes screen coordinates in pixels, so the cell found at (500, 500)
            ' depends on window position, scroll and zoom; any exception during the lookup or the
            ' Address read is shown by the Catch.
            PointRange = cActiveWindow.RangeFromPoint(myUpperLeftX, myUpperLeftY).Address
            MsgBox(PointRange)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Sub

    '##################################################################################################################################
    ' Copy SFSeriesOneSheetTimeSeriesTable to 
    '    DataGridViewSeriesRange
    '    TextBoxSampleObservations
    '    TextBoxOutOfSampleObservations
    '    TextBoxForecastObservations
    ' InSampleMinInSampleMaxForecastPercentual(0): InSampleMin
    ' InSampleMinInSampleMaxForecastPercentual(1): InSampleMax
    ' InSampleMinInSampleMaxForecastPercentual(2): ForecastMax
    '##################################################################################################################################
    Public Sub cPreviewEconometricsSeriesRange(ByVal DataGridViewSeriesRange As System.Windows.Forms.DataGridView, _
                                               ByVal TextBoxSampleObservations As System.Windows.Forms.TextBox, _
                                               ByVal TextBoxOutOfSampleObservations As System.Windows.Forms.TextBox, _
                                               ByVal TextBoxForecastObservations As System.Windows.Forms.TextBox, _
                                               ByVal InSampleMinInSampleMaxForecastPercentual() As Double)
        Dim cSingleCellRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim cSelectionFirstColumnRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim cSeriesFirstDateRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim cEndRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim ivOffset() As Object
        Dim ihOffset As Integer
        Dim iDeltaY As Integer
        Dim iDeltaX As Integer
        Dim iEndY As Integer
        Dim isSeriesAddress As String
        Dim iSelectionColumns As Integer
        Dim iSubSetCode As Integer
        Dim isVariableName() As String
        Dim iSelectionRows As Integer
        Dim iCount As Integer
        Dim isEmptyFormula() As String
        Dim iSizeGrid As Integer
        Dim iInSampleMin As Integer
        Dim iInSampleInSampleMax As Integer
        Dim iForecastMax As Integer
        Dim inOutOfSample As Integer
        Dim ihEndOffset As Integer
        Dim ihSeriesOffset As Integer
        Dim iyEndOffset As Integer
        Dim ihCount As Integer
        Dim iy2EndOffset As Integer
        Dim iyOffset As Integer
        Dim iy3EndOffset As Integer
        Dim isDataArray As Object
        Dim ic As Integer
        Dim iy4EndOffset As Integer

        Dim bDoesExist As Boolean


        Try
            cSingleCellRange = ExcelApp.Selection

            ' Fills the SAFEEconometricsGlobals table, series addresses and variable names that
            ' every later step of this method reads.
            cColumnSeriesFromRange(cSingleCellRange)

            ' Both values are upper bounds of the table, and the loops below use 0 to
            ' iSelectionColumns - 1, one entry per series.
            iSelectionRows = UBound(SAFEEconometricsGlobals.globalcColumnSeriesFromRange_TimeSeriesTable, 1)
            iSelectionColumns = UBound(SAFEEconometricsGlobals.globalcColumnSeriesFromRange_TimeSeriesTable, 2)

            ' Each percentage is applied to iSelectionRows - 1 and rounded by CInt, which rounds
            ' halves to even; with iSelectionRows = 101 and percentages 0, 80, 100 the results are
            ' 0, 80 and 100.
            iInSampleMin = CInt((iSelectionRows - 1) * InSampleMinInSampleMaxForecastPercentual(0) / 100)
            iInSampleInSampleMax = CInt((iSelectionRows - 1) * InSampleMinInSampleMaxForecastPercentual(1) / 100)
            iForecastMax = CInt((iSelectionRows - 1) * InSampleMinInSampleMaxForecastPercentual(2) / 100)

            ' Calculates TextBoxSampleObservations.Text = TextBoxInsampleInSampleMax.Text - TextBoxInsampleMin.Text + 1
            ' Calculates TextBoxOutOfSampleObservations.Text = Min(TextBoxForecastMax.Text - TextBoxInsampleInSampleMax.Text, TextBoxSelectionRows - 1 - TextBoxInsampleInSampleMax.Text)
            ' Calculates TextBoxForecastObservations.Text = TextBoxSelectionRows - 1 - TextBoxInsampleInSampleMax.Text

            cSeriesFirstDateRange = ExcelApp.Range("A1")

            ReDim isVariableName(iSelectionColumns - 1)
            ReDim isEmptyFormula(iSelectionColumns - 1)

            ' The in-sample block spans min to max inclusive, so the example above gives 81 rows.
            iDeltaY = iInSampleInSampleMax - iInSampleMin + 1
            ihOffset = iInSampleMin
            iDeltaX = 1
            iEndY = 0

            For iSubSetCode = 0 To iSelectionColumns - 1
                isSeriesAddress = SAFEEconometricsGlobals.globalcColumnSeriesFromRange_SeriesAddress(iSubSetCode)



                cSelectionFirstColumnRange = ExcelApp.Range(isSeriesAddress)
                ' Used only as the relative bottom-right corner below, so Cells(81, 1) makes a
                ' block 81 rows tall and one column wide.
                cEndRange = ExcelApp.Cells(iDeltaY, iDeltaX)
                cSelectionFirstColumnRange = cSelectionFirstColumnRange.Offset(ihOffset, iEndY)
                ' Range called on a range resolves A1 and the end cell relative to that range's
                ' top-left cell, so the block starts ihOffset rows below the series address.
                cSelectionFirstColumnRange = cSelectionFirstColumnRange.Range(cSeriesFirstDateRange, cEndRange)
                isVariableName(iSubSetCode) = cSelectionFirstColumnRange.Address

            Next
            ' Define OutOfSample Range


            ' new code 2017
            iDeltaY = Min(iForecastMax - iInSampleInSampleMax, iSelectionRows - 1 - iInSampleInSampleMax)

            ' Out-of-sample data starts on the row after the in-sample maximum; with the example
            ' it is 81 rows below, taking Min(100 - 80, 100 - 80) = 20 rows.
            ihOffset = iInSampleInSampleMax + 1
            For iSubSetCode = 0 To iSelectionColumns - 1


                ' When the forecast or data end leaves no rows after the in-sample maximum, the
                ' grid gets an empty address instead of an invalid range.
                If iDeltaY > 0 Then
                    isSeriesAddress = SAFEEconometricsGlobals.globalcColumnSeriesFromRange_SeriesAddress(iSubSetCode)



                    cSelectionFirstColumnRange = ExcelApp.Range(isSeriesAddress)
                    cEndRange = ExcelApp.Cells(iDeltaY, iDeltaX)
                    cSelectionFirstColumnRange = cSelectionFirstColumnRange.Offset(ihOffset, iEndY)
                    cSelectionFirstColumnRange = cSelectionFirstColumnRange.Range(cSeriesFirstDateRange, cEndRange)
                    isEmptyFormula(iSubSetCode) = cSelectionFirstColumnRange.Address
                Else
                    isEmptyFormula(iSubSetCode) = ""
                End If
            Next

            ' Integers are converted to text implicitly; the example shows 20 forecast, 81 sample
            ' and 20 out-of-sample observations.
            TextBoxForecastObservations.Text = iForecastMax - iInSampleInSampleMax
            TextBoxSampleObservations.Text = iInSampleInSampleMax - iInSampleMin + 1
            TextBoxOutOfSampleObservations.Text = Min(iForecastMax - iInSampleInSampleMax, iSelectionRows - 1 - iInSampleInSampleMax)

            ' empty DataGridViewSeriesRange
            DataGridViewSeriesRange.Rows.Clear()
            ' One four-slot array is refilled for each row: role label, variable name, in-sample
            ' address and out-of-sample address.
            ReDim ivOffset(3)
            For ic = 0 To iSelectionColumns - 1
                ' The first series is labelled as the dependent Y and the rest as X1, X2 and so
                ' on, in table column order.
                If ic = 0 Then
                    ivOffset(0) = "Y"
                Else
                    ivOffset(0) = "X" & CStr(ic)
                End If
                ivOffset(1) = SAFEEconometricsGlobals.globalcColumnSeriesFromRange_VariableName(ic)
                ivOffset(2) = isVariableName(ic)
                ivOffset(3) = isEmptyFormula(ic)
                DataGridViewSeriesRange.Rows.Add(ivOffset)
            Next

        Catch
        Finally
            ' The empty Catch above ends the method silently on any error, so the grid and text
            ' boxes may be only partly updated; these releases cover the range references the
            ' variables still hold at exit.
            If Not IsNothing(cSingleCellRange) Then Marshal.ReleaseComObject(cSingleCellRange)
            If Not IsNothing(cSelectionFirstColumnRange) Then Marshal.ReleaseComObject(cSelectionFirstColumnRange)
            If Not IsNothing(cSeriesFirstDateRange) Then Marshal.ReleaseComObject(cSeriesFirstDateRange)
            If Not IsNothing(cEndRange) Then Marshal.ReleaseComObject(cEndRange)
        End Try

    End Sub


    ''' <summary>
    ''' Picks the active plot color from the first letter, case-insensitive: Y gives the actual
    ''' color, P the predicted and E the residual; any other letter leaves the active color
    ''' unchanged.
    ''' </summary>
    Public Sub cRunEconometricsQuickAnalysis_SetSeriesColor(ByVal SeriesToPlot As String)
        ' An empty string makes Substring throw and Nothing throws a NullReferenceException; no
        ' handler here catches either.
        Dim inSeriesToPlot As String = UCase(SeriesToPlot.Substring(0, 1))
        Select Case inSeriesToPlot
            Case "Y"
                SAFEEconometricsGlobals.globalEconometricsActiveColor = SAFEEconometricsGlobals.globalEconometricsActualColor
            Case "P"
                SAFEEconometricsGlobals.globalEconometricsActiveColor = SAFEEconometricsGlobals.globalEconometricsPredictedColor
            Case "E"
                SAFEEconometricsGlobals.globalEconometricsActiveColor = SAFEEconometricsGlobals.globalEconometricsResidualColor
        End Select

    End Sub


End Class
