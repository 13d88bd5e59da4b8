' Handles clicks on two groups of tool-strip menu items in the task pane: the six Correlogram
' items and the seven Line items, each choosing which series its chart shows. Each handler first
' checks that globalEconometricsSeriesValues has more than one column in its second dimension. If
' it does, the handler writes a selection code into a shared field, ticks only the clicked item in
' its group, and asks the add-in module's current instance to redraw the matching chart control.
' If it does not, the group is reset to "yi" with no redraw. The shared field is always written
' before the redraw call, so any code that reads it during that call sees the new choice.
Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

    ''' <summary>
    ''' Selects the "ei" series for the correlogram and redraws ChartEconometricsCorrelogram, but
    ''' only if the guard below passes.
    ''' </summary>
    Private Sub ToolStripEconometricsCorrelogramei_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsCorrelogramei.Click

        ' UBound with dimension 2 returns the upper bound of the second index. For an array sized
        ' (0 To 99, 0 To 3) it is 3, so this branch runs. For (0 To 99, 0 To 0) it is 0, and the
        ' Else branch resets the choice instead.
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            ' The code string is stored in a field shared across the pane rather than passed to
            ' the plotting call, so it must be set before that call.
            globalEconometricsSeriesToPlot_Correlogram = "ei"

            ' The six items act as one exclusive group: every handler sets all six Checked flags
            ' explicitly, so exactly one tick remains whatever state the menu was in before.
            ToolStripEconometricsCorrelogramyi.Checked = False
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = True
            ToolStripEconometricsCorrelogramyo.Checked = False
            ToolStripEconometricsCorrelogrampo.Checked = False
            ToolStripEconometricsCorrelogrameo.Checked = False

            Try
                ' CObj forces late binding, so the method name below is looked up only at run
                ' time. A rename or a wrong argument raises an exception that the Catch shows
                ' in a message, and the chart is then not redrawn.
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                currentInstance.cPlotRunEconometricsQuickAnalysis_Correlogram(ChartEconometricsCorrelogram)
            Catch ex As Exception
                ' Only the exception's message text reaches the user; the stack trace is dropped,
                ' and the chart keeps whatever it showed before.
                MessageBox.Show(ex.Message)
            End Try

        Else

            ' Fallback when the second dimension has a single column. The selection and tick
            ' return to "yi", but no plotting call is made, so the chart is not redrawn here.
            globalEconometricsSeriesToPlot_Correlogram = "yi"

            ToolStripEconometricsCorrelogramyi.Checked = True
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = False
            ToolStripEconometricsCorrelogramyo.Checked = False
            ToolStripEconometricsCorrelogrampo.Checked = False
            ToolStripEconometricsCorrelogrameo.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the "ei" handler, with "yo" as the selection code.
    ''' </summary>
    Private Sub ToolStripEconometricsCorrelogramyo_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsCorrelogramyo.Click

        ' The same column test as in the other handlers; a single-column array never reaches the
        ' redraw.
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_Correlogram = "yo"

            ToolStripEconometricsCorrelogramyi.Checked = False
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = False
            ToolStripEconometricsCorrelogramyo.Checked = True
            ToolStripEconometricsCorrelogrampo.Checked = False
            ToolStripEconometricsCorrelogrameo.Checked = False

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' The redraw call is identical in all six correlogram handlers; only the shared
                ' field set earlier differs between them.
                currentInstance.cPlotRunEconometricsQuickAnalysis_Correlogram(ChartEconometricsCorrelogram)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Else

            ' Falls back to "yi", exactly as the other correlogram handlers do.
            globalEconometricsSeriesToPlot_Correlogram = "yi"

            ToolStripEconometricsCorrelogramyi.Checked = True
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = False
            ToolStripEconometricsCorrelogramyo.Checked = False
            ToolStripEconometricsCorrelogrampo.Checked = False
            ToolStripEconometricsCorrelogrameo.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the "ei" handler, with "po" as the selection code.
    ''' </summary>
    Private Sub ToolStripEconometricsCorrelogrampo_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsCorrelogrampo.Click

        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_Correlogram = "po"

            ToolStripEconometricsCorrelogramyi.Checked = False
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = False
            ToolStripEconometricsCorrelogramyo.Checked = False
            ToolStripEconometricsCorrelogrampo.Checked = True
            ToolStripEconometricsCorrelogrameo.Checked = False

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' The chart control is passed in, so the redraw targets this pane's correlogram
                ' chart.
                currentInstance.cPlotRunEconometricsQuickAnalysis_Correlogram(ChartEconometricsCorrelogram)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Else

            ' With too few columns, the "po" choice is dropped and the group is ticked on "yi"
            ' with no redraw.
            globalEconometricsSeriesToPlot_Correlogram = "yi"

            ToolStripEconometricsCorrelogramyi.Checked = True
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = False
            ToolStripEconometricsCorrelogramyo.Checked = False
            ToolStripEconometricsCorrelogrampo.Checked = False
            ToolStripEconometricsCorrelogrameo.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Same flow as the "ei" handler, with "eo" as the selection code.
    ''' </summary>
    Private Sub ToolStripEconometricsCorrelogrameo_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsCorrelogrameo.Click

        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_Correlogram = "eo"

            ToolStripEconometricsCorrelogramyi.Checked = False
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = False
            ToolStripEconometricsCorrelogramyo.Checked = False
            ToolStripEconometricsCorrelogrampo.Checked = False
            ToolStripEconometricsCorrelogrameo.Checked = True

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' Failures surface through the message box in the Catch below, as in the other
                ' correlogram handlers.
                currentInstance.cPlotRunEconometricsQuickAnalysis_Correlogram(ChartEconometricsCorrelogram)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Else

            ' Same reset to "yi" as the other correlogram handlers, leaving the chart unchanged.
            globalEconometricsSeriesToPlot_Correlogram = "yi"

            ToolStripEconometricsCorrelogramyi.Checked = True
            ToolStripEconometricsCorrelogrampi.Checked = False
            ToolStripEconometricsCorrelogramei.Checked = False
            ToolStripEconometricsCorrelogramyo.Checked = False
            ToolStripEconometricsCorrelogrampo.Checked = False
            ToolStripEconometricsCorrelogrameo.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Unlike every other handler in this file, the "yi" line handler has no column test, so it
    ''' always sets "yi", ticks its item and attempts a redraw, even when the array has a single
    ''' column.
    ''' </summary>
    Private Sub ToolStripEconometricsLineyi_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsLineyi.Click

        ' This field is separate from the correlogram field, so the line chart and the correlogram
        ' keep independent selections.
        globalEconometricsSeriesToPlot_LineChart = "yi"

        ' The line group has seven items, one more than the correlogram group, so all seven
        ' Checked flags are set here.
        ToolStripEconometricsLineyi.Checked = True
        ToolStripEconometricsLinepi.Checked = False
        ToolStripEconometricslineei.Checked = False
        ToolStripEconometricslineyo.Checked = False
        ToolStripEconometricsLinepo.Checked = False
        ToolStripEconometricslineeo.Checked = False
        ToolStripEconometricsLineYP.Checked = False

        ' In all seven line handlers the Catch is empty, so any exception from the redraw is
        ' discarded: no message appears and the line chart stays as it was.
        Try
            Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
            ' Redraws ChartEconometricsLine through the late-bound current instance, the same way
            ' the correlogram handlers redraw theirs.
            currentInstance.cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Selects the "pi" series for the line chart when the array has more than one column.
    ''' </summary>
    Private Sub ToolStripEconometricsLinepi_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsLinepi.Click

        ' UBound(globalEconometricsSeriesValues, 2) must exceed 0. A single-column array, upper
        ' bound 0, takes the fallback branch instead.
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_LineChart = "pi"

            ToolStripEconometricsLineyi.Checked = False
            ToolStripEconometricsLinepi.Checked = True
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' Any failure here is swallowed by the empty Catch below, unlike in the
                ' correlogram handlers.
                currentInstance.cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine)
            Catch ex As Exception
            End Try

        Else

            ' Fallback: the line selection and tick go back to "yi", and the chart is not redrawn.
            globalEconometricsSeriesToPlot_LineChart = "yi"

            ToolStripEconometricsLineyi.Checked = True
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Selects the "ei" series for the line chart under the same column test.
    ''' </summary>
    Private Sub ToolStripEconometricsLineei_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricslineei.Click

        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_LineChart = "ei"

            ToolStripEconometricsLineyi.Checked = False
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = True
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' Same late-bound redraw of the line chart as in the "pi" handler.
                currentInstance.cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine)
            Catch ex As Exception
            End Try

        Else

            ' With a single column, "ei" is not kept and the group returns to "yi".
            globalEconometricsSeriesToPlot_LineChart = "yi"

            ToolStripEconometricsLineyi.Checked = True
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Selects the "yo" series for the line chart under the same column test.
    ''' </summary>
    Private Sub ToolStripEconometricsLineyo_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricslineyo.Click

        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_LineChart = "yo"

            ToolStripEconometricsLineyi.Checked = False
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = True
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' Errors from this redraw are discarded silently.
                currentInstance.cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine)
            Catch ex As Exception
            End Try

        Else

            ' Resets the line group to "yi" without redrawing when the array has only one column.
            globalEconometricsSeriesToPlot_LineChart = "yi"

            ToolStripEconometricsLineyi.Checked = True
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Selects the "po" series for the line chart under the same column test.
    ''' </summary>
    Private Sub ToolStripEconometricsLinepo_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsLinepo.Click

        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_LineChart = "po"

            ToolStripEconometricsLineyi.Checked = False
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = True
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' Same redraw call; only the line field set above distinguishes this handler.
                currentInstance.cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine)
            Catch ex As Exception
            End Try

        Else

            ' Single-column fallback to "yi", identical to the other line handlers.
            globalEconometricsSeriesToPlot_LineChart = "yi"

            ToolStripEconometricsLineyi.Checked = True
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Selects the "eo" series for the line chart under the same column test.
    ''' </summary>
    Private Sub ToolStripEconometricsLineeo_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricslineeo.Click

        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            globalEconometricsSeriesToPlot_LineChart = "eo"

            ToolStripEconometricsLineyi.Checked = False
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = True
            ToolStripEconometricsLineYP.Checked = False

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' Errors are discarded here as in the other line handlers.
                currentInstance.cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine)
            Catch ex As Exception
            End Try

        Else

            ' Returns the selection to "yi" with no redraw.
            globalEconometricsSeriesToPlot_LineChart = "yi"

            ToolStripEconometricsLineyi.Checked = True
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

        End If

    End Sub

    ''' <summary>
    ''' Selects several series at once for the line chart, again only if the array has more than one
    ''' column.
    ''' </summary>
    Private Sub ToolStripEconometricsLineyp_Click(sender As Object, e As EventArgs) Handles ToolStripEconometricsLineYP.Click

        If UBound(globalEconometricsSeriesValues, 2) > 0 Then

            ' The selection is written as one combined string, "yi+yo+pi+po", not as a single
            ' series code, in the same shared line-chart field.
            globalEconometricsSeriesToPlot_LineChart = "yi+yo+pi+po"

            ToolStripEconometricsLineyi.Checked = False
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ' Only the combined item is ticked; the four single-series items it covers are
            ' unticked, so the group still shows one choice.
            ToolStripEconometricsLineYP.Checked = True

            Try
                Dim currentInstance As Object = CObj(Me.AddinModule).CurrentInstance
                ' The same line-chart redraw call is used for the combined selection as for a
                ' single series.
                currentInstance.cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine)
            Catch ex As Exception
            End Try

        Else

            ' Without a second column, the combined choice falls back to "yi" alone, and the chart
            ' is not redrawn.
            globalEconometricsSeriesToPlot_LineChart = "yi"

            ToolStripEconometricsLineyi.Checked = True
            ToolStripEconometricsLinepi.Checked = False
            ToolStripEconometricslineei.Checked = False
            ToolStripEconometricslineyo.Checked = False
            ToolStripEconometricsLinepo.Checked = False
            ToolStripEconometricslineeo.Checked = False
            ToolStripEconometricsLineYP.Checked = False

        End If

    End Sub

End Class
