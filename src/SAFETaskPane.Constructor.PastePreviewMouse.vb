Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Management.Instrumentation
Imports SAFE.Commands
Imports Newtonsoft.Json
Imports YahooFinanceAPI

Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane


    ''' <summary>
    ''' HotSpot and TextAlign hold opposite alignments, MiddleLeft and MiddleRight. Together with
    ''' the fields down to TextFont, they are set once when the pane is created and hold gCursorLib
    ''' gCursor settings: autofit on both height and width, block type and a solid fade.
    ''' </summary>
    Dim HotSpot As ContentAlignment = ContentAlignment.MiddleLeft
    Dim TextAlign As ContentAlignment = ContentAlignment.MiddleRight
    Dim TextAutoFit As gCursorLib.gCursor.eTextAutoFit = gCursorLib.gCursor.eTextAutoFit.HeightWidth
    Dim TextType As gCursorLib.gCursor.eType = gCursorLib.gCursor.eType.Block
    Dim TextFill As gCursorLib.gCursor.eTextFade = gCursorLib.gCursor.eTextFade.Solid
    ''' <summary>
    ''' Five of the six colour fields below hold the same green, and only the shadow is black.
    ''' Changing the theme colour therefore means editing each of those five fields.
    ''' </summary>
    Dim TextColor As Color = Color.Green
    Dim TextShadowColor As Color = Color.Black
    Dim TextBoxColor As Color = Color.Green
    Dim TextBorderColor As Color = Color.Green
    Dim ImageBoxColor As Color = Color.Green
    Dim ImageBorderColor As Color = Color.Green
    ''' <summary>
    ''' One Font, Microsoft Sans Serif at 8 points, is created per pane and kept for the pane's
    ''' lifetime. Font holds an unmanaged GDI handle that Dispose releases, so an instance swapped
    ''' out of this field keeps its handle until it is disposed or finalised.
    ''' </summary>
    Dim TextFont As Font = New Font("Microsoft Sans Serif", 8)
    ''' <summary>
    ''' Through the imported System.Windows.Forms namespace, Timer here is the Forms timer, whose
    ''' Tick runs on the UI thread. WithEvents lets methods attach to it with a Handles clause. It
    ''' is separate from aTimer, the System.Timers.Timer that drives the paste preview.
    ''' </summary>
    Dim WithEvents ScrollTimer As New Timer

    ''' <summary>
    ''' Builds the pane in three steps: designer controls first, then the icon, then one titled
    ''' tooltip per control. The tooltip code refers to controls that InitializeComponent creates,
    ''' so it has to stay after that call.
    ''' </summary>
    Public Sub New()


        InitializeComponent()
        ' Set after InitializeComponent so any icon assigned there is replaced.
        Me.Icon = My.Resources.SAFELogoGreen16x16

        ' Each control gets its own ToolTip because ToolTipTitle and the delays belong to the
        ' ToolTip component, not to the control. One shared component would give every control the
        ' same title.
        Dim BtnFitDistributionToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        ' These ToolTips are local variables, so the pane keeps no reference to any of them once
        ' New returns. Changing a tip's text later would need a reference kept somewhere else.
        ' None of them is added to a components container either.
        Dim BtnInsertSimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnTestSimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnNewSimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnStartSimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnStopSimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnFreezeSimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnExcludeSimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnClearMemorySimulationToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim TreeViewSimulationsToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim PanelSimNToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim PanelRowNColNToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonSimulationsRefreshToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonActuarialViewToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonActuarialNewTableToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonActuarialRefreshTablesToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim GroupBoxFinancialInstrumentsToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonYahooToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonFinanceRealTimeQuotesToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonMarkowitzToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonCVaRToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonBLToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim GroupBoxMarketModelToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim btnFinanceAmortizationScheduleToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnFinanceConversionToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim GroupBoxCalendarToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim LabelStartSampleToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim LabelFinalSampleToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim LabelForecastLenghtToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim GroupBoxAnalysisToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim BtnEconometricsRunSeriesPreviewToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim btnRichTextBoxEconometricsBackToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim btnRichTextBoxEconometricsForwardToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim btnEconometricRunQuickToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim RichTextBoxEconometricsToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim GroupBoxMathColorsToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonGeneralGraphGrayToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonGeneralGraphWhiteToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim GroupBoxMatrixToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonGeneralRunSensitivityAnalisysToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonGeneralSensitivityJacobianToolTip As ToolTip = New System.Windows.Forms.ToolTip()
        Dim ButtonGeneralIntegralToolTip As ToolTip = New System.Windows.Forms.ToolTip()

        ' Each block below sets the same properties in the same order: the title, the text bound
        ' to one control, the three delays, then ShowAlways.
        BtnFitDistributionToolTip.ToolTipTitle = "Distribution fit"
        ' SetToolTip binds the text to one control. Calling it again for the same control on the
        ' same ToolTip replaces the text rather than adding a second tip.
        BtnFitDistributionToolTip.SetToolTip(Me.BtnFitDistribution, "Fit a distribution to selected cells data.")
        ' The tip stays up 5000 ms (5 s) and appears 200 ms after hovering. It appears after 300
        ' ms when the mouse moves on from another tipped control. ShowAlways shows it even when
        ' the pane is not the active window.
        BtnFitDistributionToolTip.AutoPopDelay = 5000
        BtnFitDistributionToolTip.InitialDelay = 200
        BtnFitDistributionToolTip.ReshowDelay = 300
        BtnFitDistributionToolTip.ShowAlways = True

        ' No shared constant feeds the delays, so changing the pane-wide timing means editing
        ' every block. The pairs in use are 200/300, 600/900 and 800/1200 ms, and AutoPopDelay is
        ' 5000 ms in every block.
        BtnInsertSimulationToolTip.ToolTipTitle = "Insert random variable"
        BtnInsertSimulationToolTip.SetToolTip(Me.BtnInsertSimulation, "Insert a new random variable.")
        BtnInsertSimulationToolTip.AutoPopDelay = 5000
        BtnInsertSimulationToolTip.InitialDelay = 200
        BtnInsertSimulationToolTip.ReshowDelay = 300
        BtnInsertSimulationToolTip.ShowAlways = True

        BtnTestSimulationToolTip.ToolTipTitle = "Test random variables."
        ' The text is broken by hand with Environment.NewLine to keep the tip narrow.
        BtnTestSimulationToolTip.SetToolTip(Me.BtnTestSimulation, "Press button to test existing random" & Environment.NewLine & _
                                                                  "variables in the spreadsheet.")
        BtnTestSimulationToolTip.AutoPopDelay = 5000
        BtnTestSimulationToolTip.InitialDelay = 200
        BtnTestSimulationToolTip.ReshowDelay = 300
        BtnTestSimulationToolTip.ShowAlways = True

        BtnNewSimulationToolTip.ToolTipTitle = "Add cells to simulations set"
        BtnNewSimulationToolTip.SetToolTip(Me.BtnNewSimulation, "Make selected cells trackable by simulations.")
        BtnNewSimulationToolTip.AutoPopDelay = 5000
        BtnNewSimulationToolTip.InitialDelay = 200
        BtnNewSimulationToolTip.ReshowDelay = 300
        BtnNewSimulationToolTip.ShowAlways = True

        BtnStartSimulationToolTip.ToolTipTitle = "Start simulation"
        BtnStartSimulationToolTip.SetToolTip(Me.BtnStartSimulation, "Run a new Monte Carlo simulation. If the simulation" & Environment.NewLine & _
                                                                    "set is empty, the selected cells will be used.")
        BtnStartSimulationToolTip.AutoPopDelay = 5000
        BtnStartSimulationToolTip.InitialDelay = 200
        BtnStartSimulationToolTip.ReshowDelay = 300
        BtnStartSimulationToolTip.ShowAlways = True

        BtnStopSimulationToolTip.ToolTipTitle = "Stop simulation"
        BtnStopSimulationToolTip.SetToolTip(Me.BtnStopSimulation, "Stops the running Monte Carlo simulation.")
        BtnStopSimulationToolTip.AutoPopDelay = 5000
        BtnStopSimulationToolTip.InitialDelay = 200
        BtnStopSimulationToolTip.ReshowDelay = 300
        BtnStopSimulationToolTip.ShowAlways = True

        BtnFreezeSimulationToolTip.ToolTipTitle = "Lock simulation"
        BtnFreezeSimulationToolTip.SetToolTip(Me.BtnFreezeSimulation, "Prevents the selected simulation from being" & Environment.NewLine & _
                                                                      "overwritten by new simulations.")
        BtnFreezeSimulationToolTip.AutoPopDelay = 5000
        BtnFreezeSimulationToolTip.InitialDelay = 200
        BtnFreezeSimulationToolTip.ReshowDelay = 300
        BtnFreezeSimulationToolTip.ShowAlways = True

        BtnExcludeSimulationToolTip.ToolTipTitle = "Exclude simulation"
        BtnExcludeSimulationToolTip.SetToolTip(Me.BtnExcludeSimulation, "Exclude the existing simulation from simulations set.")
        BtnExcludeSimulationToolTip.AutoPopDelay = 5000
        BtnExcludeSimulationToolTip.InitialDelay = 200
        BtnExcludeSimulationToolTip.ReshowDelay = 300
        BtnExcludeSimulationToolTip.ShowAlways = True

        BtnClearMemorySimulationToolTip.ToolTipTitle = "Clear memory"
        BtnClearMemorySimulationToolTip.SetToolTip(Me.BtnClearMemorySimulation, "Restart counters, lags and sequences to their first values.")
        BtnClearMemorySimulationToolTip.AutoPopDelay = 5000
        BtnClearMemorySimulationToolTip.InitialDelay = 200
        BtnClearMemorySimulationToolTip.ReshowDelay = 300
        BtnClearMemorySimulationToolTip.ShowAlways = True

        TreeViewSimulationsToolTip.ToolTipTitle = "Simulations set"
        ' A tip set this way gives the whole TreeView a single text. The same words appear
        ' wherever the pointer rests, whichever node is under it.
        TreeViewSimulationsToolTip.SetToolTip(Me.TreeViewSimulations, "Drag and drop the selected simulation" & Environment.NewLine & _
                                                                      "property to recover its value.")
        TreeViewSimulationsToolTip.AutoPopDelay = 5000
        ' These larger areas use 600 ms to appear and 900 ms to reshow, instead of 200 ms and 300
        ' ms.
        TreeViewSimulationsToolTip.InitialDelay = 600
        TreeViewSimulationsToolTip.ReshowDelay = 900
        TreeViewSimulationsToolTip.ShowAlways = True

        PanelSimNToolTip.ToolTipTitle = "Simulation number"
        ' The panel's tip appears only over the panel's own surface. A child control covering part
        ' of it takes the mouse there and shows no panel tip unless it has a tip of its own.
        PanelSimNToolTip.SetToolTip(Me.PanelSimN, "Choose simulation number to display.")
        PanelSimNToolTip.AutoPopDelay = 5000
        PanelSimNToolTip.InitialDelay = 600
        PanelSimNToolTip.ReshowDelay = 900
        PanelSimNToolTip.ShowAlways = True

        PanelRowNColNToolTip.ToolTipTitle = "Row and column numbers"
        ' Each doubled quote inside the literal prints one quote mark. The example counts rows and
        ' columns from 1 at the range's top-left cell: C2 in B2:D3 is row 2-2+1 = 1 and column
        ' C(3)-B(2)+1 = 2.
        PanelRowNColNToolTip.SetToolTip(Me.PanelRowNColN, "Select the relative row number and column number to display." & Environment.NewLine & _
                                                          "Ex: ""C2""in range ""B2:D3"" is row ""1"" and column ""2.")
        PanelRowNColNToolTip.AutoPopDelay = 5000
        PanelRowNColNToolTip.InitialDelay = 600
        PanelRowNColNToolTip.ReshowDelay = 900
        PanelRowNColNToolTip.ShowAlways = True

        ButtonSimulationsRefreshToolTip.ToolTipTitle = "Refresh results"
        ButtonSimulationsRefreshToolTip.SetToolTip(Me.ButtonSimulationsRefresh, "Refresh results to display selection.")
        ButtonSimulationsRefreshToolTip.AutoPopDelay = 5000
        ButtonSimulationsRefreshToolTip.InitialDelay = 200
        ButtonSimulationsRefreshToolTip.ReshowDelay = 300
        ButtonSimulationsRefreshToolTip.ShowAlways = True

        ButtonActuarialViewToolTip.ToolTipTitle = "View actuarial table"
        ButtonActuarialViewToolTip.SetToolTip(Me.ButtonActuarialView, "View selected actuarial table.")
        ButtonActuarialViewToolTip.AutoPopDelay = 5000
        ButtonActuarialViewToolTip.InitialDelay = 200
        ButtonActuarialViewToolTip.ReshowDelay = 300
        ButtonActuarialViewToolTip.ShowAlways = True

        ButtonActuarialNewTableToolTip.ToolTipTitle = "New actuarial table"
        ButtonActuarialNewTableToolTip.SetToolTip(Me.ButtonActuarialNewTable, "Insert a new actuarial table into the database.")
        ButtonActuarialNewTableToolTip.AutoPopDelay = 5000
        ButtonActuarialNewTableToolTip.InitialDelay = 200
        ButtonActuarialNewTableToolTip.ReshowDelay = 300
        ButtonActuarialNewTableToolTip.ShowAlways = True

        ButtonActuarialRefreshTablesToolTip.ToolTipTitle = "Refresh tables"
        ButtonActuarialRefreshTablesToolTip.SetToolTip(Me.ButtonActuarialRefreshTables, "Refresh actuarial table list.")
        ButtonActuarialRefreshTablesToolTip.AutoPopDelay = 5000
        ButtonActuarialRefreshTablesToolTip.InitialDelay = 200
        ButtonActuarialRefreshTablesToolTip.ReshowDelay = 300
        ButtonActuarialRefreshTablesToolTip.ShowAlways = True

        GroupBoxFinancialInstrumentsToolTip.ToolTipTitle = "Financial instruments"
        ' A tip on a GroupBox, like the ones for market models, calendar, analysis, math colors
        ' and matrix below, shows over the box's frame and empty space. It does not show over
        ' child controls placed inside the box.
        GroupBoxFinancialInstrumentsToolTip.SetToolTip(Me.GroupBoxFinancialInstruments, "Pricing models to various financial instruments.")
        GroupBoxFinancialInstrumentsToolTip.AutoPopDelay = 5000
        GroupBoxFinancialInstrumentsToolTip.InitialDelay = 200
        GroupBoxFinancialInstrumentsToolTip.ReshowDelay = 300
        GroupBoxFinancialInstrumentsToolTip.ShowAlways = True

        ButtonYahooToolTip.ToolTipTitle = "Historical quotes"
        ButtonYahooToolTip.SetToolTip(Me.ButtonYahoo, "Get historical stock quotes from provider.")
        ButtonYahooToolTip.AutoPopDelay = 5000
        ButtonYahooToolTip.InitialDelay = 200
        ButtonYahooToolTip.ReshowDelay = 300
        ButtonYahooToolTip.ShowAlways = True

        ButtonFinanceRealTimeQuotesToolTip.ToolTipTitle = "Real time quotes"
        ButtonFinanceRealTimeQuotesToolTip.SetToolTip(Me.ButtonFinanceRealTimeQuotes, "Get real time quotes from provider.")
        ButtonFinanceRealTimeQuotesToolTip.AutoPopDelay = 5000
        ButtonFinanceRealTimeQuotesToolTip.InitialDelay = 200
        ButtonFinanceRealTimeQuotesToolTip.ReshowDelay = 300
        ButtonFinanceRealTimeQuotesToolTip.ShowAlways = True

        ButtonMarkowitzToolTip.ToolTipTitle = "Markowitz portfolio selection"
        ButtonMarkowitzToolTip.SetToolTip(Me.ButtonMarkowitz, "Fit an efficient frontier to data under Markowitz Mean-Variance framework.")
        ButtonMarkowitzToolTip.AutoPopDelay = 5000
        ButtonMarkowitzToolTip.InitialDelay = 200
        ButtonMarkowitzToolTip.ReshowDelay = 300
        ButtonMarkowitzToolTip.ShowAlways = True

        ButtonCVaRToolTip.ToolTipTitle = "Mean-CVaR portfolio selection"
        ButtonCVaRToolTip.SetToolTip(Me.ButtonCVaR, "Fit an efficient frontier to data under Mean-CVaR framework.")
        ButtonCVaRToolTip.AutoPopDelay = 5000
        ButtonCVaRToolTip.InitialDelay = 200
        ButtonCVaRToolTip.ReshowDelay = 300
        ButtonCVaRToolTip.ShowAlways = True

        ButtonBLToolTip.ToolTipTitle = "Black-Litterman portfolio selection"
        ButtonBLToolTip.SetToolTip(Me.ButtonBL, "Fit an efficient frontier to data under Black-Litterman framework.")
        ButtonBLToolTip.AutoPopDelay = 5000
        ButtonBLToolTip.InitialDelay = 200
        ButtonBLToolTip.ReshowDelay = 300
        ButtonBLToolTip.ShowAlways = True

        GroupBoxMarketModelToolTip.ToolTipTitle = "Market models"
        GroupBoxMarketModelToolTip.SetToolTip(Me.GroupBoxMarketModel, "General market equilibrium and interest rate models.")
        GroupBoxMarketModelToolTip.AutoPopDelay = 5000
        GroupBoxMarketModelToolTip.InitialDelay = 200
        GroupBoxMarketModelToolTip.ReshowDelay = 300
        GroupBoxMarketModelToolTip.ShowAlways = True

        btnFinanceAmortizationScheduleToolTip.ToolTipTitle = "Financial schedule"
        btnFinanceAmortizationScheduleToolTip.SetToolTip(Me.btnFinanceAmortizationSchedule, "Insert a new amortization or accumulation balance sheet.")
        btnFinanceAmortizationScheduleToolTip.AutoPopDelay = 5000
        btnFinanceAmortizationScheduleToolTip.InitialDelay = 200
        btnFinanceAmortizationScheduleToolTip.ReshowDelay = 300
        btnFinanceAmortizationScheduleToolTip.ShowAlways = True

        BtnFinanceConversionToolTip.ToolTipTitle = "Interest rate conversion tool"
        BtnFinanceConversionToolTip.SetToolTip(Me.BtnFinanceConversion, "Interest rates conversion facilities.")
        BtnFinanceConversionToolTip.AutoPopDelay = 5000
        BtnFinanceConversionToolTip.InitialDelay = 200
        BtnFinanceConversionToolTip.ReshowDelay = 300
        BtnFinanceConversionToolTip.ShowAlways = True

        GroupBoxCalendarToolTip.ToolTipTitle = "Business days math"
        GroupBoxCalendarToolTip.SetToolTip(Me.GroupBoxCalendar, "Calculations involving business days.")
        GroupBoxCalendarToolTip.AutoPopDelay = 5000
        GroupBoxCalendarToolTip.InitialDelay = 200
        GroupBoxCalendarToolTip.ReshowDelay = 300
        GroupBoxCalendarToolTip.ShowAlways = True

        LabelStartSampleToolTip.ToolTipTitle = "Start sample"
        ' Labels take no focus but still receive mouse hover, which is all a ToolTip needs. This
        ' is how the start, final and forecast labels can show tips of their own.
        LabelStartSampleToolTip.SetToolTip(Me.LabelStartSample, "Enter the series percentual to be" & Environment.NewLine & _
                                                                "discarted by the estimation.")
        LabelStartSampleToolTip.AutoPopDelay = 5000
        LabelStartSampleToolTip.InitialDelay = 200
        LabelStartSampleToolTip.ReshowDelay = 300
        LabelStartSampleToolTip.ShowAlways = True

        LabelFinalSampleToolTip.ToolTipTitle = "Final sample"
        LabelFinalSampleToolTip.SetToolTip(Me.LabelFinalSample, "Enter the corresponding final sample" & Environment.NewLine & _
                                                                "percentual to be used by the estimation.")
        LabelFinalSampleToolTip.AutoPopDelay = 5000
        LabelFinalSampleToolTip.InitialDelay = 200
        LabelFinalSampleToolTip.ReshowDelay = 300
        LabelFinalSampleToolTip.ShowAlways = True

        LabelForecastLenghtToolTip.ToolTipTitle = "Forecast lenght"
        LabelForecastLenghtToolTip.SetToolTip(Me.LabelForecastLenght, "Enter the forecast lenght" & Environment.NewLine & _
                                                                      "to display predicted values.")
        LabelForecastLenghtToolTip.AutoPopDelay = 5000
        LabelForecastLenghtToolTip.InitialDelay = 200
        LabelForecastLenghtToolTip.ReshowDelay = 300
        LabelForecastLenghtToolTip.ShowAlways = True

        GroupBoxAnalysisToolTip.ToolTipTitle = "Econometrics analysis"
        GroupBoxAnalysisToolTip.SetToolTip(Me.GroupBoxAnalysis, "Select the category and item to run an econometric analysis.")
        GroupBoxAnalysisToolTip.AutoPopDelay = 5000
        GroupBoxAnalysisToolTip.InitialDelay = 200
        GroupBoxAnalysisToolTip.ReshowDelay = 300
        GroupBoxAnalysisToolTip.ShowAlways = True

        BtnEconometricsRunSeriesPreviewToolTip.ToolTipTitle = "Preview series"
        ' Two NewLine breaks split this text into three lines, as with the command-window tip
        ' further down.
        BtnEconometricsRunSeriesPreviewToolTip.SetToolTip(Me.BtnEconometricsRunSeriesPreview, "View series that will be used in the" & Environment.NewLine & _
                                                                                             "analysis. Select just one cell for each" & Environment.NewLine & _
                                                                                             "column series to include (use CRTL).")
        BtnEconometricsRunSeriesPreviewToolTip.AutoPopDelay = 5000
        BtnEconometricsRunSeriesPreviewToolTip.InitialDelay = 200
        BtnEconometricsRunSeriesPreviewToolTip.ReshowDelay = 300
        BtnEconometricsRunSeriesPreviewToolTip.ShowAlways = True

        btnRichTextBoxEconometricsBackToolTip.ToolTipTitle = "Previous command"
        btnRichTextBoxEconometricsBackToolTip.SetToolTip(Me.btnRichTextBoxEconometricsBack, "Previous command.")
        btnRichTextBoxEconometricsBackToolTip.AutoPopDelay = 5000
        btnRichTextBoxEconometricsBackToolTip.InitialDelay = 200
        btnRichTextBoxEconometricsBackToolTip.ReshowDelay = 300
        btnRichTextBoxEconometricsBackToolTip.ShowAlways = True


        btnRichTextBoxEconometricsForwardToolTip.ToolTipTitle = "Next command"
        btnRichTextBoxEconometricsForwardToolTip.SetToolTip(Me.btnRichTextBoxEconometricsForward, "Next command.")
        btnRichTextBoxEconometricsForwardToolTip.AutoPopDelay = 5000
        btnRichTextBoxEconometricsForwardToolTip.InitialDelay = 200
        btnRichTextBoxEconometricsForwardToolTip.ReshowDelay = 300
        btnRichTextBoxEconometricsForwardToolTip.ShowAlways = True


        btnEconometricRunQuickToolTip.ToolTipTitle = "Run econometric model"
        btnEconometricRunQuickToolTip.SetToolTip(Me.btnEconometricRunQuick, "Run the econometric model in command window.")
        btnEconometricRunQuickToolTip.AutoPopDelay = 5000
        btnEconometricRunQuickToolTip.InitialDelay = 200
        btnEconometricRunQuickToolTip.ReshowDelay = 300
        btnEconometricRunQuickToolTip.ShowAlways = True

        RichTextBoxEconometricsToolTip.ToolTipTitle = "Command window"
        ' Series names follow selection order: Y[] is the first selected series, X1[] the second,
        ' X2[] the third.
        RichTextBoxEconometricsToolTip.SetToolTip(Me.RichTextBoxEconometrics, "Use Y[] for the first selected series," & Environment.NewLine & _
                                                                              "X1[] for the second, and so on." & Environment.NewLine & _
                                                                              "Ex: Y[] = C + X1[LogReturn;Square]")
        RichTextBoxEconometricsToolTip.AutoPopDelay = 5000
        ' The command window uses the slower 600/900 ms timing, like the tree view and panels,
        ' rather than the 200/300 ms used by most buttons.
        RichTextBoxEconometricsToolTip.InitialDelay = 600
        RichTextBoxEconometricsToolTip.ReshowDelay = 900
        RichTextBoxEconometricsToolTip.ShowAlways = True

        GroupBoxMathColorsToolTip.ToolTipTitle = "Math colors"
        GroupBoxMathColorsToolTip.SetToolTip(Me.GroupBoxMathColors, "Apply the color palette to the object.")
        GroupBoxMathColorsToolTip.AutoPopDelay = 5000
        GroupBoxMathColorsToolTip.InitialDelay = 600
        GroupBoxMathColorsToolTip.ReshowDelay = 900
        GroupBoxMathColorsToolTip.ShowAlways = True

        ButtonGeneralGraphGrayToolTip.ToolTipTitle = "Format chart area"
        ' The gray and white chart buttons share one title, and their texts differ only in the
        ' last word. The title alone therefore does not tell the two apart.
        ButtonGeneralGraphGrayToolTip.SetToolTip(Me.ButtonGeneralGraphGray, "Format the area of select chart to gray.")
        ButtonGeneralGraphGrayToolTip.AutoPopDelay = 5000
        ButtonGeneralGraphGrayToolTip.InitialDelay = 200
        ButtonGeneralGraphGrayToolTip.ReshowDelay = 300
        ButtonGeneralGraphGrayToolTip.ShowAlways = True

        ButtonGeneralGraphWhiteToolTip.ToolTipTitle = "Format chart area"
        ButtonGeneralGraphWhiteToolTip.SetToolTip(Me.ButtonGeneralGraphWhite, "Format the area of select chart to white.")
        ButtonGeneralGraphWhiteToolTip.AutoPopDelay = 5000
        ButtonGeneralGraphWhiteToolTip.InitialDelay = 200
        ButtonGeneralGraphWhiteToolTip.ReshowDelay = 300
        ButtonGeneralGraphWhiteToolTip.ShowAlways = True

        GroupBoxMatrixToolTip.ToolTipTitle = "Matrix tools"
        GroupBoxMatrixToolTip.SetToolTip(Me.GroupBoxMatrix, "Provides functions to manipulate and operate over matrices.")
        GroupBoxMatrixToolTip.AutoPopDelay = 5000
        ' The matrix group box waits longest: 800 ms to appear and 1200 ms to reshow.
        GroupBoxMatrixToolTip.InitialDelay = 800
        GroupBoxMatrixToolTip.ReshowDelay = 1200
        GroupBoxMatrixToolTip.ShowAlways = True


        ButtonGeneralRunSensitivityAnalisysToolTip.ToolTipTitle = "Level curve"
        ButtonGeneralRunSensitivityAnalisysToolTip.SetToolTip(Me.ButtonGeneralRunSensitivityAnalisys, "Plots the univariate function fx over the axis x.")
        ButtonGeneralRunSensitivityAnalisysToolTip.AutoPopDelay = 5000
        ' These three function tools are buttons, yet they use the slower 600/900 ms timing
        ' instead of the 200/300 ms of the other buttons.
        ButtonGeneralRunSensitivityAnalisysToolTip.InitialDelay = 600
        ButtonGeneralRunSensitivityAnalisysToolTip.ReshowDelay = 900
        ButtonGeneralRunSensitivityAnalisysToolTip.ShowAlways = True

        ButtonGeneralSensitivityJacobianToolTip.ToolTipTitle = "Sensitivity analysis"
ButtonGeneralSensitivityJacobianToolTip.SetToolTip(Me.ButtonGeneralSensitivityJacobian, "Returns the impact of changes in inputs" & Environment.NewLine & _
                                                                                         "in the function result.")
        ButtonGeneralSensitivityJacobianToolTip.AutoPopDelay = 5000
        ButtonGeneralSensitivityJacobianToolTip.InitialDelay = 600
        ButtonGeneralSensitivityJacobianToolTip.ReshowDelay = 900
        ButtonGeneralSensitivityJacobianToolTip.ShowAlways = True

        ButtonGeneralIntegralToolTip.ToolTipTitle = "Numerical integration"
ButtonGeneralIntegralToolTip.SetToolTip(Me.ButtonGeneralIntegral, "Calculates the numerical integration of the" & Environment.NewLine & _
                                                                  "univariate function fx over definite interval.")
        ButtonGeneralIntegralToolTip.AutoPopDelay = 5000
        ButtonGeneralIntegralToolTip.InitialDelay = 600
        ButtonGeneralIntegralToolTip.ReshowDelay = 900
        ButtonGeneralIntegralToolTip.ShowAlways = True


    End Sub

    ''' <summary>
    ''' Runs whenever TabControl1 selects a tab page. The body is empty, so selecting a tab changes
    ''' nothing else in the pane.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles TabControl1.Selected

    End Sub

    ''' <summary>
    ''' Reads Excel's current selection through AddinModule.cGetSelectedRange and passes that Range
    ''' straight to cColumnSeriesFromRange. The method has no Handles clause, so it runs only where
    ''' code attaches it to an event.
    ''' </summary>
    Sub ButtonTeste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim MySelection As Excel.Range = AddinModule.cGetSelectedRange
        Dim Result As Boolean = AddinModule.cColumnSeriesFromRange(MySelection)
    End Sub

    ''' <summary>
    ''' Runs AddinModule.cNumberOfSelectedRanges with no arguments, and the pane takes nothing back
    ''' from the call. Anything the user sees comes from that call itself.
    ''' </summary>
    Private Sub ButtonTeste2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddinModule.cNumberOfSelectedRanges()

    End Sub

    ''' <summary>
    ''' Forwards to AddinModule.testerefedit with no arguments and no Try block. An exception from
    ''' that call therefore propagates to whatever raised the click.
    ''' </summary>
    Private Sub ButtonTeste3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        AddinModule.testerefedit()

    End Sub

    ''' <summary>
    ''' Starts the paste preview on a left press and cancels it on a right press while the left
    ''' button is still down. With OnMouseUpButton it forms a small state machine over
    ''' AfterLeftClickIndicator, aTimer and SAFEGeneralGlobals.PreviousCaixaDeTexto. The valid
    ''' sequence is a left press followed by either a left release or a right press. Each ending
    ''' stops aTimer, deletes any preview object and restores calculation. The signature matches
    ''' MouseEventHandler, so the method can be attached with AddHandler.
    ''' </summary>
    Private Sub OnMouseDownButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' e.Button names the button that went down. XButton1, XButton2 and None match no Case and
        ' leave all state as it was.
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' Marks that a left press started the preview. A left release or right press tears
                ' the preview down only while this is True, so a stray release leaves Excel's
                ' calculation mode untouched.
                AfterLeftClickIndicator = True
                ' Calculation stays manual while the left button is held. Every path that clears
                ' AfterLeftClickIndicator also calls SetExcelCalculationToPrevious, and that
                ' pairing has to be kept.
                AddinModule.SetExcelCalculationToManual()
                ' Cleared so the new preview does not start with a box left over from an earlier
                ' press.
                SAFEGeneralGlobals.PreviousCaixaDeTexto = Nothing
                ' Each left press makes a fresh timer and stores it in the shared field, which the
                ' release and cancel paths then stop. No SynchronizingObject is set, so Elapsed is
                ' raised on a thread-pool thread rather than the UI thread.
                aTimer = New System.Timers.Timer()
                ' The handler is attached before the timer is enabled, so no tick can fire before
                ' HandlePastePreviewTimer is wired. AutoReset stays at its default of True, so
                ' Elapsed repeats every interval until the timer is stopped.
                AddHandler aTimer.Elapsed, AddressOf HandlePastePreviewTimer
                ' Set the Interval to 100 milliseconds.
                aTimer.Interval = 100
                ' At 100 ms the preview refreshes about ten times per second while the button is
                ' held.
                aTimer.Enabled = True

            Case Windows.Forms.MouseButtons.Right
                ' A right press while the left button is still down cancels the preview the same
                ' way a left release ends it.
                If AfterLeftClickIndicator = True Then
                    ' The timer is stopped before the preview box is deleted, so ticks stop
                    ' refreshing the preview while it is being torn down.
                    aTimer.Enabled = False
                    aTimer.Stop()
                    ' Delete runs only if a preview object exists. The reference stays in the
                    ' field after deletion and is reset to Nothing only on the next left press.
                    If SAFEGeneralGlobals.PreviousCaixaDeTexto IsNot Nothing Then SAFEGeneralGlobals.PreviousCaixaDeTexto.Delete()
                    ' Undoes the switch to manual calculation made on the left press.
                    AddinModule.SetExcelCalculationToPrevious()
                    ' The flag is cleared last, after calculation is restored. This way the
                    ' right-press branch and the left-release branch in OnMouseUpButton cannot
                    ' both run for one preview.
                    AfterLeftClickIndicator = False
                End If

            ' The middle button neither starts nor ends a preview.
            Case Windows.Forms.MouseButtons.Middle
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Ends the preview started by OnMouseDownButton when the left button is released. It repeats
    ''' the right-press teardown of OnMouseDownButton step for step: stop aTimer, delete the preview
    ''' object, restore calculation, clear the flag. A change to one of these two sequences has to
    ''' be copied to the other.
    ''' </summary>
    Private Sub OnMouseUpButton(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Select Case e.Button
            ' Trace for a cancel: left down sets the flag, right down tears the preview down and
            ' clears it, then left up finds the flag False and leaves the timer and the sheet
            ' alone.
            Case Windows.Forms.MouseButtons.Left
                ' Only a release that follows a left press ends the preview. The flag is cleared
                ' last, so a second release does nothing.
                If AfterLeftClickIndicator = True Then
                    aTimer.Enabled = False
                    aTimer.Stop()
                    If SAFEGeneralGlobals.PreviousCaixaDeTexto IsNot Nothing Then SAFEGeneralGlobals.PreviousCaixaDeTexto.Delete()
                    ' Calculation is restored before the flag is cleared. If the restore throws,
                    ' the flag stays True.
                    AddinModule.SetExcelCalculationToPrevious()
                    AfterLeftClickIndicator = False
                End If
            ' Right and middle releases are ignored; cancelling happens on the right press, not
            ' the release.
            Case Windows.Forms.MouseButtons.Right
                Exit Sub
            Case Windows.Forms.MouseButtons.Middle
                Exit Sub
        End Select

    End Sub


    ''' <summary>
    ''' Hands the preview step to AddinModule.SelectedMouseCell without passing anything, so the
    ''' pane supplies no cell or position to it.
    ''' </summary>
    Private Sub OnTimedEventPastePreview()

        AddinModule.SelectedMouseCell()

    End Sub

    ''' <summary>
    ''' Opens a workbook at a fixed absolute path through the add-in's Excel application object.
    ''' </summary>
    Private Sub btnAbreTeste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Any failure to open the workbook is caught and shown as a message box, so no exception
        ' reaches Excel. This includes a missing file or drive.
        Try
            ' The drive letter and folders are written into the path, so the open succeeds only
            ' where that exact file exists. Anywhere else, control goes to the Catch.
            AddinModule.ExcelApp.Workbooks.Open("F:\USER\SAFE files\Help and examples\Teste.xlsm")
        Catch ex As Exception
            ' Every exception produces the same message, so the box does not distinguish a missing
            ' file from any other failure to open it.
            MsgBox("No Help!")
        End Try

    End Sub

    ''' <summary>
    ''' Runs on each click on ChartSimulations1. The body is empty, so the click has no effect in
    ''' this pane.
    ''' </summary>
    Private Sub Chart1_Click(sender As Object, e As EventArgs) Handles ChartSimulations1.Click


    End Sub

End Class
