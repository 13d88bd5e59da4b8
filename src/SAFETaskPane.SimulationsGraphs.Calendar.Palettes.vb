' Connects the task pane's simulation-graph, calendar and color-palette controls to AddinModule.
' Entering a simulation number fills the scenario and indicator lists from that simulation's
' stored range size and selects its source range. The refresh button reads all three lists, draws
' the graph for the open tab and saves the chosen settings. A by-row/by-column flag, flipped by a
' button, decides which list is enabled on the series tab and which one supplies the series
' number. Picking a palette type fills the palette name list, and picking a name paints eight
' sample color labels.
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.MSO


Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

    Private Sub ComboBoxSimulations1_TextUpdate(sender As Object, e As EventArgs) Handles ComboBoxSimulations1.TextUpdate

        Dim ComboBoxSimulations As System.Windows.Forms.ComboBox = sender
        Dim range As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim SimulationSourceRange As String
        Dim LoadedSimNum As Integer
        Dim SimWidth As Integer
        Dim SimHeight As Integer

        Try
            ' The typed number counts from 1 while the Sim arrays count from 0, so "3" reads slot
            ' 2. Text that is not a number makes CInt throw before anything is cleared, and the
            ' empty Catch leaves both lists unchanged.
            LoadedSimNum = CInt(ComboBoxSimulations.Text) - 1

            ComboBoxSimulations2.Items.Clear()
            ComboBoxSimulations3.Items.Clear()
            ComboBoxSimulations2.Text = Nothing
            ComboBoxSimulations3.Text = Nothing

            ' Only a slot whose loaded marker equals 1 gets lists; any other value returns with
            ' both lists empty.
            If SimLoaded(LoadedSimNum) <> 1 Then
                ComboBoxSimulations2.Items.Clear()
                ComboBoxSimulations3.Items.Clear()
                ComboBoxSimulations2.Text = Nothing
                ComboBoxSimulations3.Text = Nothing
                Return
            End If

            ComboBoxSimulations2.Items.Clear()
            ComboBoxSimulations3.Items.Clear()
            ComboBoxSimulations2.Text = Nothing
            ComboBoxSimulations3.Text = Nothing

            ' Height fills the second list with row numbers and width fills the third with column
            ' numbers. A 4-by-2 range gives choices 1 to 4 and 1 to 2.
            SimHeight = SimRangeHeight(LoadedSimNum)
            SimWidth = SimRangeWidth(LoadedSimNum)

            For index = 1 To SimHeight
                ComboBoxSimulations2.Items.Add(index)
            Next

            For index = 1 To SimWidth
                ComboBoxSimulations3.Items.Add(index)
            Next


            SimulationSourceRange = SimRangeSource(LoadedSimNum)

            AddinModule.cSelectRange(SimulationSourceRange)


        Catch ex As Exception
        Finally
            If Not IsNothing(range) Then Marshal.ReleaseComObject(range)
        End Try
    End Sub

    Private Sub ButtonSimulationsRefresh_Click(sender As Object, e As EventArgs) Handles ButtonSimulationsRefresh.Click

        ' An empty selection converts to 0, which the checks below replace with 1, so the first
        ' simulation, scenario and indicator are used by default.
        Dim SimNum As Integer = ComboBoxSimulations1.SelectedItem
        Dim WorksheetScenario As Integer = ComboBoxSimulations2.SelectedItem
        Dim WorksheetIndicator As Integer = ComboBoxSimulations3.SelectedItem
        Dim SampleSize As Integer

        If SimNum = 0 Then SimNum = 1
        If WorksheetScenario = 0 Then WorksheetScenario = 1
        If WorksheetIndicator = 0 Then WorksheetIndicator = 1

        ' SimNum counts from 1, so the sample-size array is read one slot lower.
        SampleSize = SimSampleSize(SimNum - 1)

        Try

            ' Tab indexes 0 to 4 select the histogram, sample points, running average, series and
            ' summary views. Only one view is drawn per click.
            If TabControlSimulationsGraphs.SelectedIndex = 0 Then
                AddinModule.cPlotRunSimulationsHistogram(ChartSimulations1, SimNum, WorksheetScenario, WorksheetIndicator)
            End If

            If TabControlSimulationsGraphs.SelectedIndex = 1 Then
                AddinModule.cPlotRunSimulationsSamplePoints(ChartSimulations2, SimNum, WorksheetScenario, WorksheetIndicator, SampleSize)
            End If

            If TabControlSimulationsGraphs.SelectedIndex = 2 Then
                AddinModule.cPlotRunSimulationsSampleRunningAverage(ChartSimulations3, SimNum, WorksheetScenario, WorksheetIndicator, SampleSize)
            End If

            If TabControlSimulationsGraphs.SelectedIndex = 3 Then
                ' By column, the series is taken from the indicator (column) list. By row, it
                ' comes from the scenario (row) list, matching which list the tab leaves enabled.
                Dim SimSerieNum As Integer = WorksheetIndicator

                If TabPageSimulationSeriesAsCol = False Then SimSerieNum = WorksheetScenario

                AddinModule.cPlotRunSimulationsSeries(ChartSimulations4, SimNum, SimSerieNum, TabPageSimulationSeriesAsCol)

            End If


            If TabControlSimulationsGraphs.SelectedIndex = 4 Then
                ' Rows are cleared first so a new summary replaces the earlier one instead of
                ' adding to it.
                DataGridViewSimulationsSummary.Rows.Clear()
                AddinModule.cPrintRunSimulationsSummary(DataGridViewSimulationsSummary, SimNum, WorksheetScenario, WorksheetIndicator, SampleSize)
            End If


            'Save current SimTabPane settings

            AddinModule.cSetSimTabPaneRangeSource(SimNum, WorksheetScenario, WorksheetIndicator)


            ' Focus moves to the picture box whether drawing succeeds or fails.
            PictureBox1.Select()

        Catch ex As Exception
            PictureBox1.Select()
        End Try

    End Sub

    Private Sub TabControlSimulationsGraphs_Selected(sender As Object, e As TabControlEventArgs) Handles TabControlSimulationsGraphs.Selected

        ' On the series tab only the list that supplies the series number stays enabled. Every
        ' other tab needs both lists.
        If e.TabPageIndex = 3 Then
            If TabPageSimulationSeriesAsCol = True Then
                ComboBoxSimulations2.Enabled = False
                ComboBoxSimulations3.Enabled = True
            Else
                ComboBoxSimulations2.Enabled = True
                ComboBoxSimulations3.Enabled = False
            End If
        Else
            ComboBoxSimulations2.Enabled = True
            ComboBoxSimulations3.Enabled = True
        End If

    End Sub

    Private Sub BtnSimulationsGraphTabPane4_Click(sender As Object, e As EventArgs) Handles BtnSimulationsGraphTabPane4.Click

        ' The pane flag and GlobalSimTabPaneByCol are always set together, and the caption and
        ' enabled list follow the new state.
        If TabPageSimulationSeriesAsCol = True Then
            TabPageSimulationSeriesAsCol = False
            BtnSimulationsGraphTabPane4.Text = "By Row"
            ComboBoxSimulations2.Enabled = True
            ComboBoxSimulations3.Enabled = False
            GlobalSimTabPaneByCol = False
        Else
            TabPageSimulationSeriesAsCol = True
            BtnSimulationsGraphTabPane4.Text = "By Col"
            ComboBoxSimulations2.Enabled = False
            ComboBoxSimulations3.Enabled = True
            GlobalSimTabPaneByCol = True
        End If

        ' Redraws at once, so the series chart reflects the new orientation when the series tab is
        ' open.
        ButtonSimulationsRefresh.PerformClick()
        PictureBox1.Select()

    End Sub

    Private Sub ComboBoxCalendar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCalendar.SelectedIndexChanged
        Dim ComboBoxCalendar As System.Windows.Forms.ComboBox = sender
        Dim CalendarSelection As String

        CalendarSelection = ComboBoxCalendar.SelectedItem.ToString

        ' The selected item's text is passed on as the target calendar name.
        AddinModule.cSetTargetCalendar(CalendarSelection)
    End Sub

    Private Sub ComboBoxPaletteName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPaletteName.SelectedIndexChanged
        Dim ComboBoxPaletteName As System.Windows.Forms.ComboBox = sender
        Dim PaletteName As String = ComboBoxPaletteName.SelectedItem.ToString
        Dim ColorPalette
        Dim index As Integer

        ' The sample is indexed as (color row, channel), with columns 0 to 2 giving red, green and
        ' blue. The currently selected palette type is used with the new name. Eight rows are
        ' read, so the sample must hold at least eight colors.
        ColorPalette = AddinModule.cGetColorPaletteSample(ComboBoxPaletteType.SelectedItem.ToString, PaletteName)
        index = 0

        ' Each label takes the next row in order. A row of (0, 128, 255) paints that label blue.
        LabelColor1.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
        LabelColor2.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
        LabelColor3.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
        LabelColor4.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
        LabelColor5.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
        LabelColor6.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
        LabelColor7.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
        LabelColor8.BackColor = Color.FromArgb(ColorPalette(index, 0), ColorPalette(index, 1), ColorPalette(index, 2))
        index = index + 1
    End Sub

    Private Sub ComboBoxPaletteType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPaletteType.SelectedIndexChanged
        Dim ComboBoxPaletteType As System.Windows.Forms.ComboBox = sender
        Dim PaletteType As String = ComboBoxPaletteType.SelectedItem.ToString
        Dim ColorPalettesNames
        Dim index As Integer

        ' The names come back as a two-dimensional array with the name in column 0 of each row.
        ColorPalettesNames = AddinModule.cGetColorPalettesNames(PaletteType)

        ' The list is cleared first so names from the previous palette type do not remain.
        ComboBoxPaletteName.Items.Clear()

        UBound(ColorPalettesNames)
        ' UBound returns the upper bound of the first dimension, so every row is added. An upper
        ' bound of 5 gives six names.
        For index = 0 To UBound(ColorPalettesNames)
            ComboBoxPaletteName.Items.Add(ColorPalettesNames(index, 0))
        Next

    End Sub
End Class
