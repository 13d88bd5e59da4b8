' Runs what-if analyses on an Excel workbook by writing trial values into input cells,
' recalculating a result cell and reading the result back. The Jacobian routine perturbs each
' precedent of the selected result in turn. It fills a grid with finite-difference derivatives and
' fixed-size changes through its companion grid routine. The integral routine sweeps one input
' over a grid of points and reports a numerical integral in a one-row grid, while the analysis
' routine sweeps the same way and hands the results to the chart routine. Each routine saves the
' input's formula first and writes it back in a Finally block, and failures before the output step
' end a routine silently, leaving its grid or chart as it was.
Imports Microsoft.Office.Interop
Imports System.Runtime.CompilerServices
Imports System.Math
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports ExtremeNumericsDotNet
Imports YahooFinanceAPI
Imports Newtonsoft.Json

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


#Region "SENSITIVITY GUI"
    ''' <summary>
    ''' Reads the active selection and treats the top-left cell of its first area as the result,
    ''' then visits each cell of each area of that cell's precedents. For every input it records the
    ''' address, central first and second differences, and the change in the result when the input
    ''' is raised by 10% and by 1, then passes the arrays to
    ''' cGeneralSensitivityAnalisysJacobian_datagrid.
    ''' </summary>
    Sub cGeneralSensitivityAnalisysJacobian(ByVal DataGrid As DataGridView)
        Dim x0, xplus, xminus, f0, fplus, fminus As Double
        Dim firstderivative, secondderivative, percentvariation, unitvariation As Double
        Dim firstderivativearray(), secondderivativearray(), f0array(), f0plus10array() As Object
        Dim n, m As Integer
        Dim range_temp, fx, xrange, multiplearea As Excel.Range
        Dim fxaddress_temp As String
        Dim Total As Integer
        Dim counter As Integer
        Dim labels(), unit_temp(), percent10(), firstderivarray() As Object
        Dim check As Double

        range_temp = Nothing
        fx = Nothing
        xrange = Nothing
        multiplearea = Nothing
        m = 0
        n = 0
        fxaddress_temp = Nothing

        ' Each array holds indices 0 to 250, so up to 251 inputs can be recorded; a further input
        ' makes its store throw inside the inner Try, which skips it after its cell is restored.
        ReDim firstderivativearray(250), secondderivativearray(250), f0array(250), f0plus10array(250), firstderivarray(250)

        Try


            range_temp = ExcelApp.Selection
            Total = range_temp.Areas.Count


            xrange = cGetArrayTopLeftCell(range_temp.Areas(1))


            ' x0 is the unperturbed result, read before any input is touched; every difference
            ' below is measured against it.
            x0 = xrange.Value



            ' Precedents covers the inputs that feed the result directly and through other
            ' formulas, possibly as several separate areas. If the result has no precedents this
            ' call fails and the outer Catch returns without filling the grid.
            multiplearea = xrange.Precedents
            Total = multiplearea.Areas.Count


            For m = 1 To Total
                fx = multiplearea.Areas(m)


                Dim row, col As Integer
                row = fx.Rows.Count
                col = fx.Columns.Count


                For j = 1 To row
                    For i = 1 To col

                        ' The formula text is saved before any write so the Finally block can put
                        ' the cell back exactly, whether it held a constant or a formula.
                        fxaddress_temp = fx.Cells(j, i).formula

                        Try

                            xplus = fx.Cells(j, i).Value
                            ' The step is 1e-4 of the input's size (at least 1e-4), so the second
                            ' difference below stays well above the rounding of the result.
                            check = 0.0001 * Max(1, Abs(xplus))
                            fx.Cells(j, i).value = xplus + check

                            ' Only the result cell is recalculated after each write, and its new
                            ' value is read straight after.
                            xrange.Calculate()

                            fplus = xrange.Value

                            fx.Cells(j, i).value = xplus - check
                            xrange.Calculate()
                            fminus = xrange.Value


                            ' Central difference with step check. For f = x^2 at x = 3 (step 0.0003):
                            ' (9.00180009 - 8.99820009) / 0.0006 = 6.
                            firstderivative = (fplus - fminus) / (2 * check)
                            ' Central second difference around the unperturbed result x0 (the
                            ' formula's value, despite the name). For f = x^2 at x = 3 it gives
                            ' (9.00180009 - 18 + 8.99820009) / 9e-8 = 2.
                            secondderivative = (fplus - (2 * x0) + fminus) / (check ^ 2)
                            firstderivativearray(n) = firstderivative
                            secondderivativearray(n) = secondderivative


                            ' Raising the input by 10% and taking the result minus x0 gives the
                            ' percent sensitivity; for f = x^2 at x = 3 that is 10.89 - 9 = 1.89.
                            ' An input of 0 does not move, so its change is 0.
                            fx.Cells(j, i).value = xplus * 1.1

                            xrange.Calculate()
                            percentvariation = xrange.Value - x0
                            f0plus10array(n) = percentvariation


                            ' A one-unit increase gives the unit sensitivity; for f = x^2 at x = 3
                            ' it is 16 - 9 = 7. The write starts from the saved value xplus, not
                            ' from the 10% change.
                            fx.Cells(j, i).value = xplus + 1
                            xrange.Calculate()
                            unitvariation = xrange.Value - x0
                            firstderivarray(n) = unitvariation

                            f0array(n) = fx.Cells(j, i).address

                            ' n only advances after every step for this input succeeded, so a
                            ' failing input adds no row; any partial stores it made at index n are
                            ' overwritten by the next input.
                            n = n + 1
                        Catch ex As Exception

                        Finally
                            ' Writing the saved formula back restores the input before the next
                            ' one is perturbed, also when a step above failed. It also makes the
                            ' next input's Value read reflect the original sheet. A cell that was
                            ' never changed (e.g. part of an array) is not written.
                            If fx.Cells(j, i).formula <> fxaddress_temp Then fx.Cells(j, i).formula = fxaddress_temp
                        End Try

                    Next
                Next
            Next


            ' After the loops n is the count of recorded inputs; reducing it by one makes it the
            ' last valid index, or -1 when none succeeded, which the grid routine turns into no
            ' rows.
            n = n - 1

            cGeneralSensitivityAnalisysJacobian_datagrid(DataGrid, f0array, firstderivativearray, secondderivativearray, f0plus10array, firstderivarray, n)
        Catch ex As Exception
            Return
        Finally
            ' These releases run on every exit, including the early Return in the Catch.
            If Not IsNothing(range_temp) Then Marshal.ReleaseComObject(range_temp)
            If Not IsNothing(multiplearea) Then Marshal.ReleaseComObject(multiplearea)
            If Not IsNothing(xrange) Then Marshal.ReleaseComObject(xrange)
            If Not IsNothing(fx) Then Marshal.ReleaseComObject(fx)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one grid row per recorded input, indices 0 to vectorsize: address, change for +1,
    ''' change for +10%, first derivative, second derivative. Numbers are formatted with the
    ''' invariant culture so the decimal separator is a period whatever the user's locale.
    ''' </summary>
    Sub cGeneralSensitivityAnalisysJacobian_datagrid(ByVal DataGrid As DataGridView,
                                             ByVal AddressVector As Object(),
                                             ByVal DerivativesVector As Object(),
                                             ByVal SecondDerivativesVector As Object(),
                                             ByVal Percent10 As Object(), ByVal unit As Object(),
                                             ByVal vectorsize As Integer)

        Dim y As Object()
        Dim x As Integer
        Dim number As Double


        Try
            ' Old rows are removed first so the grid shows only this run; a vectorsize of -1 then
            ' leaves it empty.
            DataGrid.Rows.Clear()


            x = UBound(AddressVector)

            ' One five-slot buffer is reused for every row, since Rows.Add takes the values into
            ' the new row's cells.
            ReDim y(4)

            For i As Integer = 0 To vectorsize
                y(0) = AddressVector(i)
                ' Assigning each Object entry to the Double number converts it before formatting;
                ' an entry that cannot convert throws, and the Catch leaves the grid empty rather
                ' than half filled.
                number = unit(i)
                y(1) = number.ToString(System.Globalization.CultureInfo.InvariantCulture)

                number = Percent10(i)
                y(2) = number.ToString(System.Globalization.CultureInfo.InvariantCulture)

                number = DerivativesVector(i)
                y(3) = number.ToString(System.Globalization.CultureInfo.InvariantCulture)

                number = SecondDerivativesVector(i)
                y(4) = number.ToString(System.Globalization.CultureInfo.InvariantCulture)

                DataGrid.Rows.Add(y)
            Next


        Catch ex As Exception
            DataGrid.Rows.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Sweeps the cell at xaddress over X1Npoints points between X1MinValue and X1MaxValue,
    ''' recalculates the cell at fxaddress at each one and integrates the results with the rule
    ''' named by algorithm. The answer goes into a single grid row holding the result address, input
    ''' address, bounds and integral.
    ''' </summary>
    Sub cGeneralIntegral(ByVal DataGrid As DataGridView, ByVal fxaddress As String, ByVal xaddress As String, ByVal ChebyshevNodes As Boolean, ByVal X1Npoints As Integer, ByVal X2Npoints As Integer, ByVal X1MinValue As Double, ByVal X1MaxValue As Double, ByVal X2MinValue As Double, ByVal X2MaxValue As Double, ByVal algorithm As String)

        DataGrid.ClearSelection()

        Dim i, k, j, a, b As Integer
        Dim formula_address, formula_address_temp, x_address, x_address_temp As String
        Dim n, m As Integer
        Dim pointvector1(), pointvector2() As Double
        Dim fx, xcellrange, ycellrange As Excel.Range

        Dim resultsmatrix(,) As Object
        Dim CellsValue As Object()

        fx = Nothing
        xcellrange = Nothing
        ycellrange = Nothing

        formula_address_temp = Nothing
        formula_address = Nothing

        k = 0
        m = 0


        ' Both point vectors hold exactly N entries, indices 0 to N - 1.
        ReDim pointvector1(X1Npoints - 1), pointvector2(X2Npoints - 1)

        'Variables creation and ReDim
        If ChebyshevNodes = False Then

            'X1 creation
            For i = 1 To X1Npoints
                If i = 1 Then pointvector1(i - 1) = X1MinValue
                ' Interior points use step (max - min) / (N - 1), and the last point is max. For
                ' N = 5 on [0, 10] this gives 0, 2.5, 5, 7.5, 10. With N = 1 the single point is
                ' max.
                If i > 1 And i < X1Npoints Then pointvector1(i - 1) = (((i - 1) * (X1MaxValue - X1MinValue) / (X1Npoints - 1)) + X1MinValue)
                If i = X1Npoints Then pointvector1(i - 1) = X1MaxValue
            Next


            'X2 creation
            For i = 1 To X2Npoints
                If i = 1 Then pointvector2(i - 1) = X2MinValue
                If i > 1 And i < X2Npoints Then pointvector2(i - 1) = (((i - 1) * (X2MaxValue - X2MinValue) / (X2Npoints - 1)) + X2MinValue)
                If i = X2Npoints Then pointvector2(i - 1) = X2MaxValue
            Next
        End If

        If ChebyshevNodes = True Then

            Dim start As Double
            Dim finish As Double
            Dim Number As Double


            'X1 creation
            start = X1MinValue
            finish = X1MaxValue
            Number = X1Npoints
            ' Chebyshev nodes in ascending order: node k of N sits at the midpoint plus half the
            ' width times cos(pi (N - k + 0.5) / N). For N = 2 on [0, 10] they are about 1.464 and
            ' 8.536, so neither bound is itself a point and the integral only spans the first to
            ' last node.
            For node As Double = 1 To Number
                pointvector1(node - 1) = (start + finish) / 2 + (finish - start) / 2 * Cos(PI * (Number - node + 0.5) / (Number))
            Next node


            'X2 creation
            start = X2MinValue
            finish = X2MaxValue
            Number = X2Npoints
            For node As Double = 1 To Number
                pointvector2(node - 1) = (start + finish) / 2 + (finish - start) / 2 * Cos(PI * (Number - node + 0.5) / (Number))
            Next node
        End If

        ' a is the last point index, X1Npoints - 1, and sets the number of rows in the results
        ' matrix.
        a = UBound(pointvector1)
        b = UBound(pointvector2)



        Try
            n = 2
            'Equivalent names for math graph range. 
            fx = ExcelApp.Range(fxaddress)
            fx = cGetArrayTopLeftCell(fx)

            xcellrange = ExcelApp.Range(xaddress)
            xcellrange = cGetArrayTopLeftCell(xcellrange)

            ' The input's formula is kept so the Finally block can restore it after the sweep
            ' overwrites the cell with numbers.
            formula_address_temp = xcellrange.Formula

            If n = 2 Then
                m = 1
                k = a
            End If

            ' With m = 1 the matrix has a + 1 rows and two columns: column 0 holds the result and
            ' column 1 the grid point.
            ReDim resultsmatrix(k, m)
            If n = 2 Then
                Dim chart2d = True

                For i = 0 To a

                    Select Case algorithm
                        Case "Trapezoidal rule"
                            xcellrange.value = pointvector1(i)
                        Case "Rectangle rule"
                            ' The rectangle rule evaluates at the midpoint of each interval and
                            ' stores it on the interval's right-hand row, so row i pairs f((x(i-1)
                            ' + x(i)) / 2) with x(i). Row 0 is evaluated at the first point but
                            ' never enters the sum.
                            If i > 0 Then
                                xcellrange.value = (pointvector1(i) + pointvector1(i - 1)) / 2
                            Else
                                xcellrange.value = pointvector1(i)
                            End If
                    End Select


                    fx.Calculate()
                    ' A result that is not a number (an error value or text) is stored as the
                    ' missing-value marker. The value is read, not the shown text.
                    If Not TypeOf fx.Value2 Is Double Then
                        resultsmatrix(i, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
                    Else
                        resultsmatrix(i, 0) = fx.Value
                    End If

                    ' Column 1 keeps the grid point even for the rectangle rule, so the interval
                    ' widths below come from the grid, not from the midpoints.
                    resultsmatrix(i, 1) = pointvector1(i)

                Next
            End If

            Dim ansRow As Object()
            Dim ansvector() As Double
            Dim third As Integer
            Dim integralvalue As Double
            Dim finalValue As Double


            ReDim ansRow(4)
            ' The row shows the addresses as passed in and the bounds as requested, not the first
            ' and last points actually used.
            ansRow(0) = fxaddress
            ansRow(1) = xaddress
            ansRow(2) = CStr(X1MinValue)
            ansRow(3) = CStr(X1MaxValue)

            'Defines the "y" vector of the integral function
            ReDim ansvector(k - 1)
            ' Each entry is one interval's area, k = a intervals in all. For f = x^2 with points
            ' 0, 1, 2 the trapezoidal rule gives 0.5 + 2.5 = 3 and the rectangle rule gives f(0.5)
            ' + f(1.5) = 0.25 + 2.25 = 2.5. With a single point ansvector is empty, and a name
            ' matching neither case leaves every entry 0; either way the integral is 0.
            Select Case algorithm
                Case "Trapezoidal rule"
                    For third = 1 To k
                        ansvector(third - 1) = ((resultsmatrix(third, 0) + resultsmatrix(third - 1, 0)) / 2) * (resultsmatrix(third, 1) - resultsmatrix(third - 1, 1))
                    Next
                Case "Rectangle rule"
                    For third = 1 To k
                        ansvector(third - 1) = (resultsmatrix(third, 0)) * (resultsmatrix(third, 1) - resultsmatrix(third - 1, 1))
                    Next
            End Select


            integralvalue = 0
            For third = 0 To k - 1
                integralvalue = integralvalue + ansvector(third)
            Next

            finalValue = integralvalue

            ansRow(4) = finalValue.ToString(System.Globalization.CultureInfo.InvariantCulture)

            ' Reached only when every step above succeeded; on any failure the Catch returns and
            ' the grid keeps its previous content.
            cGeneralSensitivityIntegral(DataGrid, ansRow)

        Catch ex As Exception
            Return
        Finally
            ' The input is restored whether the sweep finished or failed, so the sheet keeps its
            ' formula rather than the last trial value.
            If Not IsNothing(xcellrange) Then xcellrange.Formula = formula_address_temp
            If n >= 3 Then ycellrange.Formula = formula_address
            If Not IsNothing(fx) Then Marshal.ReleaseComObject(fx)
            If Not IsNothing(xcellrange) Then Marshal.ReleaseComObject(xcellrange)
            If Not IsNothing(ycellrange) Then Marshal.ReleaseComObject(ycellrange)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid's contents with the single result row; if adding it fails the grid is left
    ''' empty.
    ''' </summary>
    Sub cGeneralSensitivityIntegral(ByVal DataGrid As DataGridView, ByVal ansRow As Object())
        Try
            DataGrid.Rows.Clear()
            DataGrid.Rows.Add(ansRow)
        Catch ex As Exception
            DataGrid.Rows.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Sweeps the input cell over the X1 points the same way as cGeneralIntegral, but writes each
    ''' grid point directly and passes the collected results to cGeneralSensitivityAnalisysChart
    ''' instead of integrating them.
    ''' </summary>
    Sub cGeneralSensitivityAnalisys(ByVal graph As DataVisualization.Charting.Chart, ByVal fxaddress As String, ByVal xaddress As String, ByVal ChebyshevNodes As Boolean, ByVal X1Npoints As Integer, ByVal X2Npoints As Integer, ByVal X1MinValue As Double, ByVal X1MaxValue As Double, ByVal X2MinValue As Double, ByVal X2MaxValue As Double)

        Dim i, k, j, a, b As Integer
        Dim formula_address, formula_address_temp, x_address, x_address_temp As String
        Dim n, m As Integer
        Dim pointvector1(), pointvector2() As Double
        Dim fx, xcellrange, ycellrange As Excel.Range
        Dim chart2D As Boolean
        Dim resultsmatrix(,) As Object
        Dim CellsValue As String

        fx = Nothing
        xcellrange = Nothing
        ycellrange = Nothing
        formula_address_temp = Nothing
        formula_address = Nothing

        k = 0
        m = 0


        ReDim pointvector1(X1Npoints - 1), pointvector2(X2Npoints - 1)

        'Variables creation and ReDim
        If ChebyshevNodes = False Then

            'X1 creation
            For i = 1 To X1Npoints
                If i = 1 Then pointvector1(i - 1) = X1MinValue
                If i > 1 And i < X1Npoints Then pointvector1(i - 1) = (((i - 1) * (X1MaxValue - X1MinValue) / (X1Npoints - 1)) + X1MinValue)
                If i = X1Npoints Then pointvector1(i - 1) = X1MaxValue
            Next


            'X2 creation
            For i = 1 To X2Npoints
                If i = 1 Then pointvector2(i - 1) = X2MinValue
                If i > 1 And i < X2Npoints Then pointvector2(i - 1) = (((i - 1) * (X2MaxValue - X2MinValue) / (X2Npoints - 1)) + X2MinValue)
                If i = X2Npoints Then pointvector2(i - 1) = X2MaxValue
            Next
        End If

        If ChebyshevNodes = True Then

            Dim start As Double
            Dim finish As Double
            Dim Number As Double


            'X1 creation
            start = X1MinValue
            finish = X1MaxValue
            Number = X1Npoints
            For node As Double = 1 To Number
                pointvector1(node - 1) = (start + finish) / 2 + (finish - start) / 2 * Cos(PI * (Number - node + 0.5) / (Number))
            Next node


            'X2 creation
            start = X2MinValue
            finish = X2MaxValue
            Number = X2Npoints
            For node As Double = 1 To Number
                pointvector2(node - 1) = (start + finish) / 2 + (finish - start) / 2 * Cos(PI * (Number - node + 0.5) / (Number))
            Next node
        End If

        a = UBound(pointvector1)
        b = UBound(pointvector2)


        Try
            n = 2
            'Equivalent names for math graph range. 
            fx = ExcelApp.Range(fxaddress)
            fx = cGetArrayTopLeftCell(fx)
            xcellrange = ExcelApp.Range(xaddress)
            xcellrange = cGetArrayTopLeftCell(xcellrange)
            formula_address_temp = xcellrange.Formula

            If n = 2 Then
                m = 1
                k = a
            End If

            ' Rows 0 to a, with column 0 the result and column 1 the input value, the layout the
            ' chart routine reads.
            ReDim resultsmatrix(k, m)
            If n = 2 Then
                chart2D = True
                For i = 0 To a
                    xcellrange.value = pointvector1(i)
                    fx.Calculate()
                    ' Results that are not numbers (error values or text) are stored as the
                    ' missing-value marker so the chart can treat them separately.
                    If Not TypeOf fx.Value2 Is Double Then
                        resultsmatrix(i, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
                    Else
                        resultsmatrix(i, 0) = fx.Value
                    End If

                    resultsmatrix(i, 1) = pointvector1(i)

                Next

            End If

            If n > 2 Then
                chart2D = False
                For i = 0 To a
                    xcellrange.value = pointvector1(i)
                    For j = 0 To b
                        ycellrange.value = pointvector2(j)
                        fx.Calculate()
                        resultsmatrix(i, j) = fx.Value
                    Next
                Next
            End If


            ' The chart is redrawn only when the whole sweep succeeded; a failure leaves the
            ' previous chart in place.
            cGeneralSensitivityAnalisysChart(chart2D, resultsmatrix, graph, pointvector1, pointvector2)

        Catch ex As Exception
            Return
        Finally
            ' Restores the input's saved formula on every exit, including the early Return.
            If Not IsNothing(xcellrange) Then xcellrange.Formula = formula_address_temp
            If n >= 3 Then ycellrange.Formula = formula_address
            If Not IsNothing(fx) Then Marshal.ReleaseComObject(fx)
            If Not IsNothing(xcellrange) Then Marshal.ReleaseComObject(xcellrange)
            If Not IsNothing(ycellrange) Then Marshal.ReleaseComObject(ycellrange)
        End Try
    End Sub

    ''' <summary>
    ''' Redraws the chart from a results matrix whose column 1 holds x values and column 0 the y
    ''' values. When Chart2d is True it draws one line series; otherwise the chart is left with no
    ''' area or series after the clearing.
    ''' </summary>
    Sub cGeneralSensitivityAnalisysChart(ByVal Chart2d As Boolean, ByVal ChartValues(,) As Object,
                                       ByVal graph As DataVisualization.Charting.Chart,
                                       Optional ByVal X1Values() As Double = Nothing,
                                       Optional ByVal X2Values() As Double = Nothing)

        Dim area As DataVisualization.Charting.ChartArea
        Dim serie As DataVisualization.Charting.Series
        Dim x As Double
        Dim y As Object
        Dim u As Integer
        Dim k1, k2, n1, n2 As Integer


        ' n1 is the last row index, so every row of the matrix becomes one point.
        n1 = (UBound(ChartValues, 1))
        n2 = (UBound(ChartValues, 2))


        ' Clearing first makes each call replace the previous plot instead of adding to it.
        graph.ChartAreas.Clear()
        graph.Series.Clear()


        '2D Chart
        If Chart2d = True Then

            area = New DataVisualization.Charting.ChartArea("AREA")
            graph.ChartAreas.Add(area)


            Dim values As Object()
            serie = New DataVisualization.Charting.Series
            serie.ChartType = DataVisualization.Charting.SeriesChartType.Line
            ' The series is tied to the area by the name "AREA", so this string must match the one
            ' given to the ChartArea.
            serie.ChartArea = "AREA"
            graph.Series.Add(serie)
            graph.Series(0).IsVisibleInLegend = False

            For k1 = 0 To n1

                x = ChartValues(k1, 1)

                ' A missing-value marker is passed to the chart as DBNull instead of a number, so
                ' that x gets no numeric value.
                If XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(ChartValues(k1, 0)) Then
                    y = DBNull.Value
                Else
                    y = ChartValues(k1, 0)
                End If

                serie.Points.AddXY(x, y)
            Next

            graph.Series(0).Color = System.Drawing.Color.FromArgb(255, 0, 191, 255)

            ' The x axis follows the data's range rather than starting at zero, which matters when
            ' the sweep bounds are far from zero.
            graph.ChartAreas(0).AxisX.IsStartedFromZero = False
            graph.ChartAreas(0).AxisX.RoundAxisValues()

            graph.ChartAreas(0).BackColor = Color.FromArgb(255, 230, 230, 230)
            graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.White
            graph.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.White

            graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
            graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1


            ' Auto-fitted axis labels are capped at a 6 point font.
            graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
            graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6


        End If


        If Chart2d = False Then
        End If


    End Sub

#End Region
End Class
