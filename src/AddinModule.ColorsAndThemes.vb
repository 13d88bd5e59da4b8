' Applies color schemes in Excel: a fixed grey look for the active chart's plot area and
' gridlines, a reversed category axis, palette-based fills for the selected cells and
' palette-based line colors for every chart series. Palettes come from sGetColorPalette as rows of
' red, green and blue components, which the methods pass to RGB. Cell coloring first gathers
' statistics over the whole selection, then maps each numeric cell to one of 50 palette rows. The
' formatting methods act on whatever chart or selection Excel has active, swallow exceptions, and
' release the COM objects they hold in a Finally block.
Imports SAFE.XLLModule1.XLLContainer
Imports System.ComponentModel
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports System.Windows.Forms
Imports System.Drawing
Imports AddinExpress
Imports System
Imports System.Xml.Serialization
Imports System.IO.Ports
Imports YahooFinanceAPI
Imports Newtonsoft.Json


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    '--- Colors & Themes

    Sub cFormatGraphPlotAreaGrey()

        Dim CurrentChart As Microsoft.Office.Interop.Excel.Chart
        Dim ThisPlotArea As Microsoft.Office.Interop.Excel.PlotArea = Nothing

        ' ActiveChart is Nothing when no chart is active, so the first member access inside the
        ' Try throws and the Catch ends the method with the chart unchanged.
        CurrentChart = ExcelApp.ActiveChart

        Try
            ThisPlotArea = CurrentChart.PlotArea
            ' The plot area gets a solid, fully opaque light grey fill, RGB(230, 230, 230).
            With ThisPlotArea.Format.Fill
                .Visible = MsoTriState.msoTrue
                .ForeColor.RGB = RGB(230, 230, 230)
                .Transparency = 0.0
                .Solid()
            End With
            CurrentChart.Axes(Microsoft.Office.Core.XlAxisType.xlValue, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary).HasMajorGridlines = True
            ' Major value gridlines use the theme's Background1 color at full opacity and 1.5 pt,
            ' so they stand out as drawn lines over the grey fill.
            With CurrentChart.Axes(Microsoft.Office.Core.XlAxisType.xlValue, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary).MajorGridlines.Format.Line
                .Visible = MsoTriState.msoTrue
                .ForeColor.ObjectThemeColor = MsoThemeColorIndex.msoThemeColorBackground1
                .ForeColor.TintAndShade = 0
                .ForeColor.Brightness = 0
                .Transparency = 0
                .Weight = 1.5
            End With
            CurrentChart.SetElement(335)
            ' Minor gridlines use the same color but with 0.6 transparency and 0.5 pt, so they
            ' read fainter than the major lines.
            With CurrentChart.Axes(Microsoft.Office.Core.XlAxisType.xlValue, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary).MinorGridlines.Format.Line
                .Visible = MsoTriState.msoTrue
                .ForeColor.ObjectThemeColor = MsoThemeColorIndex.msoThemeColorBackground1
                .ForeColor.TintAndShade = 0
                .ForeColor.Brightness = 0
                .Transparency = 0.6
                .Weight = 0.5
            End With
            ' The category axis repeats the value axis styling, so vertical and horizontal
            ' gridlines match.
            CurrentChart.Axes(Microsoft.Office.Core.XlAxisType.xlCategory, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary).HasMajorGridlines = True
            With CurrentChart.Axes(Microsoft.Office.Core.XlAxisType.xlCategory, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary).MajorGridlines.Format.Line
                .Visible = MsoTriState.msoTrue
                .ForeColor.ObjectThemeColor = MsoThemeColorIndex.msoThemeColorBackground1
                .ForeColor.TintAndShade = 0
                .ForeColor.Brightness = 0
                .Transparency = 0
                .Weight = 1.5
            End With
            CurrentChart.SetElement(331)
            With CurrentChart.Axes(Microsoft.Office.Core.XlAxisType.xlCategory, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary).MinorGridlines.Format.Line
                .Visible = MsoTriState.msoTrue
                .ForeColor.ObjectThemeColor = MsoThemeColorIndex.msoThemeColorBackground1
                .ForeColor.TintAndShade = 0
                .ForeColor.Brightness = 0
                .Transparency = 0.6
                .Weight = 0.5
            End With

        Catch ex As Exception

        Finally

            ' Releasing in Finally frees the references even when formatting stops partway
            ' through.
            If IsNothing(CurrentChart) = False Then Marshal.ReleaseComObject(CurrentChart)
            If IsNothing(ThisPlotArea) = False Then Marshal.ReleaseComObject(ThisPlotArea)
        End Try

    End Sub

    Public Sub cFormatGraphAxisXInverseOrder()

        Dim CurrentChart As Microsoft.Office.Interop.Excel.Chart
        Dim ThisPlotArea As Microsoft.Office.Interop.Excel.PlotArea = Nothing

        CurrentChart = ExcelApp.ActiveChart

        Try
            ' Assigning True, rather than flipping the current value, means repeated calls leave
            ' the axis reversed.
            CurrentChart.Axes(Microsoft.Office.Core.XlAxisType.xlCategory, Microsoft.Office.Interop.Excel.XlAxisGroup.xlPrimary).ReversePlotOrder = True
        Catch ex As Exception

        Finally

            If IsNothing(CurrentChart) = False Then Marshal.ReleaseComObject(CurrentChart)
            If IsNothing(ThisPlotArea) = False Then Marshal.ReleaseComObject(ThisPlotArea)
        End Try


    End Sub



    ''' <summary>
    ''' FormatString picks the mapping ("uniform", "centered standard normal" or "centered
    ''' uniform"). For the centered mappings, a "Divergent" palette splits at its midpoint so that
    ''' values below and above the mean fall on opposite halves.
    ''' </summary>
    Public Sub cFormatSelectedCells(FormatString As String, SequenceOrQualitativeOrDivergent As String, PaletteName As String)
        Dim CurrentRange As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim SelectedArea As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim NumberOfRows As Integer = 0
        Dim NumberOfColumns As Integer = 0
        Dim xlSelectedValueVector(,) As Object
        Dim xlColors As Object

        Try

            'compute number of colors needed
            Dim NumberOfColorsInPalette As Integer = 50

            ' All selected areas are flattened into one vector, so min, max, mean and standard
            ' deviation describe the whole selection, not each area separately.
            xlSelectedValueVector = cGetSelectedRangeAreasVectorizedValues(True)

            'ComputeRange
            Dim xlSelectedValueVectorUbound As Integer = UBound(xlSelectedValueVector)
            ' Each statistics helper returns a 2-D result, and its (0, 0) element holds the
            ' scalar.
            Dim xlMaxValue As Double = sMxMaximum(xlSelectedValueVector, 8348712389471288784L)(0, 0)
            Dim xlMinValue As Double = sMxMinimum(xlSelectedValueVector, 8348712389471288784L)(0, 0)
            Dim xlSvValue As Double = sMxStandardDeviation(xlSelectedValueVector, 8348712389471288784L)(0, 0)
            Dim xlAvValue As Double = sMxMean(xlSelectedValueVector, 8348712389471288784L)(0, 0)
            Dim vColorArray(xlSelectedValueVectorUbound) As Object

            ' The palette is requested with the same 50 colors that the index scaling below
            ' assumes.
            xlColors = sGetColorPalette(SequenceOrQualitativeOrDivergent, PaletteName, CStr(NumberOfColorsInPalette))

            'compute component of every cell

            SelectedArea = ExcelApp.Selection
            Dim AreasCount As Integer = 0
            AreasCount = SelectedArea.Areas.Count

            ' A multi-area selection is walked area by area, because its Cells are indexed
            ' relative to each area.
            For si = 1 To AreasCount

                CurrentRange = SelectedArea.Areas(si)

                NumberOfRows = CurrentRange.Rows.Count
                NumberOfColumns = CurrentRange.Columns.Count

                For ri = 1 To NumberOfRows
                    For ci = 1 To NumberOfColumns

                        Dim colorindex As Integer
                        ' Text and blank cells fail this test and keep their existing fill.
                        If sIsNumber(CurrentRange.Cells(ri, ci).value) Then
                            Dim CurrentCellValue As Double = CurrentRange.Cells(ri, ci).value

                            If FormatString = "uniform" Then
                                Dim f As Double = CurrentCellValue
                                ' The index scales linearly from min to max. With min 10, max 20
                                ' and value 15, 0.5 * 49 = 24.5, and assigning that to an Integer
                                ' rounds to the even neighbour, 24. If all values are equal, every
                                ' cell gets index 0.
                                colorindex = If(xlMaxValue = xlMinValue, 0.0, (f - xlMinValue) / (xlMaxValue - xlMinValue) * (NumberOfColorsInPalette - 1))
                            End If

                            If FormatString = "centered standard normal" And SequenceOrQualitativeOrDivergent <> "Divergent" Then
                                ' The index is |z| / 3 scaled by 50, so the palette spans 0 to 3
                                ' standard deviations from the mean. For z = 2, 0.667 * 50 = 33.3
                                ' becomes 33. Values beyond 3 SD pass 49 and are clamped below.
                                Dim f As Double = If(xlMaxValue = xlMinValue, 0.0, Math.Abs((CurrentCellValue - xlAvValue) / xlSvValue))
                                Dim f3 As Double = f / 3
                                colorindex = f3 * NumberOfColorsInPalette
                            End If

                            If FormatString = "centered uniform" And SequenceOrQualitativeOrDivergent <> "Divergent" Then
                                ' Distance from the mean is divided by the larger of the two
                                ' half-ranges. With min 10, mean 15, max 20 and value 18, 3 / 5 =
                                ' 0.6 gives index 30.
                                Dim f As Double = Math.Abs(CurrentCellValue - xlAvValue)
                                Dim f2 As Double = Math.Max(xlMaxValue - xlAvValue, xlAvValue - xlMinValue)
                                Dim f3 As Double = If(xlMaxValue = xlMinValue, 0.0, f / f2)
                                colorindex = f3 * NumberOfColorsInPalette
                            End If

                            If FormatString = "centered standard normal" And SequenceOrQualitativeOrDivergent = "Divergent" Then
                                ' Values at or above the mean map to the upper half (25 to 50),
                                ' and values below it map down from 25. For z = -1.5, 25 - 0.5 *
                                ' 25 = 12.5, which rounds to 12.
                                If CurrentCellValue - xlAvValue >= 0 Then
                                    Dim f As Double = If(xlMaxValue = xlMinValue, 0.0, Math.Abs((CurrentCellValue - xlAvValue) / xlSvValue))
                                    Dim f3 As Double = f / 3
                                    colorindex = f3 * (NumberOfColorsInPalette / 2) + (NumberOfColorsInPalette / 2)
                                Else
                                    Dim f As Double = If(xlMaxValue = xlMinValue, 0.0, Math.Abs((CurrentCellValue - xlAvValue) / xlSvValue))
                                    Dim f3 As Double = f / 3
                                    colorindex = (NumberOfColorsInPalette / 2) - (f3 * (NumberOfColorsInPalette / 2))
                                End If
                            End If

                            If FormatString = "centered uniform" And SequenceOrQualitativeOrDivergent = "Divergent" Then
                                ' With min 10, mean 15 and max 20, value 18 gives 0.6 * 25 + 25 =
                                ' 40 and value 12 gives 25 - 15 = 10. The maximum reaches 50,
                                ' which is then clamped to 49.
                                If CurrentCellValue - xlAvValue >= 0 Then
                                    Dim f As Double = Math.Abs(CurrentCellValue - xlAvValue)
                                    Dim f2 As Double = Math.Max(xlMaxValue - xlAvValue, xlAvValue - xlMinValue)
                                    Dim f3 As Double = If(xlMaxValue = xlMinValue, 0.0, f / f2)
                                    colorindex = f3 * (NumberOfColorsInPalette / 2) + (NumberOfColorsInPalette / 2)
                                Else
                                    Dim f As Double = Math.Abs(CurrentCellValue - xlAvValue)
                                    Dim f2 As Double = Math.Max(xlMaxValue - xlAvValue, xlAvValue - xlMinValue)
                                    Dim f3 As Double = If(xlMaxValue = xlMinValue, 0.0, f / f2)
                                    colorindex = ((NumberOfColorsInPalette / 2) - (f3 * (NumberOfColorsInPalette / 2)))
                                End If
                            End If

                            ' Clamping keeps every mapping inside rows 0 to 49 of the palette,
                            ' including outliers and the upper end of the divergent scales.
                            If colorindex < 0 Then colorindex = 0
                            If colorindex >= NumberOfColorsInPalette Then colorindex = NumberOfColorsInPalette - 1

                            ' Columns 0, 1 and 2 of the palette row are the red, green and blue
                            ' components.
                            CurrentRange.Cells(ri, ci).Interior.Color = RGB(xlColors(colorindex, 0), xlColors(colorindex, 1), xlColors(colorindex, 2))

                        End If

                    Next
                Next

            Next

        Catch ex As Exception

        Finally

            If IsNothing(SelectedArea) = False Then Marshal.ReleaseComObject(SelectedArea)
            If IsNothing(CurrentRange) = False Then Marshal.ReleaseComObject(CurrentRange)
        End Try


    End Sub


    Sub cFormatGraphAllSeriesLineColors(SequenceOrQualitativeOrDivergent As String, PaletteName As String)
        Dim CurrentChart As Microsoft.Office.Interop.Excel.Chart = Nothing
        Dim SeriesObject As Microsoft.Office.Interop.Excel.Series = Nothing
        Dim SeriesFormat As Microsoft.Office.Interop.Excel.ChartFormat = Nothing
        Dim lineFormat As Microsoft.Office.Interop.Excel.LineFormat = Nothing
        Dim colorFormat As Microsoft.Office.Interop.Excel.ColorFormat = Nothing
        Dim SeriesCollection As Microsoft.Office.Interop.Excel.SeriesCollection = Nothing

        CurrentChart = ExcelApp.ActiveChart

        Try
            SeriesCollection = CurrentChart.SeriesCollection()
            Dim seriescount As Integer = SeriesCollection.Count
            ' The palette is sized to the series count, so each series gets its own color.
            Dim colors = sGetColorPalette(SequenceOrQualitativeOrDivergent, PaletteName, CStr(seriescount))
            For si = 1 To seriescount
                SeriesObject = CurrentChart.SeriesCollection(si)
                SeriesFormat = SeriesObject.Format
                lineFormat = SeriesFormat.Line
                colorFormat = lineFormat.ForeColor
                ' Series are numbered from 1 but palette rows from 0, so series si takes row si -
                ' 1.
                colorFormat.RGB = RGB(colors(si - 1, 0), colors(si - 1, 1), colors(si - 1, 2))
                ' Releasing and clearing each object per iteration leaves the Finally block to
                ' release only what an interrupted iteration still holds.
                Marshal.ReleaseComObject(colorFormat) : colorFormat = Nothing
                Marshal.ReleaseComObject(lineFormat) : lineFormat = Nothing
                Marshal.ReleaseComObject(SeriesFormat) : SeriesFormat = Nothing
                Marshal.ReleaseComObject(SeriesObject) : SeriesObject = Nothing
            Next


        Catch ex As Exception

        Finally

            If IsNothing(CurrentChart) = False Then Marshal.ReleaseComObject(CurrentChart)
            If IsNothing(SeriesCollection) = False Then Marshal.ReleaseComObject(SeriesCollection)
            If IsNothing(SeriesObject) = False Then Marshal.ReleaseComObject(SeriesObject)
            If IsNothing(SeriesFormat) = False Then Marshal.ReleaseComObject(SeriesFormat)
            If IsNothing(lineFormat) = False Then Marshal.ReleaseComObject(lineFormat)
            If IsNothing(colorFormat) = False Then Marshal.ReleaseComObject(colorFormat)
        End Try


    End Sub

    ''' <summary>
    ''' The category argument is passed through unchanged to sGetColorPalettesNames.
    ''' </summary>
    Public Function cGetColorPalettesNames(SequenceOrQualitativeOrDivergent)
        Return sGetColorPalettesNames(SequenceOrQualitativeOrDivergent)
    End Function

    ''' <summary>
    ''' This always requests an eight-color palette for the given category and name, whatever the
    ''' palette's use elsewhere.
    ''' </summary>
    Function cGetColorPaletteSample(SequenceOrQualitativeOrDivergent, PaletteName)
        Return sGetColorPalette(SequenceOrQualitativeOrDivergent, PaletteName, CStr(8))
    End Function
End Class
