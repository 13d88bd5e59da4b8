' Handles the task pane's econometrics and simulations buttons, the simulation tree and the
' simulation combo boxes, and passes the actual work to AddinModule. The quick econometric run
' splits the rich text box into a model name and instructions. It then reads three sample
' percentages and adds the instructions to a history string joined by "|". Finally it passes every
' econometrics chart and grid to cRunEconometricsQuickAnalysis. Adding a simulation records the
' selected Excel range in shared slot arrays (SimLoaded, SimRangeSource, SimSheetSource,
' SimWorkbookSource, SimRangeHeight, SimRangeWidth), indexed by simulation number minus one, and
' adds a matching tree branch. Start, Stop, the timer, the combo boxes and tree dragging then read
' those slots and the SimStopButtonWasClicked and SimCurrentBeginningTime fields.
Imports System.Math
Imports System.Runtime.InteropServices

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging

Imports AddinExpress.XL

Imports AddinExpress.RTD

Imports gCursorLib

Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane


#Region "Econometrics Methods"


    ''' <summary>
    ''' Runs a quick econometric analysis from the text in RichTextBoxEconometrics. A leading
    ''' "Model:" prefix picks the model, the three percentage boxes give the in-sample settings, and
    ''' the instructions are recorded in the back-and-forward history before the analysis call.
    ''' </summary>
    Private Sub btnEconometricRunQuick_Click(sender As System.Object, e As System.EventArgs) Handles btnEconometricRunQuick.Click

        '-----------------------------------------------------------------------------------------------------
        '------------------------ initializing

        Dim econometricsTab As Integer = TabControlEconometrics.SelectedIndex
        Dim econometricsChart As Windows.Forms.DataVisualization.Charting.Chart = Nothing
        Dim econometricsDataGrid As DataGrid = Nothing

        Dim txtBoxEconometricsInSampleMin As System.Windows.Forms.TextBox
        Dim txtBoxEconometricsInSampleMax As System.Windows.Forms.TextBox
        Dim txtBoxEconometricsInSampleForecast As System.Windows.Forms.TextBox
        Dim inSamplePercentualArray As Double()

        Dim RichTextBoxCommandInstructions As RichTextBox = RichTextBoxEconometrics
        Dim RichTextBoxText As String = RichTextBoxCommandInstructions.Text
        ' "Linear" stays the model whenever the text contains no colon.
        Dim econometricsModel As String = "Linear"
        Dim econometricsModels As String() = New String() {"Linear", _
                                                           "Logistic", _
                                                           "Binomial_Logit", _
                                                           "Binomial_Probit", _
                                                           "Binomial_ComplementaryLogLog", _
                                                           "Poisson_Log", _
                                                           "Gamma_Reciprocal", _
                                                           "InverseGaussian_ReciprocalSquared"}

        '-----------------------------------------------------------------------------------------------------
        '------------------------ model name before the colon, instructions after it

        Dim colonIndex As Integer = RichTextBoxText.IndexOf(":")
        ' Only the first colon splits the text. For "Logistic:y~x1:x2" the model is "Logistic" and
        ' the instructions are "y~x1:x2". The model name is passed as typed, with any surrounding
        ' spaces.
        If colonIndex >= 0 Then
            econometricsModel = RichTextBoxText.Substring(0, colonIndex)
            ' The length Length - colonIndex - 1 takes everything after the colon, so a text
            ' ending in a colon leaves empty instructions.
            RichTextBoxText = RichTextBoxText.Substring(colonIndex + 1, RichTextBoxText.Length - colonIndex - 1)
        End If

        '-----------------------------------------------------------------------------------------------------
        '------------------------ in sample percentuals

        inSamplePercentualArray = New Double(2) {}
        ' Array element 0 receives the minimum, element 1 the maximum and element 2 the forecast
        ' percentage, in that order.
        txtBoxEconometricsInSampleMin = TextBoxEconometricsInSampleMinPercentual
        txtBoxEconometricsInSampleMax = TextBoxEconometricsInSampleMaxPercentual
        txtBoxEconometricsInSampleForecast = TextBoxEconometricsInSampleForecastPercentual
        ' Commas become dots before an invariant-culture parse, so "12,5" and "12.5" both give
        ' 12.5. A thousands separator, as in "1,234.5", becomes "1.234.5" and is rejected. An empty or
        ' non-numeric box is also rejected here with a message, before the Try below.
        If Not Double.TryParse(txtBoxEconometricsInSampleMin.Text.Replace(",", "."), System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture, inSamplePercentualArray(0)) _
            OrElse Not Double.TryParse(txtBoxEconometricsInSampleMax.Text.Replace(",", "."), System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture, inSamplePercentualArray(1)) _
            OrElse Not Double.TryParse(txtBoxEconometricsInSampleForecast.Text.Replace(",", "."), System.Globalization.NumberStyles.Float Or System.Globalization.NumberStyles.AllowThousands, System.Globalization.CultureInfo.InvariantCulture, inSamplePercentualArray(2)) Then
            ' Leaving here means that rejected input neither enters the history nor reaches the
            ' analysis.
            MessageBox.Show("Please enter numeric sample percentages.")
            Exit Sub
        End If

        '-----------------------------------------------------------------------------------------------------
        '------------------------ backandforward

        globalRichTextBoxEconometricsHistoricalText = RichTextBoxText + "|" + globalRichTextBoxEconometricsHistoricalText
        ' The newest text is put in front and the index reset to 0, so position 0 is always the
        ' latest entry. For example, history "b|a" plus text "c" becomes "c|b|a", which splits
        ' into three items with UBound 2. Instructions that themselves contain "|" split into
        ' extra history entries.
        globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = 0
        Dim globalRichTextBoxEconometricsHistoricalTextSplit As String() = globalRichTextBoxEconometricsHistoricalText.Split("|"c)
        Dim globalRichTextBoxEconometricsHistoricalTextIndex As Integer = UBound(globalRichTextBoxEconometricsHistoricalTextSplit)
        ' With the index at 0, Back is disabled only when the split history has a single element.
        ' Forward is always disabled after a run, because index 0 is already the newest entry.
        If globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = globalRichTextBoxEconometricsHistoricalTextIndex Then btnRichTextBoxEconometricsBack.Enabled = False Else btnRichTextBoxEconometricsBack.Enabled = True
        If globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex = 0 Then btnRichTextBoxEconometricsForward.Enabled = False Else btnRichTextBoxEconometricsForward.Enabled = True

        '-----------------------------------------------------------------------------------------------------
        '------------------------ setting charts according to selected tab

        Select Case econometricsTab
            ' Tabs 0 to 2 map to the line, histogram and correlogram charts. Any other tab index
            ' leaves the variable Nothing.
            Case 0
                econometricsChart = ChartEconometricsLine
            Case 1
                econometricsChart = ChartEconometricsHistogram
            Case 2
                econometricsChart = ChartEconometricsCorrelogram
        End Select

        '-----------------------------------------------------------------------------------------------------
        '------------------------ call to cRunEconometricsQuickAnalysis

        Try

            ' All charts and grids are passed whatever tab is selected. Any exception is
            ' shown in a message, and focus moves to PictureBox4 whether the analysis succeeds or fails.
            Call AddinModule.cRunEconometricsQuickAnalysis(True, True, econometricsTab, inSamplePercentualArray, RichTextBoxText, econometricsModel, ChartEconometricsLine, ChartEconometricsHistogram, ChartEconometricsCorrelogram, ChartEconometricsBoxPlot, DataGridViewEconometricsSummary, DataGridViewEconometricModelComparison, DataGridViewEconometricsModelTable)
            ' Moving focus to the picture box takes it off the button. The Catch does the same
            ' after showing the exception message.
            PictureBox4.Select()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
            PictureBox4.Select()
        End Try

    End Sub

#End Region

#Region "Simulations Methods"

    ''' <summary>
    ''' Adds one simulation branch under the root node keyed "Simulations", which must already
    ''' exist. SimNumber is both key and text of the new node, and its three children (Properties,
    ''' Data, Statistics) are then looked up by key to receive their leaf nodes. Branch nodes use
    ''' image indices 1 to 4, and every leaf uses 8 and 9. If two simulations get the same text,
    ''' Nodes.Item(key) finds the first one, so the leaves go under that node.
    ''' </summary>
    Private Sub TreeViewSimulations_AddSim(ByVal SimNumber As String)

        Dim NodesData As TreeNode() = New TreeNode(4) {New TreeNode("Full Sample", 8, 9), _
                                                         New TreeNode("Selected Sample", 8, 9), _
                                                         New TreeNode("Selected Element", 8, 9), _
                                                         New TreeNode("Selected Column", 8, 9), _
                                                         New TreeNode("Selected Row", 8, 9)}
        Dim NodesProperties As TreeNode() = New TreeNode(4) {New TreeNode("Range", 8, 9), _
                                                             New TreeNode("Sheet", 8, 9), _
                                                             New TreeNode("Workbook", 8, 9), _
                                                             New TreeNode("Time", 8, 9), _
                                                             New TreeNode("Elapsed Time", 8, 9)}
        Dim NodesStatistics As TreeNode() = New TreeNode(5) {New TreeNode("Summary", 8, 9), _
                                                             New TreeNode("Sample Size", 8, 9), _
                                                             New TreeNode("Mean", 8, 9), _
                                                             New TreeNode("Standard Deviation", 8, 9), _
                                                             New TreeNode("Variance", 8, 9), _
                                                             New TreeNode("Percentile", 8, 9)}

        ' Nodes.Item returns Nothing for a missing key, so without a "Simulations" root this line
        ' throws a NullReferenceException.
        TreeViewSimulations.Nodes.Item("Simulations").Nodes.Add(SimNumber, SimNumber, 1, 1)

        TreeViewSimulations.Nodes.Item("Simulations").Nodes.Item((SimNumber)).Nodes.Add("Properties", "Properties", 2, 2)
        TreeViewSimulations.Nodes.Item("Simulations").Nodes.Item((SimNumber)).Nodes.Add("Data", "Data", 3, 3)
        TreeViewSimulations.Nodes.Item("Simulations").Nodes.Item((SimNumber)).Nodes.Add("Statistics", "Statistics", 4, 4)


        ' The children were added in the order Properties, Data, Statistics. The AddRange order
        ' here does not matter, because each range goes under its own keyed branch.
        TreeViewSimulations.Nodes.Item("Simulations").Nodes.Item((SimNumber)).Nodes.Item("Data").Nodes.AddRange(NodesData)
        TreeViewSimulations.Nodes.Item("Simulations").Nodes.Item((SimNumber)).Nodes.Item("Statistics").Nodes.AddRange(NodesStatistics)
        TreeViewSimulations.Nodes.Item("Simulations").Nodes.Item((SimNumber)).Nodes.Item("Properties").Nodes.AddRange(NodesProperties)

    End Sub

    ''' <summary>
    ''' Replaces the system drag cursors with the gCursor image built in ItemDrag. Copy wins when
    ''' both the Copy and Move bits are set, and a drag that allows neither still shows the move
    ''' image.
    ''' </summary>
    Private Sub TreeViewSimulations_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TreeViewSimulations.GiveFeedback

        e.UseDefaultCursors = False

        If (e.Effect And DragDropEffects.Copy) = DragDropEffects.Copy Then

            GCursorTreeView.gEffect = gCursor.eEffect.eCopy

        ElseIf (e.Effect And DragDropEffects.Move) = DragDropEffects.Move Then

            GCursorTreeView.gEffect = gCursor.eEffect.eMove

        Else

            GCursorTreeView.gEffect = gCursor.eEffect.eMove

        End If

        ' Cursor.Current is reset on every feedback event, so the custom image stays in place
        ' throughout the drag.
        Cursor.Current = GCursorTreeView.gCursor

    End Sub

    ''' <summary>
    ''' Starts dragging a simulation tree node with a custom cursor showing the node. If the drag
    ''' ends without any target accepting it, the node's path is handed to AddinModule.
    ''' </summary>
    Private Sub TreeViewSimulations_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeViewSimulations.ItemDrag

        Dim FullPathString As String = Nothing

        ' Get the tree node and start the drag-and-drop operation with this node as the data payload.
        Dim node As TreeNode = CType(e.Item, TreeNode)

        ' GCursor
        GCursorTreeView = New gCursor(node, 100S, 24S, 0S, 80S, 12S, 12S, 100S, 100S)
        ' The look of the cursor comes from form-level fields (TextFont, HotSpot, TextColor and
        ' others). MakeCursor(True) must come last, after every appearance property has been set.
        With GCursorTreeView
            .gFont = TextFont
            .gTextAutoFit = TextAutoFit
            .gHotSpot = HotSpot
            .gTextMultiline = False
            .gTextAlignment = TextAlign
            .gTextColor = TextColor
            .gTextShadower.Font = .gFont
            .gTextShadowColor = TextShadowColor
            .gTextShadower.OffsetXY(0.2F)
            .gTextShadower.Blur = 0.2F
            .gTextShadower.ShadowTransp = 128S
            .gTextBoxColor = TextBoxColor
            .gTextBorderColor = TextBorderColor
            .gImageBorderColor = ImageBorderColor
            .gImageBoxColor = ImageBoxColor
            .gShowTextBox = True
            .gBlackBitBack = True
            .gShowImageBox = True
            .gBoxShadow = True
            .gTextShadow = True
            .gTextFade = TextFill
            .MakeCursor(True)
        End With

        ' DoDragDrop blocks until the drag ends and returns the effect the accepting target chose,
        ' or None if no target accepted it.
        Dim eff As DragDropEffects = TreeViewSimulations.DoDragDrop(node, Windows.Forms.DragDropEffects.Copy Or Windows.Forms.DragDropEffects.Move)

        ' When the drop is not accepted, FullPath joins the node texts from the root with the
        ' tree's path separator. With the default separator the result is, for example,
        ' "Simulations\Sim1 ................ $A$1:$C$10\Statistics\Mean", and AddinModule receives
        ' that string.
        If eff = DragDropEffects.None Then
            FullPathString = node.FullPath.ToString()
            Call AddinModule.cDropTreeViewSimulations(FullPathString)
        End If

    End Sub

    ''' <summary>
    ''' Registers the current Excel selection as the next free simulation. Its address, sheet,
    ''' workbook and size are stored in the slot arrays, and a tree branch is added.
    ''' </summary>
    Private Sub BtnNewSimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnNewSimulation.Click

        Dim SimAvailable As Integer
        Dim SimSource As String : Dim SimRangeWorkbookSource As String : Dim SimSheetWorkbookSource As String
        Dim SimDotsString As String

        ' The returned simulation number is 1-based, so its slot is SimAvailable - 1. The slot is
        ' marked loaded before the range is read, so a failure below has to clear it again.
        SimAvailable = cGetNextAvailableSimNumberControl()
        SimLoaded(SimAvailable - 1) = 1
        SimSource = AddinModule.cGetSelectedRangeAddress()
        SimRangeSource(SimAvailable - 1) = SimSource
        SimRangeWorkbookSource = AddinModule.cGetSelectedRangeSheet()
        SimSheetSource(SimAvailable - 1) = SimRangeWorkbookSource
        SimSheetWorkbookSource = AddinModule.cGetSelectedRangeWorkbook()
        SimWorkbookSource(SimAvailable - 1) = SimSheetWorkbookSource

        Dim TheRange As Excel.Range = Nothing
        'getting rows and columns number here
        Try

            ' The range is fetched again here only to read its row and column counts. For a 10x3
            ' selection the slot stores height 10 and width 3.
            TheRange = AddinModule.cGetSelectedRange()
            Dim RangeHeight As Integer = TheRange.Rows.Count
            Dim RangeWidth As Integer = TheRange.Columns.Count
            SimRangeHeight(SimAvailable - 1) = RangeHeight
            SimRangeWidth(SimAvailable - 1) = RangeWidth
        Catch ex As Exception
            SimLoaded(SimAvailable - 1) = 0
            LabelSimulations1.Text = "No range could be added."
            Exit Sub
        Finally
            ' The COM reference to the selected range is released here even if reading its size
            ' failed. In that case the Catch has already freed the slot again.
            If Not IsNothing(TheRange) Then Marshal.ReleaseComObject(TheRange)
        End Try

        LabelSimulations1.Text = "Range " + SimSource + " added into 'Sim" + CStr(SimAvailable) + "'!"

        LabelSimulations2.Hide()
        LabelSimulationsTimer.Hide()

        SimDotsString = Nothing
        ' The dots get shorter as the number grows longer, two dots fewer per digit: Sim5 gets 16,
        ' Sim12 gets 14, Sim100 gets 12. This keeps the range addresses aligned in the tree.
        If SimAvailable < 10 Then SimDotsString = " ................ "
        If SimAvailable >= 10 And SimAvailable < 100 Then SimDotsString = " .............. "
        If SimAvailable >= 100 Then SimDotsString = " ............ "
        ' The node text doubles as its key, for example "Sim3 ................ $A$1:$C$10".
        TreeViewSimulations_AddSim("Sim" + CStr(SimAvailable) + SimDotsString + SimSource)


        PictureBox1.Select()

    End Sub

    ''' <summary>
    ''' Starts a simulation run with the numbers chosen in the three combo boxes. If the tree has no
    ''' simulations yet, the current selection first becomes Sim1 automatically.
    ''' </summary>
    Private Sub BtnStartSimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStartSimulation.Click

        Dim SimAvailable As Integer

        ' This branch repeats the new-simulation steps, but with the number fixed at 1.
        If TreeViewSimulations.Nodes("Simulations").Nodes.Count = 0 Then
            Dim SimDotsString As String

            SimAvailable = 1
            SimLoaded(SimAvailable - 1) = 1
            Dim SimRangeAddress As String = AddinModule.cGetSelectedRangeAddress()
            SimRangeSource(SimAvailable - 1) = SimRangeAddress
            Dim SimSheetSource As String = AddinModule.cGetSelectedRangeSheet()
            ' The module name is needed here because the locals SimSheetSource and
            ' SimWorkbookSource hide the shared arrays of the same name.
            SAFESimulationsGlobals.SimSheetSource(SimAvailable - 1) = SimSheetSource
            Dim SimWorkbookSource As String = AddinModule.cGetSelectedRangeWorkbook()
            SAFESimulationsGlobals.SimWorkbookSource(SimAvailable - 1) = SimWorkbookSource

            Dim TheRange As Excel.Range = Nothing
            'getting rows and columns number here
            Try

                TheRange = AddinModule.cGetSelectedRange()
                Dim RangeHeight As Integer = TheRange.Rows.Count
                Dim RangeWidth As Integer = TheRange.Columns.Count
                SimRangeHeight(SimAvailable - 1) = RangeHeight
                SimRangeWidth(SimAvailable - 1) = RangeWidth
            Catch ex As Exception
                SimLoaded(SimAvailable - 1) = 0
                LabelSimulations1.Text = "No range could be added."
                Exit Sub
            Finally
                If Not IsNothing(TheRange) Then Marshal.ReleaseComObject(TheRange)
            End Try

            LabelSimulations1.Text = "Range " + SimRangeAddress + " added as 'Sim" + CStr(SimAvailable) + "'!"

            LabelSimulations2.Hide()
            LabelSimulationsTimer.Hide()

            SimDotsString = Nothing
            If SimAvailable < 10 Then SimDotsString = " ................ "
            If SimAvailable >= 10 And SimAvailable < 100 Then SimDotsString = " .............. "
            If SimAvailable >= 100 Then SimDotsString = " ............ "
            TreeViewSimulations_AddSim("Sim" + CStr(SimAvailable) + SimDotsString + SimRangeAddress)

        End If

        LabelSimulations2.Show()
        LabelSimulationsTimer.Show()

        ' The stop flag is cleared before the run, so a Stop click from an earlier run does not
        ' carry over.
        SimStopButtonWasClicked = False
        LabelSimulationsTimer.Text = "| 00:00:00"

        ' SelectedItem is an Object converted to Integer, so no selection becomes 0. Comparing an
        ' Integer with Nothing tests for 0, so an empty combo box, or a 0, ends up as 1.
        Dim valuetext1 As Integer = ComboBoxSimulations1.SelectedItem
        Dim valuetext2 As Integer = ComboBoxSimulations2.SelectedItem
        Dim valuetext3 As Integer = ComboBoxSimulations3.SelectedItem

        If valuetext1 = Nothing Then valuetext1 = 1
        If valuetext2 = Nothing Then valuetext2 = 1
        If valuetext3 = Nothing Then valuetext3 = 1

        ' Summary rows from the previous run are removed before the new run fills the grid.
        DataGridViewSimulationsSummary.Rows.Clear()

        ' The progress bar, labels, timer, charts and grid are all passed in, so the run updates
        ' the pane itself.
        AddinModule.cRunSimulations(ProgressBarSimulations, LabelSimulations1, LabelSimulations2, LabelSimulationsTimer, TimerSimulations, ChartSimulations1, ChartSimulations2, ChartSimulations3, ChartSimulations4, DataGridViewSimulationsSummary, valuetext1, valuetext2, valuetext3)

        PictureBox1.Select()

    End Sub

    ''' <summary>
    ''' Shows the elapsed time since SimCurrentBeginningTime as hh:mm:ss. Only the Hours component
    ''' is formatted, so whole days are dropped: 25 h 5 min shows as 01:05:00.
    ''' </summary>
    Private Sub TimerSimulations_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSimulations.Tick

        Dim CalculatedElapsedTime As String

        SimCurrentElapsedTime = Now - SimCurrentBeginningTime
        CalculatedElapsedTime = String.Format("{0:00}:{1:00}:{2:00}", SimCurrentElapsedTime.Hours, SimCurrentElapsedTime.Minutes, SimCurrentElapsedTime.Seconds)
        LabelSimulationsTimer.Text = "| " + CalculatedElapsedTime

    End Sub

    ''' <summary>
    ''' Stop only sets the shared flag that Start clears. Nothing in this handler halts a run
    ''' directly.
    ''' </summary>
    Private Sub BtnStopSimulation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnStopSimulation.Click

        SimStopButtonWasClicked = True
        PictureBox1.Select()

    End Sub

    ''' <summary>
    ''' The list is rebuilt on every drop-down from slots 0 to 99 and shows 1-based numbers. If only
    ''' slots 0 and 4 are loaded, the items are 1 and 5. SimLoaded must have at least 100 elements.
    ''' </summary>
    Private Sub ComboBoxSimulations1_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSimulations1.DropDown

        ComboBoxSimulations1.Items.Clear()
        For SimCount As Integer = 0 To 99 Step 1
            If SimLoaded(SimCount) = 1 Then ComboBoxSimulations1.Items.Add(SimCount + 1)
        Next

    End Sub

    ''' <summary>
    ''' Refills the row and column combo boxes from the size stored for the chosen simulation, then
    ''' selects that simulation's range in Excel. Any exception, such as an index of -1 when nothing
    ''' is selected, is swallowed by the empty Catch.
    ''' </summary>
    Private Sub ComboBoxSimulations1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSimulations1.SelectedIndexChanged

        Dim sim As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        'combobox2 and 3 are filled from maximum height and width of the particular sim loaded
        Dim TheRange As Excel.Range = Nothing
        Try
            Dim simNumber As Integer = CInt(sim.SelectedItem) - 1
            ' Exit Try still runs the Finally block. Both lists and texts are cleared, so no row
            ' or column from another simulation stays selected.
            If SimLoaded(simNumber) <> 1 Then
                ComboBoxSimulations2.Items.Clear()
                ComboBoxSimulations3.Items.Clear()
                ComboBoxSimulations2.Text = Nothing
                ComboBoxSimulations3.Text = Nothing
                Exit Try
            End If
            ComboBoxSimulations2.Items.Clear()
            ComboBoxSimulations3.Items.Clear()
            ComboBoxSimulations2.Text = Nothing
            ComboBoxSimulations3.Text = Nothing
            Dim RangeHeight As Integer = SimRangeHeight(simNumber)
            Dim RangeWidth As Integer = SimRangeWidth(simNumber)
            ' For a 10x3 range, the row box lists 1 to 10 and the column box lists 1 to 3. A
            ' stored height or width of 0 leaves that list empty.
            For I As Integer = 1 To RangeHeight Step 1
                ComboBoxSimulations2.Items.Add(I)
            Next
            For J As Integer = 1 To RangeWidth Step 1
                ComboBoxSimulations3.Items.Add(J)
            Next
            Dim RangeAddress As String = SimRangeSource(simNumber)

            ' Selecting the stored address in Excel shows the user the source range of the chosen
            ' simulation.
            Call AddinModule.cSelectRange(RangeAddress)
            PictureBox1.Select()
        Catch ex As Exception
        Finally
            If Not IsNothing(TheRange) Then Marshal.ReleaseComObject(TheRange)
        End Try

    End Sub

#End Region

End Class
