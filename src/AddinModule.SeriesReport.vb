' Builds a "Series" worksheet with a header row of series names, a block of values or an array
' formula beneath it, and an optional timestamp column to its left. cSeriesReport moves one Range
' variable through these blocks with Offset and Range, so each block is placed relative to the one
' before it. cReleaseAndReplace frees each replaced COM wrapper as it goes, and Finally releases
' whatever is still held.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices


Partial Public Class AddinModule
    Inherits ADXAddinModule

    Public Sub cSeriesReport(ByVal SeriesNames() As String, ByVal SeriesLength As Integer, Optional ByVal SeriesData As Object(,) = Nothing, Optional ByVal SeriesFormulaArray As String = Nothing, Optional ByVal SeriesTimeStamp As Object = Nothing)

        Call cNewWorksheetWithName("Series")

        Dim rngData As Excel.Range = Nothing
        Dim rngCol As Excel.Range = Nothing
        Dim rngRow As Excel.Range = Nothing

        Dim StartRow As Integer = 0
        Dim StartCol As Integer = 0
        Dim EndRow As Integer = 1
        Dim EndCol As Integer = 1

        ' VB.NET arrays start at 0, so this is the name count: three names give UBound 2 and a
        ' width of 3.
        Dim SeriesEndCol As Integer = UBound(SeriesNames) + 1
        Dim SeriesAddress As String = Nothing
        Dim Sht As Worksheet = Nothing

        Dim winActive As Excel.Window = Nothing
        Try
            winActive = ExcelApp.ActiveWindow
            winActive.DisplayGridlines = False
            rngData = ExcelApp.Range("A1")
            rngData.Select()

            ' rngCol is never reassigned and is the top-left corner passed to each Range call
            ' below, while rngRow supplies the bottom-right corner.
            rngCol = ExcelApp.Cells(1, 1)

            StartRow = 0
            StartCol = 1
            EndRow = 1
            EndCol = SeriesEndCol

            rngRow = ExcelApp.Cells(EndRow, EndCol)

            ' The Offset argument is evaluated before the old wrapper is released, so the new
            ' range comes from a still-live object.
            rngData = cReleaseAndReplace(rngData, rngData.Offset(StartRow, StartCol))
            rngData = cReleaseAndReplace(rngData, rngData.Range(rngCol, rngRow))
            rngData.Select()

            rngData.Value = SeriesNames
            Call cFormatRange_InputLabel1(True)

            StartRow = 1
            StartCol = 0
            EndRow = SeriesLength
            EndCol = SeriesEndCol

            rngRow = cReleaseAndReplace(rngRow, ExcelApp.Cells(EndRow, EndCol))

            ' Offsetting one row down from the header places the values under the names, so the
            ' header step must run first.
            rngData = cReleaseAndReplace(rngData, rngData.Offset(StartRow, StartCol))
            rngData = cReleaseAndReplace(rngData, rngData.Range(rngCol, rngRow))
            rngData.Select()

            If Not (IsNothing(SeriesData)) Then
                rngData.Value = SeriesData
            Else
                ' Reached only when SeriesData is Nothing.
                rngData.FormulaArray = SeriesFormulaArray
            End If

            Call cFormatRange_ParameterValue1(True)

            ' External:=True makes the stored address include the workbook and sheet name.
            globalcSeriesReport_SeriesRangeAddress = rngData.Address(, , XlReferenceStyle.xlA1, True)

            If Not (IsNothing(SeriesTimeStamp)) Then
                StartRow = 0
                StartCol = -1
                EndRow = SeriesLength
                EndCol = 1

                rngRow = cReleaseAndReplace(rngRow, ExcelApp.Cells(EndRow, EndCol))

                ' Steps one column left of the value block for the timestamps.
                rngData = cReleaseAndReplace(rngData, rngData.Offset(StartRow, StartCol))
                rngData = cReleaseAndReplace(rngData, rngData.Range(rngCol, rngRow))
                rngData.Select()

                rngData.Value = SeriesTimeStamp
            Else
                Sht = ExcelApp.ActiveSheet
                ' With no timestamps, column A stays empty and is narrowed.
                Sht.Columns("A").ColumnWidth = 2.5
            End If

        Catch ex As Exception
            Throw
        Finally
            If Not IsNothing(rngData) Then Marshal.ReleaseComObject(rngData)
            If Not IsNothing(rngCol) Then Marshal.ReleaseComObject(rngCol)
            If Not IsNothing(rngRow) Then Marshal.ReleaseComObject(rngRow)
            If Not IsNothing(Sht) Then Marshal.ReleaseComObject(Sht)
            If Not IsNothing(winActive) Then Marshal.ReleaseComObject(winActive)
        End Try

    End Sub

    Private Function cReleaseAndReplace(ByVal OldRange As Excel.Range, ByVal NewRange As Excel.Range) As Excel.Range
        If Not IsNothing(OldRange) Then Marshal.ReleaseComObject(OldRange)
        Return NewRange
    End Function

End Class
