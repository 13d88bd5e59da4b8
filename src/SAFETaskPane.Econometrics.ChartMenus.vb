' Handles the series-choice menus for the econometrics box plot, histogram and correlogram charts
' in the task pane. Each handler writes a two-letter series code ("yi", "pi", "ei", "yo", "po" or
' "eo") into the shared field for its chart kind. It then ticks its own menu item, unticks the
' other five, and asks the add-in module's current instance to redraw that chart. Every choice
' other than "yi" first needs the shared globalEconometricsSeriesValues array's second dimension
' to have an upper bound above zero; otherwise the handler falls back to "yi" and skips the
' redraw. Redraw errors are caught and shown in a message box, and the menu state is not rolled
' back.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math

Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

    ''' <summary>
    ''' Selects "ei" for the box plot. The other box-plot handlers in this file ("yo", "po", "eo")
    ''' repeat this body, changing only the stored code and which item is ticked.
    ''' </summary>
    Private Sub ToolStripEconometricsBoxPlotei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsBoxPlotEi.Click
        ' UBound with dimension 2 gives the last index of the second dimension. An array sized (n,
        ' 0) gives 0 and takes the fallback branch, while one sized (n, 3) gives 3 and allows the
        ' choice. This test sits outside the Try, so an error raised here is not caught by the
        ' handler.
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            ' The code is stored before the redraw call, which takes only the chart control as its
            ' argument. The selection therefore lives in this shared field rather than being
            ' passed to the call.
            globalEconometricsSeriesToPlot_BoxPlot = "ei"
            ' All six Checked values are set on every path, so after any click in this group
            ' exactly one item is ticked, and the tick matches the stored code.
            Me.ToolStripEconometricsBoxPlotyi.Checked = False
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = True
            Me.ToolStripEconometricsBoxPlotyo.Checked = False
            Me.ToolStripEconometricsBoxPlotpo.Checked = False
            Me.ToolStripEconometricsBoxPloteo.Checked = False
            ' Any exception from fetching the instance or from the redraw is shown in a message. The new
            ' code and tick stay in place even when the chart was not updated.
            Try
                ' The module instance is fetched again on each click, so nothing here holds a
                ' reference between clicks.
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_BoxPlot(ChartEconometricsBoxPlot)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            ' Fallback when the array has only one column in its second dimension. Both the code
            ' and the ticks are forced to "yi", but no redraw is made, so the chart itself is left
            ' as it was.
            globalEconometricsSeriesToPlot_BoxPlot = "yi"
            Me.ToolStripEconometricsBoxPlotyi.Checked = True
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = False
            Me.ToolStripEconometricsBoxPlotyo.Checked = False
            Me.ToolStripEconometricsBoxPlotpo.Checked = False
            Me.ToolStripEconometricsBoxPloteo.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same guard, fallback and redraw as the "ei" handler, storing "yo" instead.
    ''' </summary>
    Private Sub ToolStripEconometricsBoxPlotyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsBoxPlotyo.Click
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_BoxPlot = "yo"
            Me.ToolStripEconometricsBoxPlotyi.Checked = False
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = False
            Me.ToolStripEconometricsBoxPlotyo.Checked = True
            Me.ToolStripEconometricsBoxPlotpo.Checked = False
            Me.ToolStripEconometricsBoxPloteo.Checked = False
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_BoxPlot(ChartEconometricsBoxPlot)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            globalEconometricsSeriesToPlot_BoxPlot = "yi"
            Me.ToolStripEconometricsBoxPlotyi.Checked = True
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = False
            Me.ToolStripEconometricsBoxPlotyo.Checked = False
            Me.ToolStripEconometricsBoxPlotpo.Checked = False
            Me.ToolStripEconometricsBoxPloteo.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same guard, fallback and redraw as the "ei" handler, storing "po" instead.
    ''' </summary>
    Private Sub ToolStripEconometricsBoxPlotpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsBoxPlotpo.Click
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_BoxPlot = "po"
            Me.ToolStripEconometricsBoxPlotyi.Checked = False
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = False
            Me.ToolStripEconometricsBoxPlotyo.Checked = False
            Me.ToolStripEconometricsBoxPlotpo.Checked = True
            Me.ToolStripEconometricsBoxPloteo.Checked = False
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_BoxPlot(ChartEconometricsBoxPlot)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            globalEconometricsSeriesToPlot_BoxPlot = "yi"
            Me.ToolStripEconometricsBoxPlotyi.Checked = True
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = False
            Me.ToolStripEconometricsBoxPlotyo.Checked = False
            Me.ToolStripEconometricsBoxPlotpo.Checked = False
            Me.ToolStripEconometricsBoxPloteo.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same guard, fallback and redraw as the "ei" handler, storing "eo" instead.
    ''' </summary>
    Private Sub ToolStripEconometricsBoxPloteo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsBoxPloteo.Click
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_BoxPlot = "eo"
            Me.ToolStripEconometricsBoxPlotyi.Checked = False
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = False
            Me.ToolStripEconometricsBoxPlotyo.Checked = False
            Me.ToolStripEconometricsBoxPlotpo.Checked = False
            Me.ToolStripEconometricsBoxPloteo.Checked = True
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_BoxPlot(ChartEconometricsBoxPlot)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            globalEconometricsSeriesToPlot_BoxPlot = "yi"
            Me.ToolStripEconometricsBoxPlotyi.Checked = True
            Me.ToolStripEconometricsBoxPlotpi.Checked = False
            Me.ToolStripEconometricsBoxPlotEi.Checked = False
            Me.ToolStripEconometricsBoxPlotyo.Checked = False
            Me.ToolStripEconometricsBoxPlotpo.Checked = False
            Me.ToolStripEconometricsBoxPloteo.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Selects "yi" for the histogram. Unlike the other histogram handlers, it has no array check,
    ''' so it always stores the code, sets the ticks and redraws.
    ''' </summary>
    Private Sub ToolStripEconometricsHistogramyi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsHistogramyi.Click
        globalEconometricsSeriesToPlot_Histogram = "yi"
        Me.ToolStripEconometricsHistogramyi.Checked = True
        Me.ToolStripEconometricsHistogrampi.Checked = False
        Me.ToolStripEconometricsHistogramei.Checked = False
        Me.ToolStripEconometricsHistogramyo.Checked = False
        Me.ToolStripEconometricsHistogrampo.Checked = False
        Me.ToolStripEconometricsHistogrameo.Checked = False
        ' If the redraw throws, the message box shows the error, but "yi" stays stored and ticked.
        Try
            Dim MyInstance = AddinModule.CurrentInstance
            MyInstance.cPlotRunEconometricsQuickAnalysis_Histogram(ChartEconometricsHistogram)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Selects "pi" for the histogram. The "ei", "yo", "po" and "eo" handlers below share this
    ''' body, changing only the stored code and the ticked item.
    ''' </summary>
    Private Sub ToolStripEconometricsHistogrampi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsHistogrampi.Click
        ' Same second-dimension test as the box-plot handlers. A bound of 0 means the array has a
        ' single column, so only "yi" is accepted.
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_Histogram = "pi"
            Me.ToolStripEconometricsHistogramyi.Checked = False
            Me.ToolStripEconometricsHistogrampi.Checked = True
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
            ' Code and ticks are already set before this point, so a failed redraw leaves the menu
            ' showing "pi" even though the chart may not have changed.
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_Histogram(ChartEconometricsHistogram)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            ' Resets the histogram choice to "yi" without redrawing, matching the box-plot
            ' fallback.
            globalEconometricsSeriesToPlot_Histogram = "yi"
            Me.ToolStripEconometricsHistogramyi.Checked = True
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Histogram "ei": guard, store, tick, redraw, with the same "yi" fallback as the "pi" handler.
    ''' </summary>
    Private Sub ToolStripEconometricsHistogramei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsHistogramei.Click
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_Histogram = "ei"
            Me.ToolStripEconometricsHistogramyi.Checked = False
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = True
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_Histogram(ChartEconometricsHistogram)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            globalEconometricsSeriesToPlot_Histogram = "yi"
            Me.ToolStripEconometricsHistogramyi.Checked = True
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Histogram "yo": identical pattern, storing "yo".
    ''' </summary>
    Private Sub ToolStripEconometricsHistogramyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsHistogramyo.Click
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_Histogram = "yo"
            Me.ToolStripEconometricsHistogramyi.Checked = False
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = True
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_Histogram(ChartEconometricsHistogram)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            globalEconometricsSeriesToPlot_Histogram = "yi"
            Me.ToolStripEconometricsHistogramyi.Checked = True
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Histogram "po": identical pattern, storing "po".
    ''' </summary>
    Private Sub ToolStripEconometricsHistogrampo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsHistogrampo.Click
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_Histogram = "po"
            Me.ToolStripEconometricsHistogramyi.Checked = False
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = True
            Me.ToolStripEconometricsHistogrameo.Checked = False
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_Histogram(ChartEconometricsHistogram)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            globalEconometricsSeriesToPlot_Histogram = "yi"
            Me.ToolStripEconometricsHistogramyi.Checked = True
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Histogram "eo": identical pattern, storing "eo".
    ''' </summary>
    Private Sub ToolStripEconometricsHistogrameo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsHistogrameo.Click
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            ' Only the histogram field changes here. The box-plot and correlogram choices are kept
            ' in separate fields, so each chart keeps its own selection.
            globalEconometricsSeriesToPlot_Histogram = "eo"
            Me.ToolStripEconometricsHistogramyi.Checked = False
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = True
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                MyInstance.cPlotRunEconometricsQuickAnalysis_Histogram(ChartEconometricsHistogram)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            globalEconometricsSeriesToPlot_Histogram = "yi"
            Me.ToolStripEconometricsHistogramyi.Checked = True
            Me.ToolStripEconometricsHistogrampi.Checked = False
            Me.ToolStripEconometricsHistogramei.Checked = False
            Me.ToolStripEconometricsHistogramyo.Checked = False
            Me.ToolStripEconometricsHistogrampo.Checked = False
            Me.ToolStripEconometricsHistogrameo.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Selects "yi" for the correlogram. Like the histogram "yi" handler, it skips the array check
    ''' and always redraws.
    ''' </summary>
    Private Sub ToolStripEconometricsCorrelogramyi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsCorrelogramyi.Click
        globalEconometricsSeriesToPlot_Correlogram = "yi"
        Me.ToolStripEconometricsCorrelogramyi.Checked = True
        Me.ToolStripEconometricsCorrelogrampi.Checked = False
        Me.ToolStripEconometricsCorrelogramei.Checked = False
        Me.ToolStripEconometricsCorrelogramyo.Checked = False
        Me.ToolStripEconometricsCorrelogrampo.Checked = False
        Me.ToolStripEconometricsCorrelogrameo.Checked = False
        ' A redraw failure is shown in a message here, and the tick stays on "yi".
        Try
            Dim MyInstance = AddinModule.CurrentInstance
            MyInstance.cPlotRunEconometricsQuickAnalysis_Correlogram(ChartEconometricsCorrelogram)
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Selects "pi" for the correlogram, using the same second-dimension guard and "yi" fallback as
    ''' the other chart menus.
    ''' </summary>
    Private Sub ToolStripEconometricsCorrelogrampi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripEconometricsCorrelogrampi.Click
        ' With a second-dimension upper bound of 0, the click is turned into a "yi" selection with
        ' no redraw.
        If UBound(globalEconometricsSeriesValues, 2) > 0 Then
            globalEconometricsSeriesToPlot_Correlogram = "pi"
            Me.ToolStripEconometricsCorrelogramyi.Checked = False
            Me.ToolStripEconometricsCorrelogrampi.Checked = True
            Me.ToolStripEconometricsCorrelogramei.Checked = False
            Me.ToolStripEconometricsCorrelogramyo.Checked = False
            Me.ToolStripEconometricsCorrelogrampo.Checked = False
            Me.ToolStripEconometricsCorrelogrameo.Checked = False
            Try
                Dim MyInstance = AddinModule.CurrentInstance
                ' Redraws the correlogram chart only. The box-plot and histogram charts are not
                ' touched by this menu.
                MyInstance.cPlotRunEconometricsQuickAnalysis_Correlogram(ChartEconometricsCorrelogram)
            Catch ex As System.Exception
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        Else
            ' Resets the correlogram choice to "yi" and ticks that item. The chart is not redrawn
            ' on this path.
            globalEconometricsSeriesToPlot_Correlogram = "yi"
            Me.ToolStripEconometricsCorrelogramyi.Checked = True
            Me.ToolStripEconometricsCorrelogrampi.Checked = False
            Me.ToolStripEconometricsCorrelogramei.Checked = False
            Me.ToolStripEconometricsCorrelogramyo.Checked = False
            Me.ToolStripEconometricsCorrelogrampo.Checked = False
            Me.ToolStripEconometricsCorrelogrameo.Checked = False
        End If
    End Sub

End Class
