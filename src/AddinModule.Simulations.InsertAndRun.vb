' Writes simulation-related formulas into the worksheet around a chosen cell, and runs repeated
' recalculations that sample the watched ranges into shared per-simulation arrays indexed 0 to 99.
' The insert routines each resolve an address to its top-left cell and write formulas relative to
' it. The tree-view routines map the selected node to a simulation slot and then freeze it or
' clear it. cRunSimulations works only on slots whose SimLoaded flag is 1 and whose SimFreezed
' flag is 0. It reads SimRangeSource, SimRangeHeight and SimRangeWidth, so those must be set
' before a run, and it commits results to SimData only when the run is not stopped.
Option Explicit On
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Xml.XPath
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports SAFE.SAFEGlobals
Imports SAFE.XLLModule1
Imports System
Imports System.Threading
Imports AddinExpress.RTD
Imports SAFE.XLLModule1.XLLContainer
Imports System.Security.AccessControl

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "INSERT"
    ''' <summary>
    ''' Puts a counter formula in the top-left cell of the given address; any failure is swallowed
    ''' by the empty Catch, so the sheet stays as far as it got.
    ''' </summary>
    Public Sub cInsertSimulations_Counter(ByVal Rangeaddress As String)

        Dim ArrayRange As Excel.Range = Nothing

        Try

            ArrayRange = cGetRangeFullAddress(Rangeaddress)
            ' Narrowing to the top-left cell means a multi-cell selection still receives a single
            ' formula.
            ArrayRange = cGetArrayTopLeftCell(ArrayRange)

            ArrayRange.Formula = "=sCounter(1)"

        Catch ex As Exception

        Finally

            If Not IsNothing(ArrayRange) Then Marshal.ReleaseComObject(ArrayRange)

        End Try

    End Sub
    ''' <summary>
    ''' Writes a uniform draw in the chosen cell and a lag-1 formula to its right, e.g. top-left B3
    ''' gives B3 =sRAND_Uniform() and C3 =sLag($B$3,1).
    ''' </summary>
    Public Sub cInsertSimulations_Laggedvariable(ByVal Rangeaddress As String)

        Dim ArrayRange As Excel.Range = Nothing
        Dim ArrayRangeOffset As Excel.Range = Nothing
        Dim strAddress As String
        Try

            ArrayRange = cGetRangeFullAddress(Rangeaddress)
            ArrayRange = cGetArrayTopLeftCell(ArrayRange)
            ' Range.Address defaults to absolute row and column, so the lag formula points at the
            ' source cell with dollar signs.
            strAddress = ArrayRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            ArrayRange.Formula = "=sRAND_Uniform()"
            ArrayRangeOffset = ArrayRange.Offset(0, 1)
            ArrayRangeOffset.Formula = "=sLag(" & strAddress & ",1)"
        Catch ex As Exception

        Finally

            If Not IsNothing(ArrayRange) Then Marshal.ReleaseComObject(ArrayRange)
            If Not IsNothing(ArrayRangeOffset) Then Marshal.ReleaseComObject(ArrayRangeOffset)

        End Try

    End Sub
    ''' <summary>
    ''' Chooses the generator formula by the exact menu label in Item; a label matching no Case
    ''' writes nothing and the routine just releases its ranges.
    ''' </summary>
    Public Sub cInsertSimulations_UniformRandomGenerator(ByVal Item As String, ByVal Rangeaddress As String)

        Dim ArrayRange As Excel.Range = Nothing
        Dim ArrayRangeOffset As Excel.Range = Nothing
        Dim ArrayRange1 As Excel.Range = Nothing, ArrayRange2 As Excel.Range = Nothing
        Dim ArrayCell1 As Excel.Range = Nothing, ArrayCell2 As Excel.Range = Nothing
        Dim strAddress As String, strInput As String

        Try

            ArrayRange = cGetRangeFullAddress(Rangeaddress)
            ArrayRange = cGetArrayTopLeftCell(ArrayRange)

            ' Default neighbour cell, replaced in the sequence and correlated branches before use.
            ArrayRangeOffset = ArrayRange.Cells(1, 2)
            strAddress = ArrayRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            ' Active-sheet cells used only as corners for ArrayRange.Range(...), which is anchored
            ' at ArrayRange, so row 1 columns 1 to 2 give the target cell plus its right
            ' neighbour.
            ArrayCell1 = ExcelApp.Cells(1, 1)

            Select Case Item

                Case "Mersenne Twister"

                    ArrayRange.Formula = "=sRAND_Uniform_MersenneTwister()"

                Case "Generalized Feedback Shift Register"

                    ArrayRange.Formula = "=sRAND_Uniform_GFSR()"

                Case "RanLux (high quality)"

                    ArrayRange.Formula = "=sRAND_Uniform_RanLuxHighQuality()"

                Case "RanLux (balanced)"

                    ArrayRange.Formula = "=sRAND_Uniform_RanLuxBalanced()"

                Case "RanLux (fastest)"

                    ArrayRange.Formula = "=sRAND_Uniform_RanLuxFastest()"

                Case "Halton (pseudo-random)"

                    ArrayCell2 = ExcelApp.Cells(1, 2)
                    ArrayRangeOffset = ArrayRange.Range(ArrayCell1, ArrayCell2)

                    ' Entered as a two-cell array formula because the function returns a row of
                    ' values rather than a single number.
                    ArrayRangeOffset.FormulaArray = "=sRAND_Uniform_HaltonSequence(2,1000,1)"

                Case "Faure (pseudo-random)"

                    ArrayCell2 = ExcelApp.Cells(1, 2)
                    ArrayRangeOffset = ArrayRange.Range(ArrayCell1, ArrayCell2)

                    ArrayRangeOffset.FormulaArray = "=sRAND_Uniform_FaureSequence(2,1000,1)"

                Case "Antithetic variates"

                    ArrayRange.Formula = "=sRAND_Uniform_Antithetic(1,,1)"

                    ArrayRange = ArrayRange.Offset(0, 1)

                ' Lays out labels, a 2x2 correlation matrix and the array formula, e.g. target B2:
                ' labels in B2 and B4, matrix C2:D3 with 1 on the diagonal and 0.5 off it, and
                ' C4:D4 =sRAND_Uniform_Correlated($C$2:$D$3).
                Case "Correlated uniform random numbers"

                    ArrayCell2 = ExcelApp.Cells(2, 2)

                    ArrayRangeOffset = ArrayRange.Offset(0, 0)
                    ArrayRangeOffset.Value = "Correlation:"
                    ArrayRangeOffset = ArrayRange.Offset(2, 0)
                    ArrayRangeOffset.Value = "Multivariate uniform:"

                    ' From here ArrayRange is the matrix's top-left cell (C2 in the example), and
                    ' every offset below is taken from it.
                    ArrayRange = ArrayRange.Offset(0, 1)

                    ArrayRangeOffset = ArrayRange.Offset(0, 0)
                    ArrayRangeOffset.Value = 1
                    ArrayRangeOffset = ArrayRange.Offset(1, 1)
                    ArrayRangeOffset.Value = 1
                    ArrayRangeOffset = ArrayRange.Offset(1, 0)
                    ArrayRangeOffset.Value = 0.5
                    ArrayRangeOffset = ArrayRange.Offset(0, 1)
                    ArrayRangeOffset.Value = 0.5

                    ' Cells(2,2) as the far corner makes the matrix block 2x2, anchored at
                    ' ArrayRange.
                    ArrayRangeOffset = ArrayRange.Range(ArrayCell1, ArrayCell2)
                    strInput = ArrayRangeOffset.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    ArrayRangeOffset = ArrayRange.Offset(2, 0)
                    ArrayCell2 = ExcelApp.Cells(1, 2)
                    ' Output block is two cells wide, one per matrix dimension, two rows below the
                    ' matrix start.
                    ArrayRangeOffset = ArrayRangeOffset.Range(ArrayCell1, ArrayCell2)
                    ArrayRangeOffset.FormulaArray = "=sRAND_Uniform_Correlated(" & strInput & ")"

            End Select

        Catch ex As Exception

        Finally

            If Not IsNothing(ArrayRange) Then Marshal.ReleaseComObject(ArrayRange)
            If Not IsNothing(ArrayRangeOffset) Then Marshal.ReleaseComObject(ArrayRangeOffset)
            If Not IsNothing(ArrayRange1) Then Marshal.ReleaseComObject(ArrayRange1)
            If Not IsNothing(ArrayRange2) Then Marshal.ReleaseComObject(ArrayRange2)
            If Not IsNothing(ArrayCell1) Then Marshal.ReleaseComObject(ArrayCell1)
            If Not IsNothing(ArrayCell2) Then Marshal.ReleaseComObject(ArrayCell2)

        End Try

    End Sub
#End Region

#Region "RUNSIMULATIONS"
    ''' <summary>
    ''' Toggles the frozen flag of the simulation that owns the selected node; frozen slots are
    ''' skipped by cRunSimulations. Only the icon of the level-2 simulation node changes.
    ''' </summary>
    Public Sub cRunSimulationsFreezeSelectedSim(ByVal TreeView As TreeView)
        Dim strPath As String
        Dim node As TreeNode
        Dim strLevels As String
        Dim counter0 As Integer = 0
        Dim strPath0 As String = Nothing

        Dim currentNode As TreeNode = TreeView.SelectedNode
        strPath = currentNode.FullPath.ToString
        ' Depth is the backslash count plus one, e.g. path A\B\C gives 3; this relies on the
        ' tree's path separator being a backslash.
        strLevels = strPath.Count(Function(c As Char) c = "\") + 1
        node = Nothing
        ' Depth 1 is the root and does nothing; depths 3 and 4 walk up to the depth-2 simulation
        ' node.
        If strLevels > 1 Then
            If strLevels = 4 Then
                node = currentNode.Parent.Parent
            End If
            If strLevels = 3 Then
                node = currentNode.Parent
            End If
            If strLevels = 2 Then
                node = currentNode
            End If
            ' The number from cGetsimnumberint is treated as 1-based, so 1 is subtracted to index
            ' the 0-based flag arrays.
            counter0 = cGetsimnumberint(strPath) - 1

            If SimFreezed(counter0) = 0 Then
                SimFreezed(counter0) = 1
                node.ImageIndex = 10
                node.SelectedImageIndex = 10
            Else
                SimFreezed(counter0) = 0
                node.ImageIndex = 1
                node.SelectedImageIndex = 1
            End If

        End If


    End Sub
    ''' <summary>
    ''' Wipes every stored array entry for the selected simulation and removes its depth-2 node with
    ''' all children. It also resets the run-wide timing and stop flag shared with cRunSimulations.
    ''' </summary>
    Public Sub cRunSimulationsClearSelectedSim(ByVal TreeView As TreeView)
        Dim strPath As String
        Dim strLevels As String
        Dim counter0 As Integer = 0
        Dim strPath0 As String = Nothing
        Dim i As Integer

        Dim currentNode As TreeNode = TreeView.SelectedNode
        strPath = currentNode.FullPath.ToString
        strLevels = strPath.Count(Function(c As Char) c = "\") + 1

        If strLevels > 1 Then
            counter0 = cGetsimnumberint(strPath)

            i = counter0 - 1
            SimFreezed(i) = 0
            SimLoaded(i) = 0
            SimCompleted(i) = 0
            SimData(i) = Nothing
            SimDatatmp(i) = Nothing
            SimRangeSource(i) = Nothing
            SimRangeHeight(i) = Nothing
            SimRangeWidth(i) = Nothing
            SimSheetSource(i) = Nothing
            SimWorkbookSource(i) = Nothing
            SimTime(i) = Nothing
            SimMean(i) = Nothing
            SimStandardDeviation(i) = Nothing
            SimElapsedTime(i) = Nothing
            SimSampleSize(i) = Nothing

            SimCurrentElapsedTime = Nothing
            SimCurrentBeginningTime = Nothing

            ' Must be reset, or the next run would leave its sampling loop after the first
            ' iteration.
            SimStopButtonWasClicked = False

            If strLevels = 4 Then
                currentNode.Parent.Parent.Remove()
            End If
            If strLevels = 3 Then
                currentNode.Parent.Remove()
            End If
            If strLevels = 2 Then
                currentNode.Remove()
            End If

        End If


    End Sub
    ''' <summary>
    ''' Resets generator state for indices 0 to 100; the test sits at the loop end, so the body runs
    ''' 101 times and each array needs an upper bound of at least 100.
    ''' </summary>
    Public Sub cClearMemory()
        Dim i As Integer = 0
        Do

            laggedX(i) = Nothing
            counterX(i) = Nothing

            SequenceFaureCurrent(i) = Nothing
            SequenceFaureSampleDimension(i) = Nothing
            SequenceFaureMaximumNumberOfSamples(i) = Nothing
            SequenceFaureSamples(i) = Nothing

            SequenceHaltonCurrent(i) = Nothing
            SequenceHaltonSampleDimension(i) = Nothing
            SequenceHaltonMaximumNumberOfSamples(i) = Nothing
            SequenceHaltonSamples(i) = Nothing

            SequenceMersenneTwisterSeed(i) = Nothing
            SequenceMersenneTwister(i) = Nothing

            SequenceGFSRSeed(i) = Nothing
            SequenceGFSR(i) = Nothing

            SequenceRanLuxFastestSeed(i) = Nothing
            SequenceRanLuxFastest(i) = Nothing

            SequenceRanLuxBalancedSeed(i) = Nothing
            SequenceRanLuxBalanced(i) = Nothing

            SequenceRanLuxHighQualitySeed(i) = Nothing
            SequenceRanLuxHighQuality(i) = Nothing

            SequenceAntitheticPrevious(i) = Nothing
            SequenceAntitheticSeed(i) = Nothing
            SequenceAntithetic(i) = Nothing
            SequenceAntitheticNewSample(i) = Nothing

            ' These two are scalars, so repeating them on every pass just leaves them Nothing.
            SequenceCorrelatedUniformCholesky = Nothing
            SequenceCorrelatedUniformCorrelationMatrix = Nothing

            i = i + 1
        Loop While i <= 100

    End Sub
    ''' <summary>
    ''' Prompts for a sample count, recalculates Excel that many times and copies every watched cell
    ''' into SimDatatmp on each pass. At quarter checkpoints it redraws the charts for the selected
    ''' simulation, row and column. A full run commits all active slots, while a stopped or failed
    ''' run leaves SimData untouched.
    ''' </summary>
    Public Sub cRunSimulations(ByVal ProgressBarSimulations As ProgressBar, ByVal LabelSimulations1 As Label, ByVal LabelSimulations2 As Label, ByVal LabelSimulationsTimer As Label, ByVal TimerSimulations As System.Windows.Forms.Timer, ByVal GraphHist As Chart, ByVal GraphSample As Chart, ByVal GraphRunningAverage As Chart, ByVal GraphRowColSeries As Chart, ByVal DataGrid As DataGridView, ByVal SimNumber As Integer, ByVal RowNumber As Integer, ByVal ColNumber As Integer)
        On Error GoTo ErrHandler
        LabelSimulations1.Text = "Initializing ..."
        Dim messageString As String
        Dim Data As Double(,), Histogram As Double(,)
        Dim SimWhen(2) As Integer
        Dim ArrayRange(99) As Excel.Range
        ' InputBox returns an empty string on Cancel or blank input, and both abort; text that is
        ' not a number makes CInt raise, which goes to ErrHandler.
        Dim ans As Object = InputBox("Enter the number of simulations:")
        If ans = "" Then
            LabelSimulations2.Text = ""
            LabelSimulationsTimer.Text = ""
            LabelSimulations2.Hide()
            LabelSimulationsTimer.Hide()
            LabelSimulations1.Text = "Aborted!"
            TimerSimulations.Stop()
            Exit Sub
        Else
            TimerSimulations.Start()
        End If
        Dim NoSim As Integer = CInt(ans)
        ' Checkpoints at quarters using banker's rounding, e.g. NoSim=10 gives 2.5→2, 5 and 7.5→8.
        SimWhen(0) = Round(NoSim / 4 * 1, 0)
        SimWhen(1) = Round(NoSim / 4 * 2, 0)
        SimWhen(2) = Round(NoSim / 4 * 3, 0)
        Data = Nothing
        Histogram = Nothing
        SimCurrentBeginningTime = Now
        ProgressBarSimulations.Value = 0
        ProgressBarSimulations.Minimum = 0
        ProgressBarSimulations.Maximum = NoSim
        ProgressBarSimulations.Step = 1
        LabelSimulations1.Text = "Running ..."
        Dim ofString As String = " of " & NoSim
        LabelSimulations2.Text = "0" & ofString


        ' Only loaded, unfrozen slots get a cached Range; the others stay Nothing, which the
        ' release loops rely on.
        For i = 0 To 99
            If SimLoaded(i) = 1 And SimFreezed(i) = 0 Then
                ArrayRange(i) = ExcelApp.Range(SimRangeSource(i))
            End If
        Next
        For i = 0 To 99
            If SimLoaded(i) = 1 And SimFreezed(i) = 0 Then
                ' Sizes each buffer rows x columns x NoSim. Preserve may change only the last
                ' dimension, so an existing buffer with other row or column bounds raises and ends
                ' in ErrHandler.
                ReDim Preserve SimDatatmp(i)(SimRangeHeight(i) - 1, SimRangeWidth(i) - 1, NoSim - 1)
            End If
        Next
        ExcelApp.ScreenUpdating = True
        Dim completedOK As Boolean = True
        For i = 1 To NoSim
            ' A full recalculation redraws every random formula, so each pass is one sample; cells
            ' are then read one by one into slice i-1.
            ExcelApp.Calculate()
            For j = 0 To 99
                If SimLoaded(j) = 1 And SimFreezed(j) = 0 Then
                    For k = 1 To SimRangeHeight(j)
                        For n = 1 To SimRangeWidth(j)
                            SimDatatmp(j)(k - 1, n - 1, i - 1) = ArrayRange(j).Cells(k, n).value
                        Next
                    Next
                End If
            Next
            ProgressBarSimulations.PerformStep()
            ' Lets the form process the Stop click that sets SimStopButtonWasClicked, which is
            ' checked at the end of this pass.
            System.Windows.Forms.Application.DoEvents()
            LabelSimulations2.Text = CStr(i) & ofString
            If i = SimWhen(0) Or i = SimWhen(1) Or i = SimWhen(2) Then
                ' Copies samples 1..i of the selected cell into an i x 1 column; SimNumber,
                ' RowNumber and ColNumber are 1-based and must name a slot being run.
                ReDim Histogram(i - 1, 0)
                For k = 1 To i
                    Histogram(k - 1, 0) = SimDatatmp(SimNumber - 1)(RowNumber - 1, ColNumber - 1, k - 1)
                Next
                cPlotRunSimulationsSamplePoints(GraphSample, SimNumber, RowNumber, ColNumber, NoSim, Histogram)
                cPlotRunSimulationsSampleRunningAverage(GraphRunningAverage, SimNumber, RowNumber, ColNumber, NoSim, Histogram)
                ' Histogram is replaced by sHistogram's output, which the plotter reads as bin x
                ' in column 0 and count in column 1.
                Histogram = XLLContainer.sHistogram(Histogram)
                cPlotRunSimulationsHistogram(GraphHist, SimNumber, RowNumber, ColNumber, 1, i, Histogram)
            End If
            If SimStopButtonWasClicked = True Then Exit For
        Next
        ' Only an unstopped run commits; SimData then refers to the same array as SimDatatmp, and
        ' every active slot gets the same timestamp, elapsed time and sample size.
        If SimStopButtonWasClicked = False Then
            Dim dateNOW2STRING1 As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            Dim dateNOW2STRING2 As String = (Now - SimCurrentBeginningTime).ToString
            For i = 0 To 99
                If SimLoaded(i) = 1 And SimFreezed(i) = 0 Then
                    SimCompleted(i) = 1
                    SimData(i) = SimDatatmp(i)
                    SimTime(i) = dateNOW2STRING1
                    SimElapsedTime(i) = dateNOW2STRING2
                    SimSampleSize(i) = NoSim
                End If
            Next
            TimerSimulations.Stop()
            LabelSimulations1.Text = "Success!"

            ' The histogram is passed no data, so it is rebuilt from the committed run over
            ' samples 1 to NoSim.
            cPlotRunSimulationsHistogram(GraphHist, SimNumber, RowNumber, ColNumber, 1, NoSim)
            cPlotRunSimulationsSamplePoints(GraphSample, SimNumber, RowNumber, ColNumber, NoSim, Nothing)
            cPlotRunSimulationsSampleRunningAverage(GraphRunningAverage, SimNumber, RowNumber, ColNumber, NoSim, Nothing)
            cPrintRunSimulationsSummary(DataGrid, SimNumber, RowNumber, ColNumber, NoSim, Nothing)
            cPlotRunSimulationsSeries(GraphRowColSeries, SimNumber, ColNumber, True)
        End If
        ' Stopped run: the partial samples stay in SimDatatmp, but SimCompleted and SimData keep
        ' their earlier values.
        If SimStopButtonWasClicked = True Then
            TimerSimulations.Stop()
            ProgressBarSimulations.Value = 0
            LabelSimulations2.Text = ""
            LabelSimulationsTimer.Text = ""
            LabelSimulations2.Hide()
            LabelSimulationsTimer.Hide()
            LabelSimulations1.Text = "Aborted!"
            For i = 0 To 99
                If Not IsNothing(ArrayRange(i)) Then
                    Marshal.ReleaseComObject(ArrayRange(i))
                End If
            Next
            Exit Sub
        End If
        For i = 0 To 99
            If Not IsNothing(ArrayRange(i)) Then
                Marshal.ReleaseComObject(ArrayRange(i))
            End If
        Next
        Exit Sub

' Any runtime error lands here; only the UI is reset and the cached ranges released, and stored
' arrays keep whatever they held.
ErrHandler:
        TimerSimulations.Stop()
        ProgressBarSimulations.Value = 0
        LabelSimulations2.Text = ""
        LabelSimulationsTimer.Text = ""
        LabelSimulations1.Text = ""
        LabelSimulations2.Hide()
        LabelSimulationsTimer.Hide()
        For i = 0 To 99
            If Not IsNothing(ArrayRange(i)) Then
                Marshal.ReleaseComObject(ArrayRange(i))
            End If
        Next
        Exit Sub
    End Sub
    ''' <summary>
    ''' Draws a column chart whose rows are bins, with x in column 0 and count in column 1; each
    ''' column's tooltip shows the cumulative percentage up to that bin.
    ''' </summary>
    Public Sub cPlotRunSimulationsHistogram(ByVal Graph As Chart, ByVal SimNumber As Integer, ByVal RowNumber As Integer, ByVal ColNumber As Integer, Optional ByVal FromSample As Integer = 1, Optional ByVal ToSample As Integer = 0, Optional ByVal HistogramData As Double(,) = Nothing)
        Dim sim = SimNumber, row = RowNumber, col = ColNumber
        Dim maxIndex As Integer
        Dim cdf As Double, cdfx As Double
        Dim area As ChartArea
        Dim s0 As Series
        Dim j As Integer
        Dim histog As Double(,) = Nothing
        Dim x As Double, y As Double
        ' With no data passed in, the histogram is built from the stored run between FromSample
        ' and ToSample. An error there ends the plot and leaves the chart as it was.
        If IsNothing(HistogramData) Then
            Try
                histog = cGetSimulationsHistogram(sim, row, col, FromSample, ToSample)
                maxIndex = UBound(histog)
            Catch ex As Exception
                Exit Sub
            End Try
        End If
        If Not IsNothing(HistogramData) Then
            histog = HistogramData
            ' With data passed in, nothing is read from the stored run.
            maxIndex = UBound(histog)
        End If
        Graph.ChartAreas.Clear()
        Graph.Series.Clear()
        area = New ChartArea("AREA")
        Graph.ChartAreas.Add(area)
        s0 = New Series
        s0.ChartType = SeriesChartType.Column
        s0.ChartArea = "AREA"
        Graph.Series.Add(s0)
        Graph.Series(0).IsVisibleInLegend = False
        For j = 0 To maxIndex
            x = histog(j, 0)
            y = histog(j, 1)
            s0.Points.AddXY(x, y)
        Next
        cdf = 0.0
        cdfx = 0.0
        Dim total As Double = 0
        For j = 0 To maxIndex
            total += histog(j, 1)
        Next
        For j = 0 To maxIndex
            ' Running share of the total, e.g. counts 2, 3, 5 give CDF 20%, 50%, 100%; a zero
            ' total turns every tooltip into NaN.
            cdf += histog(j, 1) / total * 100
            cdfx = Math.Round(cdf, 1)
            Graph.Series(0).Points(j).ToolTip = "CDF=" & cdfx & "%"
        Next
        Graph.Series(0).Color = System.Drawing.Color.FromArgb(255, 220, 21, 57)
        Graph.Series(0).BackGradientStyle = DataVisualization.Charting.GradientStyle.LeftRight
        Graph.Series(0).BackSecondaryColor = System.Drawing.Color.FromArgb(255, 142, 11, 34)
        Graph.Series(0).SetCustomProperty("PointWidth", "1")
        Graph.ChartAreas(0).AxisX.IsStartedFromZero = False
        Graph.ChartAreas(0).AxisX.RoundAxisValues()
        ' Extends the axis one bin width past the last bin, assuming equal widths; this needs at
        ' least two rows.
        Graph.ChartAreas(0).AxisX.Maximum = histog(maxIndex, 0) + (histog(1, 0) - histog(0, 0))
        Graph.ChartAreas(0).BackColor = System.Drawing.Color.FromArgb(255, 230, 230, 230)
        Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = System.Drawing.Color.White
        Graph.ChartAreas(0).AxisY.MajorGrid.LineColor = System.Drawing.Color.White
        Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
        Graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1
        Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
        Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6
    End Sub
#End Region

End Class
