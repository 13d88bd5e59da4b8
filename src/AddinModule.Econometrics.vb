Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Rebuilds the chart as one column per season. Each column gets jittered points for its
    ''' values, with its smallest and largest values tinted, and a box plot is drawn over all the
    ''' columns. Any exception clears the chart areas and series, so a half-built chart is never
    ''' left on screen.
    ''' </summary>
    Public Sub cPlotRunEconometricsQuickAnalysis_BoxPlot(ByVal Graph As System.Windows.Forms.DataVisualization.Charting.Chart)
        Try
            ' seriesIndex is 1-based. Values 1 to 6 select a column of the loaded values, and
            ' later, minus one, index the name array. The value 0 is what remains when the stored
            ' name matched none of the six Case labels.
            Dim seriesIndex As Integer
            ' The stored name picks a column of globalEconometricsSeriesValues. Any other string
            ' matches no Case, so seriesIndex keeps its Integer default of 0.
            Select Case SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_BoxPlot
                ' The six codes map to 1 to 6 in the same order as the array literal that rewrites
                ' the stored name further down, so the code that yields k sits at index k - 1
                ' there. Adding or reordering a code means changing both lists together, or the
                ' rewritten name would differ from the column drawn.
                Case "yi" : seriesIndex = 1
                Case "pi" : seriesIndex = 2
                Case "ei" : seriesIndex = 3
                Case "yo" : seriesIndex = 4
                Case "po" : seriesIndex = 5
                Case "eo" : seriesIndex = 6
            End Select
            ' UBound(..., 2) + 1 is the column count of the loaded values, so a choice past the
            ' last column falls back to the last one. For example, "eo" (6) with three loaded
            ' columns (UBound 2) becomes Min(6, 3) = 3. A name that matched no Case left
            ' seriesIndex at 0, and Min keeps it at 0.
            seriesIndex = Math.Min(seriesIndex, UBound(SAFEEconometricsGlobals.globalEconometricsSeriesValues, 2) + 1)
            ' The stored choice is rewritten to the capped column, so the name passed to the
            ' color setter below names the column plotted.
            If (seriesIndex >= 1) Then
                ' The rewrite is stored back into SAFEEconometricsGlobals, so it lasts beyond this
                ' call. For example, "eo" with five loaded columns caps to Min(6, 5) = 5. Index 4
                ' of the literal is "po", so the next call starts from "po" even if more columns
                ' are loaded by then. With seriesIndex 0 this block is skipped and the unmatched
                ' name stays as it was.
                SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_BoxPlot = New String() {"yi", "pi", "ei", "yo", "po", "eo"}(seriesIndex - 1)
            End If
            ' CType throws if the returned object is not a 2-D Object array, and the Catch then
            ' clears the chart.
            Dim columnValues As Object(,) = CType(XLLModule1.XLLContainer.sMxGetCol(SAFEEconometricsGlobals.globalEconometricsSeriesValues, seriesIndex), Object(,))
            ' This call gets the name after the rewrite above. The active color it leaves behind
            ' therefore belongs to the column actually plotted, not to the original out-of-range
            ' choice.
            cRunEconometricsQuickAnalysis_SetSeriesColor(CStr(SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_BoxPlot))
            ' The color is read after cRunEconometricsQuickAnalysis_SetSeriesColor has run with
            ' the chosen series name, so the read must stay after that call.
            Dim baseColor As Color = SAFEEconometricsGlobals.globalEconometricsActiveColor
            ' FromArgb(alpha, color) keeps the RGB of the active color and replaces only its
            ' alpha. At 130 the box plot stays partly see-through, so the points under it still
            ' show.
            Dim shadowColor As Color = Color.FromArgb(130, baseColor)
            ' At alpha 50, the tint for the smallest and largest points is much fainter than the
            ' box plot color.
            Dim highlightColor As Color = Color.FromArgb(50, baseColor)
            ' Both collections are emptied before rebuilding. The names "AREA", "DataSeries1"
            ' onward and "BoxPlotSeries" are added again below, and the chart collections
            ' reject a second item with a name already present.
            Graph.ChartAreas.Clear()
            ' With both collections empty, the area named "AREA" added below is the only area in
            ' Graph. That is why the axis styling near the end can reach it as ChartAreas(0)
            ' instead of by name.
            Graph.Series.Clear()
            ' The chosen column is flattened to 1-D and split by season length and first-value
            ' offset into a matrix. In that matrix, row t is an occurrence and column j is a
            ' season slot. Everything below reads it as values(t, j), and column j is drawn at x =
            ' j + 1.
            Dim values As Object(,) = CType(XLLModule1.XLLContainer.sVecSeparate(SAFEExtreme.xFromObject2dTo1d(columnValues), SAFEEconometricsGlobals.globalEconometricsBoxPlotSeasonLenght, SAFEEconometricsGlobals.globalEconometricsBoxPlotSeasonFirstValue, 8348712389471288784L), Object(,))
            ' valuesN1 is the last row index and valuesN2 the last column index of the split
            ' matrix.
            Dim valuesN1 = UBound(values, 1)
            ' For example, a split matrix of 3 rows by 4 columns gives valuesN1 = 2 and valuesN2 =
            ' 3, so each drawn column gets three points and four DataSeries are built. Both are
            ' inclusive upper indices, which is why the loops below run To valuesN1 and compare j1
            ' with valuesN2 + 1.
            Dim valuesN2 = UBound(values, 2)
            ' One flag per season column, indexed 0 to valuesN2. A flag is True when the column
            ' holds at least one value that is not the Excel default missing value.
            Dim valuesN2Interval(valuesN2) As Boolean
            ' This pass must finish before any drawing. A column with no real value must not enter
            ' the min/max loop, because that loop would never set largeValIndex for it.
            For j = 0 To valuesN2
                ' yes starts False for every column and is only ever set to True inside the row
                ' loop. One real cell anywhere in the column keeps it True, and a missing cell
                ' after it cannot undo that. The row loop has no early exit, so every cell of the
                ' column is tested.
                Dim yes = False
                ' The scan covers rows 0 to valuesN1, the same rows the drawing loops read, so the
                ' flag describes exactly the cells that will be plotted for this column.
                For t = 0 To valuesN1
                    ' This is the same missing-value call the drawing loops use to choose DBNull.
                    ' The two must agree, so that a column flagged True has at least one cell that
                    ' reaches the min/max comparisons and sets both indices.
                    If (Not XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t, j))) Then
                        ' For example, a column holding {missing, 4.2, missing} sets yes at t = 1.
                        ' The column is then drawn with three points: the two missing rows become
                        ' DBNull points, and row 1 carries both tints.
                        yes = True
                    End If
                Next
                ' Only a column where every cell is missing is flagged False. A single real value
                ' among missing ones is enough to draw the column.
                If (Not yes) Then
                    ' A False flag does not drop the column. Its block still creates and adds an
                    ' empty DataSeries, so series numbering and the box plot list stay contiguous
                    ' from DataSeries1.
                    valuesN2Interval(j) = False
                Else
                    ' True here means at least one cell of the column passes the missing test.
                    ' That is what lets the min/max search in the drawing block find a row for
                    ' both tints.
                    valuesN2Interval(j) = True
                End If
            Next
            ' Every series below sets ChartArea to this same name. Renaming the area means
            ' renaming it in each of those assignments.
            Dim area = New DataVisualization.Charting.ChartArea("AREA")
            ' The area is added before any series, and each series then names it by the string
            ' "AREA". This is the only ChartAreas.Add in the method, so after the earlier Clear it
            ' is ChartAreas(0) for the axis settings at the end.
            Graph.ChartAreas.Add(area)
            ' The four running variables are declared once and shared by all thirty unrolled
            ' blocks and by the For loop after them. Each block resets both running values before
            ' it scans, so the comparisons in one column start fresh.
            Dim largeValIndex As Integer = 0
            ' Double.MinValue is the most negative double, so the first real value in a column
            ' always replaces it.
            Dim largeValBV As Double = Double.MinValue
            ' Unlike largeValIndex, smallValIndex is not reset at the start of a block. It still
            ' ends up pointing into the current column, because smallValBV is reset to
            ' Double.MaxValue and the first real value then replaces both. For example, column 1
            ' leaves smallValIndex = 5; if column 2's first real cell is row 0, the < test sets it
            ' to 0 at once.
            Dim smallValIndex As Integer = 0
            ' Double.MaxValue works the same way for the smallest value: the first real value
            ' always replaces it.
            Dim smallValBV As Double = Double.MaxValue
            ' j1 is the 1-based column number. It builds the series name, sets the x centre of the
            ' points and, minus one, indexes both values and valuesN2Interval. The same variable
            ' then drives the For loop that handles columns past 30.
            Dim j1 As Integer
            ' t1 is the row counter shared by every block. Each block sets it back to 0 before its
            ' Do While, because the previous block leaves it at valuesN1 + 1.
            Dim t1 As Integer
            ' Columns 1 to 30 are unrolled below, and each block runs the same steps. Column j1
            ' reads values column j1 - 1 and is drawn at x = j1.
            j1 = 1
            ' A block runs only when the split produced at least j1 columns. With valuesN2 = 3
            ' there are four columns, so blocks 1 to 4 run and blocks 5 to 30 are skipped.
            If (j1 <= valuesN2 + 1) Then
                ' The running extremes are reset at the start of each column, so the tinted points
                ' are the extremes of this column only.
                largeValIndex = 0
                ' Without this reset, a large value carried over from the previous column could
                ' exceed every value here. The > test would then never pass, and the tint would
                ' land on row 0 whatever this column holds.
                largeValBV = Double.MinValue
                ' The low side is reset the same way, so the < test never compares against a value
                ' from an earlier column.
                smallValBV = Double.MaxValue
                ' The series is created and added even when the column has no real value. Its name
                ' must exist because the BoxPlotSeries list below names every column from 1 to
                ' valuesN2 + 1.
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(1))
                ' A Point chart places each marker at its own x value. That is what lets the
                ' random x offsets below spread the markers sideways within the column.
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                ' The string must equal the name given to the area created above. Every series in
                ' this method uses the same literal.
                dataSeriesToAdd.ChartArea = "AREA"
                ' The series joins Graph before its points are filled. If anything in the row loop
                ' throws, the series is already in the collection, and the Catch removes it
                ' together with the rest.
                Graph.Series.Add(dataSeriesToAdd)
                ' An all-missing column stays an empty series. Skipping it here also skips the
                ' Points(index) lookups, which would fail on a series with no points.
                If (valuesN2Interval(j1 - 1)) Then
                    ' t1 is reset only inside the flag check. For an all-missing column the row
                    ' counter is not touched and no point is added.
                    t1 = 0
                    ' Every row t adds exactly one point, missing or not. That keeps point index
                    ' equal to row index, which the tint step at the end of the block relies on.
                    Do While (t1 <= valuesN1)
                        ' Rnd returns a value in [0, 1), so the point lands in [j1 - 0.3, j1 +
                        ' 0.3). For column 1 that is 0.7 to just under 1.3, which keeps
                        ' neighbouring columns apart. The jitter differs on each redraw because
                        ' Rnd is not reseeded here.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        ' yvalue is an Object, so one variable can hold either DBNull.Value or the
                        ' raw cell. The comparisons below are resolved at run time against
                        ' whatever type the cell holds.
                        Dim yvalue As Object
                        ' Missing cells become DBNull instead of being dropped. The point still
                        ' takes slot t, so later indices do not shift.
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            ' For example, rows {3.1, missing, 2.0} add points 0, 1 and 2, with
                            ' point 1 holding DBNull. The min search then picks row 2, and
                            ' Points(2) is the 2.0 marker, so the index still matches.
                            yvalue = DBNull.Value
                        Else
                            ' The cell object is used exactly as it comes from the split matrix.
                            ' Conversion to Double happens only inside the late-bound comparisons
                            ' and assignments below.
                            yvalue = values(t1, j1 - 1)
                            ' yvalue is an Object, so this comparison and the assignment below are
                            ' late-bound, and a cell that cannot convert to Double throws into the
                            ' Catch. The strict > keeps the first row when two rows tie for the
                            ' largest value.
                            If (yvalue > largeValBV) Then
                                ' largeValIndex stores the row t1, not the value. Because one
                                ' point is added per row, the same number later serves as the
                                ' point index for the tint.
                                largeValIndex = t1
                                ' This late-bound assignment converts the cell to Double, so the
                                ' next comparison in the column is against a Double, whatever the
                                ' cell's own type.
                                largeValBV = yvalue
                            End If
                            ' The strict < keeps the first row when two rows tie for the smallest
                            ' value.
                            If (yvalue < smallValBV) Then
                                ' For example, values {5, 2, 2, 7} set smallValIndex to 0, then 1.
                                ' The second 2 fails the strict test, so row 1 gets the tint. On
                                ' the high side the same values set largeValIndex to 0, then to 3.
                                smallValIndex = t1
                                ' After this line smallValBV is the lowest real value seen so far
                                ' in the column, so only a strictly lower later value can move
                                ' smallValIndex.
                                smallValBV = yvalue
                            End If
                        End If
                        ' AddXY appends to the end of the point collection. The series was created
                        ' empty in this block, so after this call the point for row t1 is
                        ' Points(t1).
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        ' The loop stops when t1 reaches valuesN1 + 1, after exactly valuesN1 + 1
                        ' points, one per row.
                        t1 = t1 + 1
                    Loop
                    ' The series color is set after the loop and before the two tints. Per-point
                    ' colors set next then override the white only for those two points.
                    dataSeriesToAdd.Color = Color.White
                    ' A marker size of 4 keeps the circles small enough that many rows jittered
                    ' into the same 0.6-wide strip do not merge into one blob.
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    ' Points(t) is the point for row t, because the loop adds one point per row.
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    ' When a column has a single real value, the smallest and largest are the same
                    ' point and it gets the tint once.
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 2: data from values column 1, points between 1.7 and 2.3.
            j1 = 2
            ' Each block is guarded only by the column count, not by whether the column has data.
            ' With valuesN2 = 0 only block 1 passes, and every later block and the For loop add
            ' nothing.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                ' CStr(2) gives "2", so the name is "DataSeries2". The number in the name must
                ' equal j1, because the box plot list names the series by position, starting at
                ' DataSeries1.
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(2))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                ' valuesN2Interval runs from 0 to valuesN2. Index j1 - 1 = 1 is inside that range,
                ' because the guard above lets this block run only when valuesN2 >= 1.
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        ' For j1 = 2, Rnd returning 0 gives 1.7, a return of 0.5 gives 2.0 (the
                        ' column centre), and returns near 1 give just under 2.3.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    ' If all real values in this column are equal, each strict test passes only on
                    ' the first real row. Points(smallValIndex) and Points(largeValIndex) are then
                    ' the same point, and one marker is tinted.
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 3: data from values column 2, points between 2.7 and 3.3.
            j1 = 3
            ' This block needs at least three columns, that is valuesN2 >= 2. With only two, it
            ' and every later block are skipped, and the box plot list comes from Case 2.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(3))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            ' For example, on the high side, values {1.5, 4, 4, 3} set
                            ' largeValIndex to 0, then 1. The second 4 fails the strict >, so row
                            ' 1 keeps the tint.
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    ' White is applied to the whole series after its points exist. The two
                    ' per-point colors set next override it only on those points, and every other
                    ' marker in the column stays white.
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 4: data from values column 3, points between 3.7 and 4.3.
            j1 = 4
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(4))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        ' Rnd is called once per row, including rows that end up as DBNull points.
                        ' A column of 10 rows therefore takes 10 values from the shared random
                        ' sequence.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        ' A missing cell takes the DBNull branch and never reaches the
                        ' comparisons, so it can never become the tinted minimum or maximum.
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 5: data from values column 4, points between 4.7 and 5.3.
            j1 = 5
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                ' Series names must be unique within Graph.Series. The fixed number 5 here agrees
                ' with j1 = 5, so DataSeries5 is the fifth entry of the box plot list and its box
                ' sits at x = 5.
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(5))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            ' The < test is a separate If, not an Else of the > test, so the first
                            ' real value of a column updates both running values. In a column with
                            ' a single real value, that one row is tinted as both extremes.
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 6: data from values column 5, points between 5.7 and 6.3.
            j1 = 6
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(6))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                ' Reading valuesN2Interval(5) stays within bounds only because the guard above
                ' requires valuesN2 >= 5. The flag array and the guard are sized from the same
                ' valuesN2.
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        ' For example, for j1 = 6 with rows {2, missing, 9}, points are added at x
                        ' values in [5.7, 6.3) with y values 2, DBNull and 9. Rows 0 and 2 get the
                        ' tint.
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 7: data from values column 6, points between 6.7 and 7.3.
            j1 = 7
            ' Blocks run in order and each adds its series as soon as it is built, so Graph.Series
            ' holds the point series in column order. The box plot series is added only after all
            ' of them.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(7))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        ' For example, for j1 = 7 a Rnd return of 0.25 gives 7 - 0.3 + 0.6 * 0.25
                        ' = 6.85.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 8: data from values column 7, points between 7.7 and 8.3.
            j1 = 8
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(8))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            ' The cell is read with row t1 first and column j1 - 1 second,
                            ' matching the layout where a row is an occurrence and a column is a
                            ' season slot. Swapping the indices would read across a row instead of
                            ' down a season column.
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 9: data from values column 8, points between 8.7 and 9.3.
            j1 = 9
            ' This block needs at least nine columns (valuesN2 >= 8). With eight, this is the
            ' first skipped block, and every later guard fails too, since j1 only grows.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(9))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    ' The series here has valuesN1 + 1 points, and smallValIndex is a row between
                    ' 0 and valuesN1. Inside the flag check the lookup is therefore within range.
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 10: data from values column 9, points between 9.7 and 10.3.
            j1 = 10
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                ' CStr(10) yields "10", so names run DataSeries9, DataSeries10 with no zero
                ' padding. The box plot literals below spell them the same way.
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(10))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            ' Negative values work with the Double.MinValue seed. A column of {-4,
                            ' -9} sets largeValIndex to 0 on -4 and leaves it there, since -9 is
                            ' not greater.
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 11: data from values column 10, points between 10.7 and 11.3.
            j1 = 11
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(11))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        ' Each cell is tested for missingness before anything else reads it. The
                        ' late-bound comparisons below therefore see only cells that passed this
                        ' test.
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 12: data from values column 11, points between 11.7 and 12.3.
            j1 = 12
            ' With twelve season columns (valuesN2 = 11), this is the last block that runs. The
            ' box plot list then comes from Case 12, and the axis maximum becomes 11 + 2 - 0.01 =
            ' 12.99.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(12))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    ' Every column reuses highlightColor, the alpha-50 version of the active
                    ' color, so all tinted points on the chart share one color.
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 13: data from values column 12, points between 12.7 and 13.3.
            j1 = 13
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(13))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                ' If column 13 is all missing, it stays an empty series but still appears in the
                ' box plot list as DataSeries13.
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 14: data from values column 13, points between 13.7 and 14.3.
            j1 = 14
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(14))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        ' For j1 = 14 the strip is [13.7, 14.3). The neighbouring strips end at
                        ' 13.3 and start at 14.7, leaving a gap of 0.4 on each side.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 15: data from values column 14, points between 14.7 and 15.3.
            j1 = 15
            ' Block 15 is reached only with at least fifteen columns. By then blocks 1 to 14 have
            ' added DataSeries1 to DataSeries14 in order.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(15))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 16: data from values column 15, points between 15.7 and 16.3.
            j1 = 16
            ' With sixteen or more columns, this block reads values(t1, 15) for every row 0 to
            ' valuesN1. Each of those cells exists, because a 2-D array is rectangular.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(16))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 17: data from values column 16, points between 16.7 and 17.3.
            j1 = 17
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(17))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        ' For j1 = 17, x stays in [16.7, 17.3), so points never cross 16.5 or
                        ' 17.5, the midpoints to the neighbouring columns.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 18: data from values column 17, points between 17.7 and 18.3.
            j1 = 18
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(18))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        ' Each AddXY here adds one point to DataSeries18 only. The box plot reads
                        ' this series by name, so box 18 is built from exactly these points.
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 19: data from values column 18, points between 18.7 and 19.3.
            j1 = 19
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(19))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    ' Color, marker size and marker style are set only inside the flag check. An
                    ' all-missing column's empty series keeps the chart's default styling.
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 20: data from values column 19, points between 19.7 and 20.3.
            j1 = 20
            ' This block needs twenty columns. With valuesN2 = 19 it is the last block that runs,
            ' and Case 20 builds the list.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(20))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 21: data from values column 20, points between 20.7 and 21.3.
            j1 = 21
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(21))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 22: data from values column 21, points between 21.7 and 22.3.
            j1 = 22
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(22))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 23: data from values column 22, points between 22.7 and 23.3.
            j1 = 23
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(23))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 24: data from values column 23, points between 23.7 and 24.3.
            j1 = 24
            ' With twenty-four columns (valuesN2 = 23), this is the last block to run, and the
            ' axis maximum becomes 23 + 2 - 0.01 = 24.99.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(24))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 25: data from values column 24, points between 24.7 and 25.3.
            j1 = 25
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(25))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        ' For j1 = 25, x is 24.7 + 0.6 * Rnd(), so a return of 0.9 gives 25.24.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 26: data from values column 25, points between 25.7 and 26.3.
            j1 = 26
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(26))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 27: data from values column 26, points between 26.7 and 27.3.
            j1 = 27
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(27))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 28: data from values column 27, points between 27.7 and 28.3.
            j1 = 28
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(28))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 29: data from values column 28, points between 28.7 and 29.3.
            j1 = 29
            ' Block 29 runs with at least twenty-nine columns. With exactly twenty-nine, block 30
            ' and the For loop are skipped, and Case 29 builds the list.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(29))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' Column 30: data from values column 29, points between 29.7 and 30.3. This is the
            ' last unrolled column; any later columns run the same steps in the loop below.
            j1 = 30
            ' This block is reached with at least thirty columns. With exactly thirty, it runs,
            ' the For loop below runs zero times, and Case 30 lists all thirty series.
            If (j1 <= valuesN2 + 1) Then
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                ' As in every unrolled block, the fixed number in the name must equal j1. The For
                ' loop below builds the same pattern from j1 instead.
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(30))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            End If
            ' The loop reuses j1, and its start of 31 is above its end when valuesN2 + 1 <= 30, so
            ' it then runs zero times. For example, valuesN2 = 34 runs j1 from 31 to 35 and adds
            ' five series, DataSeries31 to DataSeries35.
            For j1 = 31 To valuesN2 + 1
                largeValIndex = 0
                largeValBV = Double.MinValue
                smallValBV = Double.MaxValue
                ' CStr(j1) produces the same names that the Case Is > 30 branch joins, so the
                ' series built here and the box plot list stay in step.
                Dim dataSeriesToAdd As New Series("DataSeries" + CStr(j1))
                dataSeriesToAdd.ChartType = DataVisualization.Charting.SeriesChartType.Point
                dataSeriesToAdd.ChartArea = "AREA"
                Graph.Series.Add(dataSeriesToAdd)
                ' j1 runs up to valuesN2 + 1, so j1 - 1 reaches at most valuesN2, the last index
                ' of the flag array.
                If (valuesN2Interval(j1 - 1)) Then
                    t1 = 0
                    Do While (t1 <= valuesN1)
                        ' For j1 = 31 the strip is [30.7, 31.3), continuing the pattern of the
                        ' unrolled blocks.
                        Dim xvalue As Double = j1 - 0.3 + 0.6 * Rnd()
                        Dim yvalue As Object
                        If (XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(values(t1, j1 - 1))) Then
                            yvalue = DBNull.Value
                        Else
                            yvalue = values(t1, j1 - 1)
                            If (yvalue > largeValBV) Then
                                largeValIndex = t1
                                largeValBV = yvalue
                            End If
                            If (yvalue < smallValBV) Then
                                smallValIndex = t1
                                smallValBV = yvalue
                            End If
                        End If
                        dataSeriesToAdd.Points.AddXY(xvalue, yvalue)
                        t1 = t1 + 1
                    Loop
                    dataSeriesToAdd.Color = Color.White
                    dataSeriesToAdd.MarkerSize = 4
                    dataSeriesToAdd.MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
                    ' The tint steps match the unrolled blocks, relying on one point per row so
                    ' that the row index found above is also the point index.
                    dataSeriesToAdd.Points(smallValIndex).Color = highlightColor
                    dataSeriesToAdd.Points(largeValIndex).Color = highlightColor
                End If
            Next
            ' The box plot adds no points of its own. It computes one box per series named in its
            ' "BoxPlotSeries" attribute and places them at x = 1, 2, and so on, in list order.
            ' That lines each box up with the point column at the same j1.
            Dim boxPlotSeries As New Series("BoxPlotSeries")
            ' BoxPlot is the chart type that reads the "BoxPlotSeries" attribute set below,
            ' turning each listed series into one box.
            boxPlotSeries.ChartType = DataVisualization.Charting.SeriesChartType.BoxPlot
            ' The boxes use the same area as the point series, so both share one pair of axes, and
            ' box k sits at x = k over point column k.
            boxPlotSeries.ChartArea = "AREA"
            ' This series is added after all the point series, so it is drawn over them.
            Graph.Series.Add(boxPlotSeries)
            ' Indexing Graph.Series by name returns the series just added, so this colors the same
            ' object as boxPlotSeries. shadowColor keeps the active color's RGB at alpha 130.
            Graph.Series("BoxPlotSeries").Color = shadowColor
            ' valuesN2 + 1 is the number of season columns. The list always runs from DataSeries1
            ' to that count, including empty columns, because each of those series was added
            ' above. Counts 1 to 30 have their own Case, and larger counts build the list in the last Case.
            Select Case valuesN2 + 1
                ' The attribute key and the series name are both "BoxPlotSeries". The first index
                ' picks the series and the second sets its custom attribute.
                Case 1 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1"
                ' With two columns the list names two series, giving boxes at x = 1 and x = 2.
                Case 2 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2"
                Case 3 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3"
                Case 4 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4"
                Case 5 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5"
                Case 6 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6"
                Case 7 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7"
                Case 8 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8"
                Case 9 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9"
                Case 10 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10"
                Case 11 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11"
                ' Twelve columns give twelve names in the list, DataSeries1 to DataSeries12, one
                ' box per season slot.
                Case 12 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12"
                Case 13 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13"
                Case 14 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14"
                Case 15 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15"
                Case 16 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16"
                Case 17 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17"
                Case 18 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18"
                Case 19 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19"
                Case 20 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20"
                Case 21 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21"
                Case 22 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22"
                Case 23 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23"
                Case 24 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23;DataSeries24"
                Case 25 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23;DataSeries24;DataSeries25"
                Case 26 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23;DataSeries24;DataSeries25;DataSeries26"
                Case 27 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23;DataSeries24;DataSeries25;DataSeries26;DataSeries27"
                Case 28 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23;DataSeries24;DataSeries25;DataSeries26;DataSeries27;DataSeries28"
                Case 29 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23;DataSeries24;DataSeries25;DataSeries26;DataSeries27;DataSeries28;DataSeries29"
                ' Case 30 is the last literal list. It matches exactly when all thirty unrolled
                ' blocks ran and the For loop ran zero times.
                Case 30 : Graph.Series("BoxPlotSeries")("BoxPlotSeries") = "DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5;DataSeries6;DataSeries7;DataSeries8;DataSeries9;DataSeries10;DataSeries11;DataSeries12;DataSeries13;DataSeries14;DataSeries15;DataSeries16;DataSeries17;DataSeries18;DataSeries19;DataSeries20;DataSeries21;DataSeries22;DataSeries23;DataSeries24;DataSeries25;DataSeries26;DataSeries27;DataSeries28;DataSeries29;DataSeries30"
                ' Every count above 30 lands here, and the list is built in code instead of from a
                ' literal. A count of 0, from an empty split, matches no Case, and the attribute
                ' is left unset.
                Case Is > 30
                    ' An upper bound of valuesN2 gives valuesN2 + 1 slots, indices 0 to valuesN2,
                    ' one per column.
                    Dim boxPlotNames(valuesN2) As String
                    For jb = 0 To valuesN2
                        ' jb + 1 is used because series numbering starts at 1. For example,
                        ' valuesN2 = 31 gives names DataSeries1 to DataSeries32.
                        boxPlotNames(jb) = "DataSeries" + CStr(jb + 1)
                    Next
                    ' String.Join puts ";" only between names, with no trailing separator,
                    ' matching the format of the literal lists above.
                    Graph.Series("BoxPlotSeries")("BoxPlotSeries") = String.Join(";", boxPlotNames)
            End Select
            ' With an interval of 1, one grid line and label fall on each whole x, which are the
            ' centres of the season columns.
            Graph.ChartAreas(0).AxisX.Interval = 1
            ' IsStartedFromZero asks auto-scaling to include zero. The explicit Minimum set below
            ' pins the start at 0 as well.
            Graph.ChartAreas(0).AxisX.IsStartedFromZero = True
            ' RoundAxisValues runs before the explicit bounds below, so the Minimum and Maximum
            ' set next are the values in force afterwards.
            Graph.ChartAreas(0).AxisX.RoundAxisValues()
            ' A minimum of 0 leaves 0.7 units of space before column 1's strip, which starts at
            ' 0.7. With no columns at all (valuesN2 = -1), the maximum set next becomes 0.99.
            Graph.ChartAreas(0).AxisX.Minimum = 0
            ' The axis runs from 0 to just under one past the last column. With four columns
            ' (valuesN2 = 3) the maximum is 3 + 2 - 0.01 = 4.99, leaving space on both sides of
            ' columns 1 to 4 for the jitter of ±0.3.
            Graph.ChartAreas(0).AxisX.Maximum = valuesN2 + 2 - 0.01
            ' The back color and the X grid use the same grey (230), so vertical grid lines blend
            ' into the background. Only the slightly darker Y grid (220) stays visible.
            Graph.ChartAreas(0).BackColor = Color.FromArgb(255, 230, 230, 230)
            ' With an interval of 1 and a minimum of 0, the X grid lines fall on the column
            ' centres. Drawing them in the background grey keeps them from cutting through the
            ' points.
            Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromArgb(255, 230, 230, 230)
            Graph.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.FromArgb(255, 220, 220, 220)
            ' Both axes use solid grid lines, so only their color tells them apart from the
            ' background.
            Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            Graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            ' Both axes use grid lines of width 1, so the two grids differ only in color.
            Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
            Graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1
            ' Auto-fit may shrink axis labels but never sets them larger than 6 points, which
            ' keeps many season labels on one row.
            Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
            ' The Y labels get the same 6-point cap as the X labels, so both axes use the same
            ' maximum label size.
            Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6
        Catch e As Exception
            ' Clearing both collections leaves an empty chart. This covers failed array
            ' conversions, a late-bound comparison on a value that cannot convert, and a Points
            ' lookup, so no partial set of series survives.
            Graph.ChartAreas.Clear()
            ' The exception is neither rethrown nor reported, so the call returns normally. The
            ' only sign that the build failed is the empty chart.
            Graph.Series.Clear()
        End Try
    End Sub
End Class
