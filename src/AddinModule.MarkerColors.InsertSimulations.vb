' Colours the active Excel chart from palettes returned by XLLContainer.sGetColorPalette, either
' one colour per series or one colour per point of a single series graded by its value. It also
' routes simulation-insertion requests to specialised routines by category. Palette rows are read
' as red, green and blue values indexed from zero. Both colouring routines take COM wrappers from
' ExcelApp.ActiveChart and release them with Marshal.ReleaseComObject in Finally. Exceptions are
' swallowed, so a failure part-way leaves the chart partly coloured with no error raised.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.ApplicationServices

Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports Extreme.Mathematics.LinearAlgebra

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Requests exactly as many palette colours as there are series, so series i takes row i-1.
    ''' With three series the palette has three rows, and the third series gets row 2. Only the fill
    ''' foreground colour of each series format is set.
    ''' </summary>
    Public Sub cFormatGraphAllSeriesMarkersColors(SequenceOrQualitativeOrDivergent As String, PaletteName As String)
        Dim c As Excel.Chart = Nothing
        Dim rng As Excel.Range = Nothing
        Dim series As Excel.Series = Nothing
        Dim serieFormat As Excel.ChartFormat = Nothing
        Dim seriesfill As Excel.FillFormat = Nothing
        Dim serieforecolor As Excel.ColorFormat = Nothing
        Dim sc As Excel.SeriesCollection = Nothing
        Dim ctr, k As Integer
        Dim i As Integer
        series = Nothing
        serieFormat = Nothing
        seriesfill = Nothing
        serieforecolor = Nothing
        c = ExcelApp.ActiveChart
        Try
            ' With no active chart, c is Nothing, and the exception this raises is caught and
            ' ignored.
            sc = DirectCast(c.SeriesCollection(), Excel.SeriesCollection)
            ctr = sc.Count
            Dim ColorsInPalette2 = XLLContainer.sGetColorPalette(SequenceOrQualitativeOrDivergent, PaletteName, ctr)
            For i = 1 To ctr
                series = DirectCast(c.SeriesCollection(i), Excel.Series)
                serieFormat = series.Format
                seriesfill = serieFormat.Fill
                serieforecolor = seriesfill.ForeColor
                serieforecolor.RGB = RGB(ColorsInPalette2(i - 1, 0), ColorsInPalette2(i - 1, 1), ColorsInPalette2(i - 1, 2))
                ' Each wrapper is released inside the loop from innermost to outermost and then
                ' set to Nothing. This keeps the Finally block from releasing the same object
                ' twice.
                If Not IsNothing(serieforecolor) Then Marshal.ReleaseComObject(serieforecolor) : serieforecolor = Nothing
                If Not IsNothing(seriesfill) Then Marshal.ReleaseComObject(seriesfill) : seriesfill = Nothing
                If Not IsNothing(serieFormat) Then Marshal.ReleaseComObject(serieFormat) : serieFormat = Nothing
                If Not IsNothing(series) Then Marshal.ReleaseComObject(series) : series = Nothing
            Next
        Catch ex As Exception
        Finally
            ' The per-series variables are still set here only when an exception stopped an
            ' iteration before its own releases ran.
            If Not IsNothing(c) Then Marshal.ReleaseComObject(c)
            If Not IsNothing(sc) Then Marshal.ReleaseComObject(sc)
            If Not IsNothing(series) Then Marshal.ReleaseComObject(series)
            If Not IsNothing(serieFormat) Then Marshal.ReleaseComObject(serieFormat)
            If Not IsNothing(seriesfill) Then Marshal.ReleaseComObject(seriesfill)
            If Not IsNothing(serieforecolor) Then Marshal.ReleaseComObject(serieforecolor)
        End Try
    End Sub
    ''' <summary>
    ''' Colours every point of one series from a 50-colour palette. FormatString picks the mapping:
    ''' "uniform", "centered standard normal" or "centered uniform". A Divergent palette splits
    ''' around the mean at index 25. An unmatched FormatString leaves serieColorindex at its
    ''' previous value, which starts at 0.
    ''' </summary>
    Public Sub cFormatGraphSerieMarkersColors(FormatString As String, SequenceOrQualitativeOrDivergent As String, PaletteName As String)
        Dim serieColorindex As Integer
        Dim c As Excel.Chart = Nothing
        Dim rng As Object
        Dim ar As Object
        Dim maxv As Double, Minv As Double
        Dim StandardDeviationValue As Double
        Dim MeanValue, seriesValue, Deviation, Zscore, tmp2, tmp1 As Double
        Dim NbImmediateserie As Object
        Dim numberofcolorsInrange, ctr, k, serie1, serie2, j, i As Integer
        Dim series As Excel.Series = Nothing
        Dim serieFormat As Excel.ChartFormat = Nothing
        Dim seriesfill As Excel.FillFormat = Nothing
        Dim serieforecolor As Excel.ColorFormat = Nothing
        Dim sc As Excel.SeriesCollection = Nothing
        series = Nothing
        serieFormat = Nothing
        seriesfill = Nothing
        serieforecolor = Nothing
        maxv = -1E+20
        Minv = 1E+20
        MeanValue = 0.0
        numberofcolorsInrange = 50
        c = ExcelApp.ActiveChart
        Try
            ' The series number is read from the digits that follow the first character of the
            ' selection text.
            rng = ExcelApp.ExecuteExcel4Macro("Selection()")
            NbImmediateserie = Val(Mid(rng, 2))
            sc = DirectCast(c.SeriesCollection(), Excel.SeriesCollection)
            Dim ColorsInPalette2 = XLLContainer.sGetColorPalette(SequenceOrQualitativeOrDivergent, PaletteName, numberofcolorsInrange)
            serie1 = 0
            ' This loop runs exactly once, for the series named by the selection.
            For serie2 = 1 To 1
                series = DirectCast(c.SeriesCollection(CInt(NbImmediateserie)), Excel.Series)
                ar = series.Values
                maxv = -1E+20
                Minv = 1E+20
                MeanValue = 0.0
                seriesValue = 0.0
                StandardDeviationValue = 0.0
                ' Series.Values returns a one-based array, so its upper bound is the number of
                ' points.
                ctr = UBound(ar, 1)
                For i = 1 To ctr
                    If ar(i) > maxv Then maxv = ar(i)
                    If ar(i) < Minv Then Minv = ar(i)
                    MeanValue = MeanValue + ar(i)
                    tmp2 = ar(i)
                Next
                MeanValue = MeanValue / ctr
                For i = 1 To ctr
                    StandardDeviationValue = StandardDeviationValue + (ar(i) - MeanValue) ^ 2
                Next
                ' This is the sample standard deviation with divisor ctr-1. For values 2, 4 and 6,
                ' the mean is 4 and the squared deviations sum to 8, giving the square root of 4,
                ' which is 2.
                seriesValue = Math.Pow(StandardDeviationValue / (ctr - 1), 0.5)
                serie1 = UBound(ar, 1)
                numberofcolorsInrange = 50
                For j = 1 To serie1
                    ' Maps min..max linearly onto 0..49, e.g. min 0, max 10, value 5 gives 24.5,
                    ' which rounds to 24 when stored in the Integer. If all values are equal,
                    ' every point takes the first colour.
                    If FormatString = "uniform" Then serieColorindex = If(maxv = Minv, 0.0, ((ar(j) - Minv) / (maxv - Minv)) * (numberofcolorsInrange - 1))
                    If FormatString = "centered standard normal" And SequenceOrQualitativeOrDivergent <> "Divergent" Then
                        Deviation = If(maxv = Minv, 0.0, Math.Abs((ar(j) - MeanValue) / seriesValue))
                        ' Maps |z|/3 onto 0..50, so three standard deviations from the mean reach
                        ' the top colour after clamping. For example, z = 1.5 gives 25.
                        serieColorindex = (Deviation / 3) * numberofcolorsInrange
                    End If
                    If FormatString = "centered uniform" And SequenceOrQualitativeOrDivergent <> "Divergent" Then
                        Deviation = Math.Abs(ar(j) - MeanValue)
                        tmp1 = Math.Max(maxv - MeanValue, MeanValue - Minv)
                        ' Scales by the larger distance from the mean to either extreme. With min
                        ' 0, max 10 and mean 4, tmp1 is 6. A value of 1 gives 3/6*50 = 25, and a
                        ' value of 10 gives 50, which is clamped to 49.
                        serieColorindex = If(maxv = Minv, 0.0, Deviation / tmp1) * numberofcolorsInrange
                    End If
                    If FormatString = "centered standard normal" And SequenceOrQualitativeOrDivergent = "Divergent" Then
                        tmp2 = ar(j)
                        ' Points above or at the mean map upward from index 25 and points below
                        ' map downward, so the palette's midpoint marks the mean.
                        If tmp2 - MeanValue >= 0 Then
                            Deviation = If(maxv = Minv, 0.0, Math.Abs((tmp2 - MeanValue) / seriesValue))
                            ' For z = +1.5, this gives 12.5 + 25 = 37.5, which is stored as 38
                            ' because the Integer conversion rounds halves to even.
                            serieColorindex = (Deviation / 3) * (numberofcolorsInrange / 2) + (numberofcolorsInrange / 2)
                        Else
                            Deviation = If(maxv = Minv, 0.0, Math.Abs((tmp2 - MeanValue) / seriesValue))
                            ' For z = -1.5, this gives 25 - 12.5 = 12.5, which is stored as 12.
                            serieColorindex = (numberofcolorsInrange / 2) - (Deviation / 3) * (numberofcolorsInrange / 2)
                        End If
                    End If
                    If FormatString = "centered uniform" And SequenceOrQualitativeOrDivergent = "Divergent" Then
                        tmp2 = ar(j)
                        If tmp2 - MeanValue >= 0 Then
                            Deviation = Math.Abs(tmp2 - MeanValue)
                            tmp1 = Math.Max(maxv - MeanValue, MeanValue - Minv)
                            ' This is the same split as the standard-normal case, but scaled by
                            ' the widest distance from the mean, so the farthest extreme reaches
                            ' index 50 before clamping.
                            serieColorindex = If(maxv = Minv, 0.0, Deviation / tmp1) * (numberofcolorsInrange / 2) + (numberofcolorsInrange / 2)
                        Else
                            Deviation = Math.Abs(tmp2 - MeanValue)
                            tmp1 = Math.Max(maxv - MeanValue, MeanValue - Minv)
                            serieColorindex = (numberofcolorsInrange / 2) - If(maxv = Minv, 0.0, Deviation / tmp1) * (numberofcolorsInrange / 2)
                        End If
                    End If
                    ' The palette rows run from 0 to 49, and the scalings above can produce 50 or
                    ' values outside that range. Clamping keeps the index valid.
                    If serieColorindex >= numberofcolorsInrange - 1 Then serieColorindex = numberofcolorsInrange - 1
                    If serieColorindex < 0 Then serieColorindex = 0
                    Try
                        ' Fill and line are set in separate Try blocks. A point that rejects one
                        ' setting still gets the other, and the loop moves on to the next point.
                        series.Points(j).format.fill.forecolor.rgb = RGB(ColorsInPalette2(serieColorindex, 0), ColorsInPalette2(serieColorindex, 1), ColorsInPalette2(serieColorindex, 2))
                    Catch ex As Exception
                    End Try
                    Try
                        series.Points(j).format.line.forecolor.rgb = RGB(ColorsInPalette2(serieColorindex, 0), ColorsInPalette2(serieColorindex, 1), ColorsInPalette2(serieColorindex, 2))
                    Catch ex As Exception
                    End Try
                Next
            Next
        Catch ex As Exception
        Finally
            ' Only c, sc and series are assigned in this method, so these are the wrappers the
            ' block actually frees.
            If Not IsNothing(c) Then Marshal.ReleaseComObject(c)
            If Not IsNothing(sc) Then Marshal.ReleaseComObject(sc)
            If Not IsNothing(series) Then Marshal.ReleaseComObject(series)
            If Not IsNothing(serieFormat) Then Marshal.ReleaseComObject(serieFormat)
            If Not IsNothing(seriesfill) Then Marshal.ReleaseComObject(seriesfill)
            If Not IsNothing(serieforecolor) Then Marshal.ReleaseComObject(serieforecolor)
        End Try
    End Sub
    ''' <summary>
    ''' Forces recalculation of the open workbooks through the Excel application object.
    ''' </summary>
    Public Sub cExcelappCalculate()
        ExcelApp.Calculate()
    End Sub
    ''' <summary>
    ''' Routes the request by exact Category text. Counter and Lagged variable take only the range
    ''' address, while the other categories also pass Item. An unrecognised category does nothing.
    ''' </summary>
    Public Sub cInsertSimulations(Category As String, Item As String, Rangeaddress As String)
        Select Case Category
            Case "Counter"
                cInsertSimulations_Counter(Rangeaddress)
            Case "Lagged variable"
                cInsertSimulations_Laggedvariable(Rangeaddress)
            Case "Uniform random generator"
                cInsertSimulations_UniformRandomGenerator(Item, Rangeaddress)
            Case "Random variable"
                cInsertSimulations_RandomVariable(Item, Rangeaddress)
            Case "Time series"
                cInsertSimulations_TimeSeries(Item, Rangeaddress)
            Case "Actuarial random variable"
                cInsertSimulations_ActuarialRandomVariable(Item, Rangeaddress)
            Case Else
        End Select
    End Sub
End Class
