Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse en el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SAFETaskPane))
        Dim ChartArea13 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title13 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea14 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title14 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea15 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title15 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea16 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title16 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Simulations", 0, 0)
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title1 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title2 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title3 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title4 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Title5 As System.Windows.Forms.DataVisualization.Charting.Title = New System.Windows.Forms.DataVisualization.Charting.Title()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageS = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.BtnFitDistribution = New System.Windows.Forms.Button()
        Me.ImageListSAFETaskPaneButtons = New System.Windows.Forms.ImageList(Me.components)
        Me.BtnInsertSimulation = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.BtnClearMemorySimulation = New System.Windows.Forms.Button()
        Me.BtnTestSimulation = New System.Windows.Forms.Button()
        Me.BtnStartSimulation = New System.Windows.Forms.Button()
        Me.BtnNewSimulation = New System.Windows.Forms.Button()
        Me.BtnStopSimulation = New System.Windows.Forms.Button()
        Me.BtnExcludeSimulation = New System.Windows.Forms.Button()
        Me.BtnFreezeSimulation = New System.Windows.Forms.Button()
        Me.TabControlSimulationsGraphs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ChartSimulations1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ChartSimulations2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ChartSimulations3 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.BtnSimulationsGraphTabPane4 = New System.Windows.Forms.Button()
        Me.ChartSimulations4 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.DataGridViewSimulationsSummary = New System.Windows.Forms.DataGridView()
        Me.Statistic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelSimulations2 = New System.Windows.Forms.Label()
        Me.LabelSimulations1 = New System.Windows.Forms.Label()
        Me.LabelSimulationsTimer = New System.Windows.Forms.Label()
        Me.ProgressBarSimulations = New System.Windows.Forms.ProgressBar()
        Me.TreeViewSimulations = New System.Windows.Forms.TreeView()
        Me.ImageListSAFETaskPane = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PanelSimN = New System.Windows.Forms.Panel()
        Me.ComboBoxSimulations1 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PanelRowNColN = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBoxSimulations2 = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSimulations3 = New System.Windows.Forms.ComboBox()
        Me.ButtonSimulationsRefresh = New System.Windows.Forms.Button()
        Me.ImageListOffice = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPageA = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextboxActuarialFinancialInvisible = New System.Windows.Forms.TextBox()
        Me.ButtonActuarialFinancial = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ComboBoxActuarialFinancial = New System.Windows.Forms.ComboBox()
        Me.ButtonActuarialSimulation = New System.Windows.Forms.Button()
        Me.TextBoxActuarialSimulationInvisible = New System.Windows.Forms.TextBox()
        Me.ComboBoxActuarialSimulation = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextboxActuarialProductsInvisible = New System.Windows.Forms.TextBox()
        Me.TextboxActuarialCommonOperationsInvisible = New System.Windows.Forms.TextBox()
        Me.TextboxActuarialTableInvisible = New System.Windows.Forms.TextBox()
        Me.ButtonActuarialProducts = New System.Windows.Forms.Button()
        Me.ButtonActuarialCommonOperations = New System.Windows.Forms.Button()
        Me.ButtonActuarialTable = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBoxActuarialProducts = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBoxActuarialCommonOperations = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBoxActuarialTable = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ButtonActuarialView = New System.Windows.Forms.Button()
        Me.ButtonActuarialNewTable = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxActuarialFilterValue = New System.Windows.Forms.TextBox()
        Me.ComboBoxActuarialFilterCategory = New System.Windows.Forms.ComboBox()
        Me.ButtonActuarialRefreshTables = New System.Windows.Forms.Button()
        Me.ComboBoxTablesList = New System.Windows.Forms.ComboBox()
        Me.TabPageF = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.BtnFinanceConversion = New System.Windows.Forms.Button()
        Me.GroupBoxMarketModel = New System.Windows.Forms.GroupBox()
        Me.BtnFinanceMarket = New System.Windows.Forms.Button()
        Me.ComboBoxFinanceMarket = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.btnFinanceAmortizationSchedule = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.ButtonYahoo = New System.Windows.Forms.Button()
        Me.ButtonFinanceRealTimeQuotes = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.ButtonMarkowitz = New System.Windows.Forms.Button()
        Me.ButtonCVaR = New System.Windows.Forms.Button()
        Me.ButtonBL = New System.Windows.Forms.Button()
        Me.GroupBoxFinancialInstruments = New System.Windows.Forms.GroupBox()
        Me.ButtonFinanceInstrument = New System.Windows.Forms.Button()
        Me.TextBoxFinanceInstrumentInvisible = New System.Windows.Forms.TextBox()
        Me.ComboBoxFinanceInstrumentCategory = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ComboBoxFinanceInstrument = New System.Windows.Forms.ComboBox()
        Me.GroupBoxCalendar = New System.Windows.Forms.GroupBox()
        Me.TextBoxFinanceCalendarInvisible = New System.Windows.Forms.TextBox()
        Me.ButtonFinanceCalendarFunction = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBoxFinanceCalendarFunctions = New System.Windows.Forms.ComboBox()
        Me.ComboBoxCalendar = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPageE = New System.Windows.Forms.TabPage()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.GroupBoxAnalysis = New System.Windows.Forms.GroupBox()
        Me.BtnEconometricsConfirmItem = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxEconometricsCategory = New System.Windows.Forms.ComboBox()
        Me.ComboBoxEconometricsItems = New System.Windows.Forms.ComboBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.LabelForecastLenght = New System.Windows.Forms.Label()
        Me.LabelFinalSample = New System.Windows.Forms.Label()
        Me.LabelStartSample = New System.Windows.Forms.Label()
        Me.LabelTripleTaskBarPlus = New System.Windows.Forms.Label()
        Me.TextBoxEconometricsInSampleMinPercentual = New System.Windows.Forms.TextBox()
        Me.TextBoxEconometricsInSampleForecastPercentual = New System.Windows.Forms.TextBox()
        Me.TextBoxEconometricsInSampleMaxPercentual = New System.Windows.Forms.TextBox()
        Me.TripleTrackBarEconometrics2 = New WindowsControlLibrary.TripleTrackBar()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.BtnEconometricsRunSeriesPreview = New System.Windows.Forms.Button()
        Me.btnRichTextBoxEconometricsForward = New System.Windows.Forms.Button()
        Me.btnRichTextBoxEconometricsBack = New System.Windows.Forms.Button()
        Me.RichTextBoxEconometrics = New System.Windows.Forms.RichTextBox()
        Me.btnEconometricRunQuick = New System.Windows.Forms.Button()
        Me.TabControlEconometrics = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.ChartEconometricsLine = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ContextMenuStripEconometricsLine = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsLineYP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsLineyi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsLinepi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricslineei = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricslineyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsLinepo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricslineeo = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.ChartEconometricsHistogram = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ContextMenuStripEconometricsHistogram = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsHistogramyi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsHistogrampi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsHistogramei = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsHistogramyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsHistogrampo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsHistogrameo = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistributionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsDistributionsComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.ChartEconometricsCorrelogram = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ContextMenuStripEconometricsCorrelogram = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsCorrelogramyi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsCorrelogrampi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsCorrelogramei = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsCorrelogramyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsCorrelogrampo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsCorrelogrameo = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.ChartEconometricsBoxPlot = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.ContextMenuStripEconometricsBoxPlot = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemEconometricsSeasonality = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsBoxPlotyi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsBoxPlotpi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsBoxPlotEi = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsBoxPlotyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsBoxPlotpo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripEconometricsBoxPloteo = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.DataGridViewEconometricsSummary = New System.Windows.Forms.DataGridView()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.DataGridViewEconometricsModelTable = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.DataGridViewEconometricModelComparison = New System.Windows.Forms.DataGridView()
        Me.Command = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Time = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Names = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MAPE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RMSE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rsquared = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AdjRsquared = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AIC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CorrectedAIC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BIC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HQIC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PvalueFStat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MaxPValueparameters = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Numberofparameters = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Stddevresiduals = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPagePlus = New System.Windows.Forms.TabPage()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.ButtonGeneralIntegral = New System.Windows.Forms.Button()
        Me.ButtonGeneralSensitivityJacobian = New System.Windows.Forms.Button()
        Me.ButtonGeneralRunSensitivityAnalisys = New System.Windows.Forms.Button()
        Me.TabControlGeneralSensitivity = New System.Windows.Forms.TabControl()
        Me.TabPageLevelCurve = New System.Windows.Forms.TabPage()
        Me.ChartGeneralSensitivityAnalisys = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.TabPageSensitivity = New System.Windows.Forms.TabPage()
        Me.DataGridViewGenericJacobian = New System.Windows.Forms.DataGridView()
        Me.Cells = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Unit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Percent10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FirstDerivative = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SecondDerivative = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPageIntegral = New System.Windows.Forms.TabPage()
        Me.DataGridViewGeneralIntegral = New System.Windows.Forms.DataGridView()
        Me.Columnfx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Columnx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Columnfrom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Columnto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnIntegralValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBoxMatrix = New System.Windows.Forms.GroupBox()
        Me.ButtonGeneralCommonOperations = New System.Windows.Forms.Button()
        Me.ButtonGeneralGenerate = New System.Windows.Forms.Button()
        Me.TextBoxGeneralCopyAndPasteInvisible = New System.Windows.Forms.TextBox()
        Me.ButtonGeneralCopyAndPaste = New System.Windows.Forms.Button()
        Me.ButtonGeneralSelect = New System.Windows.Forms.Button()
        Me.ComboBoxGeneralCommonOperations = New System.Windows.Forms.ComboBox()
        Me.ComboBoxGeneralGenerate = New System.Windows.Forms.ComboBox()
        Me.ComboBoxGeneralCopyAndPaste = New System.Windows.Forms.ComboBox()
        Me.ComboBoxGeneralSelect = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBoxMathColors = New System.Windows.Forms.GroupBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.ButtonGeneralGraphWhite = New System.Windows.Forms.Button()
        Me.ButtonGeneralGraphGray = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelColor8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnApplyFormat = New System.Windows.Forms.Button()
        Me.ComboBoxPaletteName = New System.Windows.Forms.ComboBox()
        Me.LabelColor1 = New System.Windows.Forms.Label()
        Me.ComboBoxApplyFormat = New System.Windows.Forms.ComboBox()
        Me.ComboBoxPaletteType = New System.Windows.Forms.ComboBox()
        Me.LabelColor2 = New System.Windows.Forms.Label()
        Me.LabelColor3 = New System.Windows.Forms.Label()
        Me.LabelColor4 = New System.Windows.Forms.Label()
        Me.LabelColor6 = New System.Windows.Forms.Label()
        Me.LabelColor5 = New System.Windows.Forms.Label()
        Me.LabelColor7 = New System.Windows.Forms.Label()
        Me.TimerSimulations = New System.Windows.Forms.Timer(Me.components)
        Me.TimerBtnTestSimulation = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList4848 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPageS.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabControlSimulationsGraphs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ChartSimulations1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.ChartSimulations2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.ChartSimulations3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.ChartSimulations4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.DataGridViewSimulationsSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PanelSimN.SuspendLayout()
        Me.PanelRowNColN.SuspendLayout()
        Me.TabPageA.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPageF.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBoxMarketModel.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBoxFinancialInstruments.SuspendLayout()
        Me.GroupBoxCalendar.SuspendLayout()
        Me.TabPageE.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBoxAnalysis.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabControlEconometrics.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.ChartEconometricsLine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripEconometricsLine.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.ChartEconometricsHistogram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripEconometricsHistogram.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.ChartEconometricsCorrelogram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripEconometricsCorrelogram.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.ChartEconometricsBoxPlot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripEconometricsBoxPlot.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        CType(Me.DataGridViewEconometricsSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage12.SuspendLayout()
        CType(Me.DataGridViewEconometricsModelTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        CType(Me.DataGridViewEconometricModelComparison, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPagePlus.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabControlGeneralSensitivity.SuspendLayout()
        Me.TabPageLevelCurve.SuspendLayout()
        CType(Me.ChartGeneralSensitivityAnalisys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSensitivity.SuspendLayout()
        CType(Me.DataGridViewGenericJacobian, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageIntegral.SuspendLayout()
        CType(Me.DataGridViewGeneralIntegral, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxMatrix.SuspendLayout()
        Me.GroupBoxMathColors.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPageS)
        Me.TabControl1.Controls.Add(Me.TabPageA)
        Me.TabControl1.Controls.Add(Me.TabPageF)
        Me.TabControl1.Controls.Add(Me.TabPageE)
        Me.TabControl1.Controls.Add(Me.TabPagePlus)
        Me.TabControl1.Location = New System.Drawing.Point(3, 2)
        Me.TabControl1.MaximumSize = New System.Drawing.Size(263, 758)
        Me.TabControl1.MinimumSize = New System.Drawing.Size(263, 758)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(263, 758)
        Me.TabControl1.TabIndex = 8
        '
        'TabPageS
        '
        Me.TabPageS.Controls.Add(Me.Panel4)
        Me.TabPageS.Controls.Add(Me.GroupBox16)
        Me.TabPageS.Controls.Add(Me.GroupBox15)
        Me.TabPageS.Controls.Add(Me.TabControlSimulationsGraphs)
        Me.TabPageS.Controls.Add(Me.Panel2)
        Me.TabPageS.Controls.Add(Me.ProgressBarSimulations)
        Me.TabPageS.Controls.Add(Me.TreeViewSimulations)
        Me.TabPageS.Controls.Add(Me.GroupBox4)
        Me.TabPageS.Location = New System.Drawing.Point(4, 22)
        Me.TabPageS.Name = "TabPageS"
        Me.TabPageS.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageS.Size = New System.Drawing.Size(255, 732)
        Me.TabPageS.TabIndex = 0
        Me.TabPageS.Text = "S"
        Me.TabPageS.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label32)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.TextBox2)
        Me.Panel4.Location = New System.Drawing.Point(3, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(249, 76)
        Me.Panel4.TabIndex = 32
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Label32.Font = New System.Drawing.Font("Arial", 18.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(5, 6)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(139, 30)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "Simulation"
        '
        'PictureBox1
        '
        Me.PictureBox1.AutoSize = True
        Me.PictureBox1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.PictureBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.PictureBox1.Location = New System.Drawing.Point(109, 48)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(3, 3, 6, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(132, 18)
        Me.PictureBox1.TabIndex = 27
        Me.PictureBox1.Text = "T  O  O  L  B  O  X"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Location = New System.Drawing.Point(0, 0)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(249, 42)
        Me.TextBox2.TabIndex = 24
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.BtnFitDistribution)
        Me.GroupBox16.Controls.Add(Me.BtnInsertSimulation)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 85)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(241, 49)
        Me.GroupBox16.TabIndex = 31
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Distributions"
        '
        'BtnFitDistribution
        '
        Me.BtnFitDistribution.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnFitDistribution.ImageKey = "(none)"
        Me.BtnFitDistribution.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnFitDistribution.Location = New System.Drawing.Point(10, 19)
        Me.BtnFitDistribution.Name = "BtnFitDistribution"
        Me.BtnFitDistribution.Size = New System.Drawing.Size(106, 24)
        Me.BtnFitDistribution.TabIndex = 29
        Me.BtnFitDistribution.Text = "Fit"
        Me.BtnFitDistribution.UseVisualStyleBackColor = True
        '
        'ImageListSAFETaskPaneButtons
        '
        Me.ImageListSAFETaskPaneButtons.ImageStream = CType(resources.GetObject("ImageListSAFETaskPaneButtons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListSAFETaskPaneButtons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(0, "plus24edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(1, "rubber3edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(2, "delete30edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(3, "snowflakes7edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(4, "dice6edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(5, "stop13edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(6, "pause24edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(7, "play3edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(8, "locked59edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(9, "lamp26edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(10, "download164edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(11, "keyboard53edited16x16.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(12, "chartareaicongray16x16.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(13, "chartareaiconwhite16x16.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(14, "eye106edited16x16.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(15, "triangular43edited.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(16, "econometricsforecastandpredicted.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(17, "econometricshistogram.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(18, "econometricscorrelogram.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(19, "econometricsboxplot.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(20, "simulationshistogram.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(21, "simulationsbyrowbycol.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(22, "simulationsscatter.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(23, "simulationsconvergence.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(24, "tablesummary.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(25, "econometricsmodel.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(26, "econometricsmodelcomparison.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(27, "econometricssetadireita.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(28, "database38editedgray.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(29, "plus24editedgray.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(30, "arrow123editedgray.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(31, "markowitz16.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(32, "markowitz1.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(33, "markowitz3.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(34, "markowitz2.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(35, "SAFELogoGreen16x16.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(36, "FileDocumentEncrypt.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(37, "FindMenu.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(38, "EquationIntegralGallery.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(39, "FunctionInsertVisio16.png")
        Me.ImageListSAFETaskPaneButtons.Images.SetKeyName(40, "sensitivity.png")
        '
        'BtnInsertSimulation
        '
        Me.BtnInsertSimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnInsertSimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnInsertSimulation.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnInsertSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnInsertSimulation.Location = New System.Drawing.Point(126, 19)
        Me.BtnInsertSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnInsertSimulation.Name = "BtnInsertSimulation"
        Me.BtnInsertSimulation.Size = New System.Drawing.Size(106, 24)
        Me.BtnInsertSimulation.TabIndex = 25
        Me.BtnInsertSimulation.Text = "Insert"
        Me.BtnInsertSimulation.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.BtnClearMemorySimulation)
        Me.GroupBox15.Controls.Add(Me.BtnTestSimulation)
        Me.GroupBox15.Controls.Add(Me.BtnStartSimulation)
        Me.GroupBox15.Controls.Add(Me.BtnNewSimulation)
        Me.GroupBox15.Controls.Add(Me.BtnStopSimulation)
        Me.GroupBox15.Controls.Add(Me.BtnExcludeSimulation)
        Me.GroupBox15.Controls.Add(Me.BtnFreezeSimulation)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(241, 49)
        Me.GroupBox15.TabIndex = 30
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Simulations"
        '
        'BtnClearMemorySimulation
        '
        Me.BtnClearMemorySimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnClearMemorySimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnClearMemorySimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnClearMemorySimulation.ImageKey = "lamp26edited.png"
        Me.BtnClearMemorySimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnClearMemorySimulation.Location = New System.Drawing.Point(202, 18)
        Me.BtnClearMemorySimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnClearMemorySimulation.Name = "BtnClearMemorySimulation"
        Me.BtnClearMemorySimulation.Size = New System.Drawing.Size(25, 25)
        Me.BtnClearMemorySimulation.TabIndex = 24
        Me.BtnClearMemorySimulation.UseVisualStyleBackColor = True
        '
        'BtnTestSimulation
        '
        Me.BtnTestSimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnTestSimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnTestSimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnTestSimulation.ImageIndex = 4
        Me.BtnTestSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnTestSimulation.Location = New System.Drawing.Point(10, 18)
        Me.BtnTestSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnTestSimulation.Name = "BtnTestSimulation"
        Me.BtnTestSimulation.Size = New System.Drawing.Size(25, 25)
        Me.BtnTestSimulation.TabIndex = 20
        Me.BtnTestSimulation.UseVisualStyleBackColor = True
        '
        'BtnStartSimulation
        '
        Me.BtnStartSimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnStartSimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnStartSimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnStartSimulation.ImageIndex = 7
        Me.BtnStartSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnStartSimulation.Location = New System.Drawing.Point(74, 18)
        Me.BtnStartSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnStartSimulation.Name = "BtnStartSimulation"
        Me.BtnStartSimulation.Size = New System.Drawing.Size(25, 25)
        Me.BtnStartSimulation.TabIndex = 23
        Me.BtnStartSimulation.UseVisualStyleBackColor = True
        '
        'BtnNewSimulation
        '
        Me.BtnNewSimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnNewSimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnNewSimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnNewSimulation.ImageIndex = 0
        Me.BtnNewSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnNewSimulation.Location = New System.Drawing.Point(42, 18)
        Me.BtnNewSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnNewSimulation.Name = "BtnNewSimulation"
        Me.BtnNewSimulation.Size = New System.Drawing.Size(25, 25)
        Me.BtnNewSimulation.TabIndex = 16
        Me.BtnNewSimulation.UseVisualStyleBackColor = True
        '
        'BtnStopSimulation
        '
        Me.BtnStopSimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnStopSimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnStopSimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnStopSimulation.ImageIndex = 5
        Me.BtnStopSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnStopSimulation.Location = New System.Drawing.Point(106, 18)
        Me.BtnStopSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnStopSimulation.Name = "BtnStopSimulation"
        Me.BtnStopSimulation.Size = New System.Drawing.Size(25, 25)
        Me.BtnStopSimulation.TabIndex = 21
        Me.BtnStopSimulation.UseVisualStyleBackColor = True
        '
        'BtnExcludeSimulation
        '
        Me.BtnExcludeSimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnExcludeSimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnExcludeSimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnExcludeSimulation.ImageIndex = 2
        Me.BtnExcludeSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnExcludeSimulation.Location = New System.Drawing.Point(170, 18)
        Me.BtnExcludeSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnExcludeSimulation.Name = "BtnExcludeSimulation"
        Me.BtnExcludeSimulation.Size = New System.Drawing.Size(25, 25)
        Me.BtnExcludeSimulation.TabIndex = 18
        Me.BtnExcludeSimulation.UseVisualStyleBackColor = True
        '
        'BtnFreezeSimulation
        '
        Me.BtnFreezeSimulation.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.BtnFreezeSimulation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnFreezeSimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFreezeSimulation.ImageKey = "FileDocumentEncrypt.png"
        Me.BtnFreezeSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnFreezeSimulation.Location = New System.Drawing.Point(138, 18)
        Me.BtnFreezeSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnFreezeSimulation.Name = "BtnFreezeSimulation"
        Me.BtnFreezeSimulation.Size = New System.Drawing.Size(25, 25)
        Me.BtnFreezeSimulation.TabIndex = 19
        Me.BtnFreezeSimulation.UseVisualStyleBackColor = True
        '
        'TabControlSimulationsGraphs
        '
        Me.TabControlSimulationsGraphs.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControlSimulationsGraphs.Controls.Add(Me.TabPage1)
        Me.TabControlSimulationsGraphs.Controls.Add(Me.TabPage2)
        Me.TabControlSimulationsGraphs.Controls.Add(Me.TabPage3)
        Me.TabControlSimulationsGraphs.Controls.Add(Me.TabPage4)
        Me.TabControlSimulationsGraphs.Controls.Add(Me.TabPage5)
        Me.TabControlSimulationsGraphs.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.TabControlSimulationsGraphs.Location = New System.Drawing.Point(6, 500)
        Me.TabControlSimulationsGraphs.Multiline = True
        Me.TabControlSimulationsGraphs.Name = "TabControlSimulationsGraphs"
        Me.TabControlSimulationsGraphs.SelectedIndex = 0
        Me.TabControlSimulationsGraphs.ShowToolTips = True
        Me.TabControlSimulationsGraphs.Size = New System.Drawing.Size(240, 226)
        Me.TabControlSimulationsGraphs.TabIndex = 23
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ChartSimulations1)
        Me.TabPage1.ImageIndex = 20
        Me.TabPage1.Location = New System.Drawing.Point(23, 4)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(213, 218)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.ToolTipText = "Histogram"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ChartSimulations1
        '
        ChartArea13.Name = "ChartArea1"
        Me.ChartSimulations1.ChartAreas.Add(ChartArea13)
        Me.ChartSimulations1.Location = New System.Drawing.Point(2, 3)
        Me.ChartSimulations1.Name = "ChartSimulations1"
        Me.ChartSimulations1.Size = New System.Drawing.Size(213, 196)
        Me.ChartSimulations1.TabIndex = 8
        Me.ChartSimulations1.Text = "Chart1"
        Title13.Name = "Title1"
        Me.ChartSimulations1.Titles.Add(Title13)
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ChartSimulations2)
        Me.TabPage2.ImageKey = "simulationsscatter.png"
        Me.TabPage2.Location = New System.Drawing.Point(23, 4)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(213, 218)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.ToolTipText = "Samples"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ChartSimulations2
        '
        ChartArea14.Name = "ChartArea1"
        Me.ChartSimulations2.ChartAreas.Add(ChartArea14)
        Me.ChartSimulations2.Location = New System.Drawing.Point(0, 0)
        Me.ChartSimulations2.Name = "ChartSimulations2"
        Me.ChartSimulations2.Size = New System.Drawing.Size(213, 196)
        Me.ChartSimulations2.TabIndex = 9
        Me.ChartSimulations2.Text = "Chart1"
        Title14.Name = "Title1"
        Me.ChartSimulations2.Titles.Add(Title14)
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ChartSimulations3)
        Me.TabPage3.ImageKey = "simulationsconvergence.png"
        Me.TabPage3.Location = New System.Drawing.Point(23, 4)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(213, 218)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.ToolTipText = "Running average"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ChartSimulations3
        '
        ChartArea15.Name = "ChartArea1"
        Me.ChartSimulations3.ChartAreas.Add(ChartArea15)
        Me.ChartSimulations3.Location = New System.Drawing.Point(-1, -4)
        Me.ChartSimulations3.Name = "ChartSimulations3"
        Me.ChartSimulations3.Size = New System.Drawing.Size(213, 196)
        Me.ChartSimulations3.TabIndex = 10
        Me.ChartSimulations3.Text = "Chart1"
        Title15.Name = "Title1"
        Me.ChartSimulations3.Titles.Add(Title15)
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.BtnSimulationsGraphTabPane4)
        Me.TabPage4.Controls.Add(Me.ChartSimulations4)
        Me.TabPage4.ImageKey = "simulationsbyrowbycol.png"
        Me.TabPage4.Location = New System.Drawing.Point(23, 4)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(213, 218)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.ToolTipText = "Time series"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'BtnSimulationsGraphTabPane4
        '
        Me.BtnSimulationsGraphTabPane4.BackColor = System.Drawing.Color.White
        Me.BtnSimulationsGraphTabPane4.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.BtnSimulationsGraphTabPane4.FlatAppearance.BorderSize = 0
        Me.BtnSimulationsGraphTabPane4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.BtnSimulationsGraphTabPane4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnSimulationsGraphTabPane4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.BtnSimulationsGraphTabPane4.Location = New System.Drawing.Point(151, 4)
        Me.BtnSimulationsGraphTabPane4.Name = "BtnSimulationsGraphTabPane4"
        Me.BtnSimulationsGraphTabPane4.Size = New System.Drawing.Size(56, 24)
        Me.BtnSimulationsGraphTabPane4.TabIndex = 12
        Me.BtnSimulationsGraphTabPane4.Text = "By Col"
        Me.BtnSimulationsGraphTabPane4.UseVisualStyleBackColor = False
        '
        'ChartSimulations4
        '
        ChartArea16.Name = "ChartArea1"
        Me.ChartSimulations4.ChartAreas.Add(ChartArea16)
        Me.ChartSimulations4.Location = New System.Drawing.Point(0, -4)
        Me.ChartSimulations4.Name = "ChartSimulations4"
        Me.ChartSimulations4.Size = New System.Drawing.Size(213, 196)
        Me.ChartSimulations4.TabIndex = 11
        Me.ChartSimulations4.Text = "Chart1"
        Title16.Name = "Title1"
        Me.ChartSimulations4.Titles.Add(Title16)
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.DataGridViewSimulationsSummary)
        Me.TabPage5.ImageKey = "tablesummary.png"
        Me.TabPage5.Location = New System.Drawing.Point(23, 4)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(213, 218)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.ToolTipText = "Summary statistics"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'DataGridViewSimulationsSummary
        '
        Me.DataGridViewSimulationsSummary.AllowUserToAddRows = False
        Me.DataGridViewSimulationsSummary.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridViewSimulationsSummary.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewSimulationsSummary.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridViewSimulationsSummary.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Statistic, Me.Value})
        Me.DataGridViewSimulationsSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewSimulationsSummary.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewSimulationsSummary.Name = "DataGridViewSimulationsSummary"
        Me.DataGridViewSimulationsSummary.ReadOnly = True
        Me.DataGridViewSimulationsSummary.RowHeadersWidth = 10
        Me.DataGridViewSimulationsSummary.Size = New System.Drawing.Size(213, 218)
        Me.DataGridViewSimulationsSummary.TabIndex = 0
        '
        'Statistic
        '
        Me.Statistic.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.Statistic.HeaderText = "Statistic"
        Me.Statistic.Name = "Statistic"
        Me.Statistic.ReadOnly = True
        Me.Statistic.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Statistic.Width = 50
        '
        'Value
        '
        Me.Value.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Format = "N5"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.Value.DefaultCellStyle = DataGridViewCellStyle2
        Me.Value.HeaderText = "Value"
        Me.Value.Name = "Value"
        Me.Value.ReadOnly = True
        Me.Value.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Value.Width = 80
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LabelSimulations2)
        Me.Panel2.Controls.Add(Me.LabelSimulations1)
        Me.Panel2.Controls.Add(Me.LabelSimulationsTimer)
        Me.Panel2.Location = New System.Drawing.Point(8, 382)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 32)
        Me.Panel2.TabIndex = 22
        '
        'LabelSimulations2
        '
        Me.LabelSimulations2.Location = New System.Drawing.Point(61, 3)
        Me.LabelSimulations2.Name = "LabelSimulations2"
        Me.LabelSimulations2.Size = New System.Drawing.Size(108, 13)
        Me.LabelSimulations2.TabIndex = 20
        Me.LabelSimulations2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelSimulations1
        '
        Me.LabelSimulations1.AutoSize = True
        Me.LabelSimulations1.Location = New System.Drawing.Point(3, 3)
        Me.LabelSimulations1.Name = "LabelSimulations1"
        Me.LabelSimulations1.Size = New System.Drawing.Size(0, 13)
        Me.LabelSimulations1.TabIndex = 19
        '
        'LabelSimulationsTimer
        '
        Me.LabelSimulationsTimer.Location = New System.Drawing.Point(175, 3)
        Me.LabelSimulationsTimer.Name = "LabelSimulationsTimer"
        Me.LabelSimulationsTimer.Size = New System.Drawing.Size(62, 13)
        Me.LabelSimulationsTimer.TabIndex = 21
        Me.LabelSimulationsTimer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ProgressBarSimulations
        '
        Me.ProgressBarSimulations.Location = New System.Drawing.Point(8, 372)
        Me.ProgressBarSimulations.Name = "ProgressBarSimulations"
        Me.ProgressBarSimulations.Size = New System.Drawing.Size(241, 10)
        Me.ProgressBarSimulations.TabIndex = 17
        '
        'TreeViewSimulations
        '
        Me.TreeViewSimulations.AllowDrop = True
        Me.TreeViewSimulations.ImageIndex = 0
        Me.TreeViewSimulations.ImageList = Me.ImageListSAFETaskPane
        Me.TreeViewSimulations.Location = New System.Drawing.Point(8, 185)
        Me.TreeViewSimulations.Name = "TreeViewSimulations"
        TreeNode1.ImageIndex = 0
        TreeNode1.Name = "Simulations"
        TreeNode1.SelectedImageIndex = 0
        TreeNode1.Text = "Simulations"
        Me.TreeViewSimulations.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.TreeViewSimulations.SelectedImageIndex = 0
        Me.TreeViewSimulations.Size = New System.Drawing.Size(241, 187)
        Me.TreeViewSimulations.TabIndex = 13
        '
        'ImageListSAFETaskPane
        '
        Me.ImageListSAFETaskPane.ImageStream = CType(resources.GetObject("ImageListSAFETaskPane.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListSAFETaskPane.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListSAFETaskPane.Images.SetKeyName(0, "dice18edited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(1, "dice6edited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(2, "toolsedited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(3, "database38edited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(4, "pen43edited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(5, "business155edited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(6, "lightning13edited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(7, "ftpedited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(8, "export2edited.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(9, "export2edited2.png")
        Me.ImageListSAFETaskPane.Images.SetKeyName(10, "locked59edited.png")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.PanelSimN)
        Me.GroupBox4.Controls.Add(Me.PanelRowNColN)
        Me.GroupBox4.Controls.Add(Me.ButtonSimulationsRefresh)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 418)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(243, 80)
        Me.GroupBox4.TabIndex = 27
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Results"
        '
        'PanelSimN
        '
        Me.PanelSimN.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.PanelSimN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSimN.Controls.Add(Me.ComboBoxSimulations1)
        Me.PanelSimN.Controls.Add(Me.Label13)
        Me.PanelSimN.Location = New System.Drawing.Point(6, 23)
        Me.PanelSimN.Name = "PanelSimN"
        Me.PanelSimN.Size = New System.Drawing.Size(70, 50)
        Me.PanelSimN.TabIndex = 17
        '
        'ComboBoxSimulations1
        '
        Me.ComboBoxSimulations1.FormattingEnabled = True
        Me.ComboBoxSimulations1.Location = New System.Drawing.Point(2, 23)
        Me.ComboBoxSimulations1.Name = "ComboBoxSimulations1"
        Me.ComboBoxSimulations1.Size = New System.Drawing.Size(61, 21)
        Me.ComboBoxSimulations1.TabIndex = 9
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Sim Nº"
        '
        'PanelRowNColN
        '
        Me.PanelRowNColN.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.PanelRowNColN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRowNColN.Controls.Add(Me.Label15)
        Me.PanelRowNColN.Controls.Add(Me.Label14)
        Me.PanelRowNColN.Controls.Add(Me.ComboBoxSimulations2)
        Me.PanelRowNColN.Controls.Add(Me.ComboBoxSimulations3)
        Me.PanelRowNColN.Location = New System.Drawing.Point(77, 23)
        Me.PanelRowNColN.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.PanelRowNColN.Name = "PanelRowNColN"
        Me.PanelRowNColN.Size = New System.Drawing.Size(133, 50)
        Me.PanelRowNColN.TabIndex = 16
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(66, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Col Nº"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(2, 5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Row Nº"
        '
        'ComboBoxSimulations2
        '
        Me.ComboBoxSimulations2.FormattingEnabled = True
        Me.ComboBoxSimulations2.Location = New System.Drawing.Point(4, 23)
        Me.ComboBoxSimulations2.Name = "ComboBoxSimulations2"
        Me.ComboBoxSimulations2.Size = New System.Drawing.Size(61, 21)
        Me.ComboBoxSimulations2.TabIndex = 10
        '
        'ComboBoxSimulations3
        '
        Me.ComboBoxSimulations3.FormattingEnabled = True
        Me.ComboBoxSimulations3.Location = New System.Drawing.Point(67, 23)
        Me.ComboBoxSimulations3.Name = "ComboBoxSimulations3"
        Me.ComboBoxSimulations3.Size = New System.Drawing.Size(61, 21)
        Me.ComboBoxSimulations3.TabIndex = 11
        '
        'ButtonSimulationsRefresh
        '
        Me.ButtonSimulationsRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.ButtonSimulationsRefresh.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonSimulationsRefresh.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonSimulationsRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSimulationsRefresh.ImageKey = "RefreshMeetingDetails.png"
        Me.ButtonSimulationsRefresh.ImageList = Me.ImageListOffice
        Me.ButtonSimulationsRefresh.Location = New System.Drawing.Point(212, 23)
        Me.ButtonSimulationsRefresh.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.ButtonSimulationsRefresh.Name = "ButtonSimulationsRefresh"
        Me.ButtonSimulationsRefresh.Size = New System.Drawing.Size(25, 50)
        Me.ButtonSimulationsRefresh.TabIndex = 12
        Me.ButtonSimulationsRefresh.UseVisualStyleBackColor = False
        '
        'ImageListOffice
        '
        Me.ImageListOffice.ImageStream = CType(resources.GetObject("ImageListOffice.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListOffice.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListOffice.Images.SetKeyName(0, "RefreshMeetingDetails.png")
        '
        'TabPageA
        '
        Me.TabPageA.Controls.Add(Me.Panel3)
        Me.TabPageA.Controls.Add(Me.GroupBox5)
        Me.TabPageA.Controls.Add(Me.GroupBox3)
        Me.TabPageA.Location = New System.Drawing.Point(4, 22)
        Me.TabPageA.Name = "TabPageA"
        Me.TabPageA.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageA.Size = New System.Drawing.Size(255, 732)
        Me.TabPageA.TabIndex = 1
        Me.TabPageA.Text = "A"
        Me.TabPageA.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.TextBox1)
        Me.Panel3.Location = New System.Drawing.Point(3, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(249, 76)
        Me.Panel3.TabIndex = 26
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Label33.Font = New System.Drawing.Font("Arial", 18.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(5, 6)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(119, 30)
        Me.Label33.TabIndex = 29
        Me.Label33.Text = "Actuarial"
        '
        'PictureBox2
        '
        Me.PictureBox2.AutoSize = True
        Me.PictureBox2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.PictureBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.PictureBox2.Location = New System.Drawing.Point(109, 48)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(3, 3, 6, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(132, 18)
        Me.PictureBox2.TabIndex = 27
        Me.PictureBox2.Text = "T  O  O  L  B  O  X"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(0, 0)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(249, 42)
        Me.TextBox1.TabIndex = 24
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 244)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(244, 302)
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Tools"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextboxActuarialFinancialInvisible)
        Me.Panel1.Controls.Add(Me.ButtonActuarialFinancial)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.ComboBoxActuarialFinancial)
        Me.Panel1.Controls.Add(Me.ButtonActuarialSimulation)
        Me.Panel1.Controls.Add(Me.TextBoxActuarialSimulationInvisible)
        Me.Panel1.Controls.Add(Me.ComboBoxActuarialSimulation)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.TextboxActuarialProductsInvisible)
        Me.Panel1.Controls.Add(Me.TextboxActuarialCommonOperationsInvisible)
        Me.Panel1.Controls.Add(Me.TextboxActuarialTableInvisible)
        Me.Panel1.Controls.Add(Me.ButtonActuarialProducts)
        Me.Panel1.Controls.Add(Me.ButtonActuarialCommonOperations)
        Me.Panel1.Controls.Add(Me.ButtonActuarialTable)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.ComboBoxActuarialProducts)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.ComboBoxActuarialCommonOperations)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.ComboBoxActuarialTable)
        Me.Panel1.Location = New System.Drawing.Point(3, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(238, 292)
        Me.Panel1.TabIndex = 39
        '
        'TextboxActuarialFinancialInvisible
        '
        Me.TextboxActuarialFinancialInvisible.Location = New System.Drawing.Point(179, 116)
        Me.TextboxActuarialFinancialInvisible.Name = "TextboxActuarialFinancialInvisible"
        Me.TextboxActuarialFinancialInvisible.Size = New System.Drawing.Size(32, 20)
        Me.TextboxActuarialFinancialInvisible.TabIndex = 38
        Me.TextboxActuarialFinancialInvisible.Visible = False
        '
        'ButtonActuarialFinancial
        '
        Me.ButtonActuarialFinancial.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonActuarialFinancial.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialFinancial.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonActuarialFinancial.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialFinancial.Location = New System.Drawing.Point(218, 140)
        Me.ButtonActuarialFinancial.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonActuarialFinancial.Name = "ButtonActuarialFinancial"
        Me.ButtonActuarialFinancial.Size = New System.Drawing.Size(15, 21)
        Me.ButtonActuarialFinancial.TabIndex = 37
        Me.ButtonActuarialFinancial.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(2, 119)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(49, 13)
        Me.Label20.TabIndex = 36
        Me.Label20.Text = "Financial"
        '
        'ComboBoxActuarialFinancial
        '
        Me.ComboBoxActuarialFinancial.FormattingEnabled = True
        Me.ComboBoxActuarialFinancial.Items.AddRange(New Object() {"Flat interest rate (vector)", "Discount factor (vector)", "Accrued factor (vector)", "Spot to discount factor", "Spot to forward", "Forward to discount factor", "Forward to spot", "Present value annuity-certain (value)", "Future value annuity-certain (value)", "Salary purchasing power factor", "Projected social security", "Projected gross salary (adjusted growth)", "Projected net salary (adjusted growth)", "Projected contributions (adjusted growth)"})
        Me.ComboBoxActuarialFinancial.Location = New System.Drawing.Point(1, 140)
        Me.ComboBoxActuarialFinancial.Name = "ComboBoxActuarialFinancial"
        Me.ComboBoxActuarialFinancial.Size = New System.Drawing.Size(212, 21)
        Me.ComboBoxActuarialFinancial.TabIndex = 35
        '
        'ButtonActuarialSimulation
        '
        Me.ButtonActuarialSimulation.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonActuarialSimulation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialSimulation.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonActuarialSimulation.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialSimulation.Location = New System.Drawing.Point(218, 250)
        Me.ButtonActuarialSimulation.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonActuarialSimulation.Name = "ButtonActuarialSimulation"
        Me.ButtonActuarialSimulation.Size = New System.Drawing.Size(15, 21)
        Me.ButtonActuarialSimulation.TabIndex = 34
        Me.ButtonActuarialSimulation.UseVisualStyleBackColor = True
        '
        'TextBoxActuarialSimulationInvisible
        '
        Me.TextBoxActuarialSimulationInvisible.Location = New System.Drawing.Point(179, 226)
        Me.TextBoxActuarialSimulationInvisible.Name = "TextBoxActuarialSimulationInvisible"
        Me.TextBoxActuarialSimulationInvisible.Size = New System.Drawing.Size(32, 20)
        Me.TextBoxActuarialSimulationInvisible.TabIndex = 33
        Me.TextBoxActuarialSimulationInvisible.Visible = False
        '
        'ComboBoxActuarialSimulation
        '
        Me.ComboBoxActuarialSimulation.FormattingEnabled = True
        Me.ComboBoxActuarialSimulation.Items.AddRange(New Object() {"Life and dead binary vector", "Death age", "Population death ages", "Normal and disabled life binary vectors", "Death/become disabled ages", "Deaths of normal or disabled population", "Pension situation binary vectors", "Pension (cash flows)", "Pension (liability)"})
        Me.ComboBoxActuarialSimulation.Location = New System.Drawing.Point(1, 250)
        Me.ComboBoxActuarialSimulation.Name = "ComboBoxActuarialSimulation"
        Me.ComboBoxActuarialSimulation.Size = New System.Drawing.Size(211, 21)
        Me.ComboBoxActuarialSimulation.TabIndex = 32
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(2, 229)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 13)
        Me.Label19.TabIndex = 31
        Me.Label19.Text = "Simulation"
        '
        'TextboxActuarialProductsInvisible
        '
        Me.TextboxActuarialProductsInvisible.Location = New System.Drawing.Point(180, 165)
        Me.TextboxActuarialProductsInvisible.Name = "TextboxActuarialProductsInvisible"
        Me.TextboxActuarialProductsInvisible.Size = New System.Drawing.Size(32, 20)
        Me.TextboxActuarialProductsInvisible.TabIndex = 30
        Me.TextboxActuarialProductsInvisible.Visible = False
        '
        'TextboxActuarialCommonOperationsInvisible
        '
        Me.TextboxActuarialCommonOperationsInvisible.Location = New System.Drawing.Point(180, 58)
        Me.TextboxActuarialCommonOperationsInvisible.Name = "TextboxActuarialCommonOperationsInvisible"
        Me.TextboxActuarialCommonOperationsInvisible.Size = New System.Drawing.Size(32, 20)
        Me.TextboxActuarialCommonOperationsInvisible.TabIndex = 29
        Me.TextboxActuarialCommonOperationsInvisible.Visible = False
        '
        'TextboxActuarialTableInvisible
        '
        Me.TextboxActuarialTableInvisible.Location = New System.Drawing.Point(179, 9)
        Me.TextboxActuarialTableInvisible.Name = "TextboxActuarialTableInvisible"
        Me.TextboxActuarialTableInvisible.Size = New System.Drawing.Size(33, 20)
        Me.TextboxActuarialTableInvisible.TabIndex = 28
        Me.TextboxActuarialTableInvisible.Visible = False
        '
        'ButtonActuarialProducts
        '
        Me.ButtonActuarialProducts.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonActuarialProducts.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialProducts.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonActuarialProducts.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialProducts.Location = New System.Drawing.Point(218, 195)
        Me.ButtonActuarialProducts.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonActuarialProducts.Name = "ButtonActuarialProducts"
        Me.ButtonActuarialProducts.Size = New System.Drawing.Size(15, 21)
        Me.ButtonActuarialProducts.TabIndex = 27
        Me.ButtonActuarialProducts.UseVisualStyleBackColor = True
        '
        'ButtonActuarialCommonOperations
        '
        Me.ButtonActuarialCommonOperations.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonActuarialCommonOperations.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialCommonOperations.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonActuarialCommonOperations.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialCommonOperations.Location = New System.Drawing.Point(218, 85)
        Me.ButtonActuarialCommonOperations.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonActuarialCommonOperations.Name = "ButtonActuarialCommonOperations"
        Me.ButtonActuarialCommonOperations.Size = New System.Drawing.Size(15, 21)
        Me.ButtonActuarialCommonOperations.TabIndex = 26
        Me.ButtonActuarialCommonOperations.UseVisualStyleBackColor = True
        '
        'ButtonActuarialTable
        '
        Me.ButtonActuarialTable.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonActuarialTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialTable.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonActuarialTable.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialTable.Location = New System.Drawing.Point(218, 30)
        Me.ButtonActuarialTable.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonActuarialTable.MaximumSize = New System.Drawing.Size(15, 21)
        Me.ButtonActuarialTable.MinimumSize = New System.Drawing.Size(15, 21)
        Me.ButtonActuarialTable.Name = "ButtonActuarialTable"
        Me.ButtonActuarialTable.Size = New System.Drawing.Size(15, 21)
        Me.ButtonActuarialTable.TabIndex = 25
        Me.ButtonActuarialTable.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1, 174)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 13)
        Me.Label18.TabIndex = 24
        Me.Label18.Text = "Products"
        '
        'ComboBoxActuarialProducts
        '
        Me.ComboBoxActuarialProducts.FormattingEnabled = True
        Me.ComboBoxActuarialProducts.Items.AddRange(New Object() {"Annuity (liability)", "Annuity (cash flows)", "Assurance (liability)", "Assurance (cash flows)", "Pension (liability)", "Pension (cash flows)"})
        Me.ComboBoxActuarialProducts.Location = New System.Drawing.Point(1, 195)
        Me.ComboBoxActuarialProducts.Name = "ComboBoxActuarialProducts"
        Me.ComboBoxActuarialProducts.Size = New System.Drawing.Size(210, 21)
        Me.ComboBoxActuarialProducts.TabIndex = 23
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(100, 13)
        Me.Label17.TabIndex = 22
        Me.Label17.Text = "Common operations"
        '
        'ComboBoxActuarialCommonOperations
        '
        Me.ComboBoxActuarialCommonOperations.FormattingEnabled = True
        Me.ComboBoxActuarialCommonOperations.Items.AddRange(New Object() {"qx (value)", "px (value)", "ex (value)", "npx (value)", "npx (vector)", "npx (projected)", "npx dependent (projected)", "qxnpx (vector)", "qxnpx (projected)", "npxnpix (vector)", "npxnpix (projected)"})
        Me.ComboBoxActuarialCommonOperations.Location = New System.Drawing.Point(1, 85)
        Me.ComboBoxActuarialCommonOperations.Name = "ComboBoxActuarialCommonOperations"
        Me.ComboBoxActuarialCommonOperations.Size = New System.Drawing.Size(212, 21)
        Me.ComboBoxActuarialCommonOperations.TabIndex = 21
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(1, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(59, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Table view"
        '
        'ComboBoxActuarialTable
        '
        Me.ComboBoxActuarialTable.FormattingEnabled = True
        Me.ComboBoxActuarialTable.Items.AddRange(New Object() {"Full standard table", "Standard table (qx vector)", "Full generational-1d table", "Generational-1d (qx vector)", "Generational-2d (qx vector)", "Full multiple decreases table"})
        Me.ComboBoxActuarialTable.Location = New System.Drawing.Point(1, 30)
        Me.ComboBoxActuarialTable.MaximumSize = New System.Drawing.Size(212, 0)
        Me.ComboBoxActuarialTable.MinimumSize = New System.Drawing.Size(212, 0)
        Me.ComboBoxActuarialTable.Name = "ComboBoxActuarialTable"
        Me.ComboBoxActuarialTable.Size = New System.Drawing.Size(212, 21)
        Me.ComboBoxActuarialTable.TabIndex = 19
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonActuarialView)
        Me.GroupBox3.Controls.Add(Me.ButtonActuarialNewTable)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.TextBoxActuarialFilterValue)
        Me.GroupBox3.Controls.Add(Me.ComboBoxActuarialFilterCategory)
        Me.GroupBox3.Controls.Add(Me.ButtonActuarialRefreshTables)
        Me.GroupBox3.Controls.Add(Me.ComboBoxTablesList)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(243, 142)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Data base"
        '
        'ButtonActuarialView
        '
        Me.ButtonActuarialView.FlatAppearance.BorderSize = 0
        Me.ButtonActuarialView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialView.ImageKey = "database38editedgray.png"
        Me.ButtonActuarialView.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialView.Location = New System.Drawing.Point(155, 16)
        Me.ButtonActuarialView.Name = "ButtonActuarialView"
        Me.ButtonActuarialView.Size = New System.Drawing.Size(25, 25)
        Me.ButtonActuarialView.TabIndex = 21
        Me.ButtonActuarialView.UseVisualStyleBackColor = True
        '
        'ButtonActuarialNewTable
        '
        Me.ButtonActuarialNewTable.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtonActuarialNewTable.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonActuarialNewTable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialNewTable.ImageKey = "plus24editedgray.png"
        Me.ButtonActuarialNewTable.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialNewTable.Location = New System.Drawing.Point(184, 16)
        Me.ButtonActuarialNewTable.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonActuarialNewTable.Name = "ButtonActuarialNewTable"
        Me.ButtonActuarialNewTable.Size = New System.Drawing.Size(25, 25)
        Me.ButtonActuarialNewTable.TabIndex = 19
        Me.ButtonActuarialNewTable.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(122, 82)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Filter value"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 82)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Filter by"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Table"
        '
        'TextBoxActuarialFilterValue
        '
        Me.TextBoxActuarialFilterValue.Location = New System.Drawing.Point(124, 102)
        Me.TextBoxActuarialFilterValue.Name = "TextBoxActuarialFilterValue"
        Me.TextBoxActuarialFilterValue.Size = New System.Drawing.Size(113, 20)
        Me.TextBoxActuarialFilterValue.TabIndex = 15
        '
        'ComboBoxActuarialFilterCategory
        '
        Me.ComboBoxActuarialFilterCategory.FormattingEnabled = True
        Me.ComboBoxActuarialFilterCategory.Items.AddRange(New Object() {"None", "Number", "Name", "Kind", "Year", "Country", "Provider", "Description"})
        Me.ComboBoxActuarialFilterCategory.Location = New System.Drawing.Point(5, 101)
        Me.ComboBoxActuarialFilterCategory.Name = "ComboBoxActuarialFilterCategory"
        Me.ComboBoxActuarialFilterCategory.Size = New System.Drawing.Size(113, 21)
        Me.ComboBoxActuarialFilterCategory.TabIndex = 14
        '
        'ButtonActuarialRefreshTables
        '
        Me.ButtonActuarialRefreshTables.BackColor = System.Drawing.Color.Transparent
        Me.ButtonActuarialRefreshTables.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.ButtonActuarialRefreshTables.FlatAppearance.BorderSize = 0
        Me.ButtonActuarialRefreshTables.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtonActuarialRefreshTables.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonActuarialRefreshTables.ImageKey = "arrow123editedgray.png"
        Me.ButtonActuarialRefreshTables.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonActuarialRefreshTables.Location = New System.Drawing.Point(212, 16)
        Me.ButtonActuarialRefreshTables.Name = "ButtonActuarialRefreshTables"
        Me.ButtonActuarialRefreshTables.Size = New System.Drawing.Size(25, 25)
        Me.ButtonActuarialRefreshTables.TabIndex = 13
        Me.ButtonActuarialRefreshTables.UseVisualStyleBackColor = False
        '
        'ComboBoxTablesList
        '
        Me.ComboBoxTablesList.FormattingEnabled = True
        Me.ComboBoxTablesList.Location = New System.Drawing.Point(5, 47)
        Me.ComboBoxTablesList.Name = "ComboBoxTablesList"
        Me.ComboBoxTablesList.Size = New System.Drawing.Size(232, 21)
        Me.ComboBoxTablesList.TabIndex = 0
        '
        'TabPageF
        '
        Me.TabPageF.Controls.Add(Me.Panel5)
        Me.TabPageF.Controls.Add(Me.GroupBox18)
        Me.TabPageF.Controls.Add(Me.GroupBoxMarketModel)
        Me.TabPageF.Controls.Add(Me.GroupBox10)
        Me.TabPageF.Controls.Add(Me.GroupBox9)
        Me.TabPageF.Controls.Add(Me.GroupBox8)
        Me.TabPageF.Controls.Add(Me.GroupBoxFinancialInstruments)
        Me.TabPageF.Controls.Add(Me.GroupBoxCalendar)
        Me.TabPageF.Location = New System.Drawing.Point(4, 22)
        Me.TabPageF.Name = "TabPageF"
        Me.TabPageF.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageF.Size = New System.Drawing.Size(255, 732)
        Me.TabPageF.TabIndex = 2
        Me.TabPageF.Text = "F"
        Me.TabPageF.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label34)
        Me.Panel5.Controls.Add(Me.PictureBox3)
        Me.Panel5.Controls.Add(Me.TextBox3)
        Me.Panel5.Location = New System.Drawing.Point(3, 6)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(249, 76)
        Me.Panel5.TabIndex = 27
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Label34.Font = New System.Drawing.Font("Arial", 18.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(5, 6)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(121, 30)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "Financial"
        '
        'PictureBox3
        '
        Me.PictureBox3.AutoSize = True
        Me.PictureBox3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.PictureBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.PictureBox3.Location = New System.Drawing.Point(109, 48)
        Me.PictureBox3.Margin = New System.Windows.Forms.Padding(3, 3, 6, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(132, 18)
        Me.PictureBox3.TabIndex = 27
        Me.PictureBox3.Text = "T  O  O  L  B  O  X"
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.Location = New System.Drawing.Point(0, 0)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(249, 42)
        Me.TextBox3.TabIndex = 24
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.BtnFinanceConversion)
        Me.GroupBox18.Location = New System.Drawing.Point(8, 498)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(241, 56)
        Me.GroupBox18.TabIndex = 15
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Conversion Tools"
        '
        'BtnFinanceConversion
        '
        Me.BtnFinanceConversion.Location = New System.Drawing.Point(6, 19)
        Me.BtnFinanceConversion.Name = "BtnFinanceConversion"
        Me.BtnFinanceConversion.Size = New System.Drawing.Size(229, 24)
        Me.BtnFinanceConversion.TabIndex = 7
        Me.BtnFinanceConversion.Text = "Interest Rates"
        Me.BtnFinanceConversion.UseVisualStyleBackColor = True
        '
        'GroupBoxMarketModel
        '
        Me.GroupBoxMarketModel.Controls.Add(Me.BtnFinanceMarket)
        Me.GroupBoxMarketModel.Controls.Add(Me.ComboBoxFinanceMarket)
        Me.GroupBoxMarketModel.Controls.Add(Me.Label24)
        Me.GroupBoxMarketModel.Location = New System.Drawing.Point(7, 354)
        Me.GroupBoxMarketModel.Name = "GroupBoxMarketModel"
        Me.GroupBoxMarketModel.Size = New System.Drawing.Size(241, 76)
        Me.GroupBoxMarketModel.TabIndex = 13
        Me.GroupBoxMarketModel.TabStop = False
        Me.GroupBoxMarketModel.Text = "Market"
        '
        'BtnFinanceMarket
        '
        Me.BtnFinanceMarket.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.BtnFinanceMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFinanceMarket.ImageKey = "keyboard53edited16x16.png"
        Me.BtnFinanceMarket.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnFinanceMarket.Location = New System.Drawing.Point(220, 44)
        Me.BtnFinanceMarket.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnFinanceMarket.Name = "BtnFinanceMarket"
        Me.BtnFinanceMarket.Size = New System.Drawing.Size(15, 21)
        Me.BtnFinanceMarket.TabIndex = 2
        Me.BtnFinanceMarket.UseVisualStyleBackColor = True
        '
        'ComboBoxFinanceMarket
        '
        Me.ComboBoxFinanceMarket.FormattingEnabled = True
        Me.ComboBoxFinanceMarket.Items.AddRange(New Object() {"CAPM (all assets)", "APT (all assets)", "Interest rate models"})
        Me.ComboBoxFinanceMarket.Location = New System.Drawing.Point(6, 44)
        Me.ComboBoxFinanceMarket.Name = "ComboBoxFinanceMarket"
        Me.ComboBoxFinanceMarket.Size = New System.Drawing.Size(209, 21)
        Me.ComboBoxFinanceMarket.TabIndex = 1
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(9, 28)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(36, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Model"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.btnFinanceAmortizationSchedule)
        Me.GroupBox10.Location = New System.Drawing.Point(9, 436)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(240, 56)
        Me.GroupBox10.TabIndex = 12
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Financial Schedules"
        '
        'btnFinanceAmortizationSchedule
        '
        Me.btnFinanceAmortizationSchedule.Location = New System.Drawing.Point(4, 19)
        Me.btnFinanceAmortizationSchedule.Name = "btnFinanceAmortizationSchedule"
        Me.btnFinanceAmortizationSchedule.Size = New System.Drawing.Size(231, 24)
        Me.btnFinanceAmortizationSchedule.TabIndex = 6
        Me.btnFinanceAmortizationSchedule.Text = "Amortization or Accumulation"
        Me.btnFinanceAmortizationSchedule.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.ButtonYahoo)
        Me.GroupBox9.Controls.Add(Me.ButtonFinanceRealTimeQuotes)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(241, 55)
        Me.GroupBox9.TabIndex = 11
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Quotes"
        '
        'ButtonYahoo
        '
        Me.ButtonYahoo.Location = New System.Drawing.Point(6, 19)
        Me.ButtonYahoo.Name = "ButtonYahoo"
        Me.ButtonYahoo.Size = New System.Drawing.Size(110, 24)
        Me.ButtonYahoo.TabIndex = 2
        Me.ButtonYahoo.Text = "Historical"
        Me.ButtonYahoo.UseVisualStyleBackColor = True
        '
        'ButtonFinanceRealTimeQuotes
        '
        Me.ButtonFinanceRealTimeQuotes.Location = New System.Drawing.Point(125, 19)
        Me.ButtonFinanceRealTimeQuotes.Name = "ButtonFinanceRealTimeQuotes"
        Me.ButtonFinanceRealTimeQuotes.Size = New System.Drawing.Size(110, 24)
        Me.ButtonFinanceRealTimeQuotes.TabIndex = 7
        Me.ButtonFinanceRealTimeQuotes.Text = "Real Time"
        Me.ButtonFinanceRealTimeQuotes.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.ButtonMarkowitz)
        Me.GroupBox8.Controls.Add(Me.ButtonCVaR)
        Me.GroupBox8.Controls.Add(Me.ButtonBL)
        Me.GroupBox8.Location = New System.Drawing.Point(8, WM_SCROLL)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(241, 71)
        Me.GroupBox8.TabIndex = 10
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Portfolio Selection"
        '
        'ButtonMarkowitz
        '
        Me.ButtonMarkowitz.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMarkowitz.ImageKey = "markowitz1.png"
        Me.ButtonMarkowitz.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonMarkowitz.Location = New System.Drawing.Point(6, 27)
        Me.ButtonMarkowitz.Name = "ButtonMarkowitz"
        Me.ButtonMarkowitz.Size = New System.Drawing.Size(73, 27)
        Me.ButtonMarkowitz.TabIndex = 3
        Me.ButtonMarkowitz.Text = "MKWZ"
        Me.ButtonMarkowitz.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonMarkowitz.UseVisualStyleBackColor = True
        '
        'ButtonCVaR
        '
        Me.ButtonCVaR.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCVaR.ImageKey = "markowitz3.png"
        Me.ButtonCVaR.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonCVaR.Location = New System.Drawing.Point(84, 27)
        Me.ButtonCVaR.Name = "ButtonCVaR"
        Me.ButtonCVaR.Size = New System.Drawing.Size(73, 27)
        Me.ButtonCVaR.TabIndex = 5
        Me.ButtonCVaR.Text = "CVaR"
        Me.ButtonCVaR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonCVaR.UseVisualStyleBackColor = True
        '
        'ButtonBL
        '
        Me.ButtonBL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonBL.ImageKey = "markowitz2.png"
        Me.ButtonBL.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonBL.Location = New System.Drawing.Point(162, 27)
        Me.ButtonBL.Name = "ButtonBL"
        Me.ButtonBL.Size = New System.Drawing.Size(73, 27)
        Me.ButtonBL.TabIndex = 4
        Me.ButtonBL.Text = "B & L"
        Me.ButtonBL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonBL.UseMnemonic = False
        Me.ButtonBL.UseVisualStyleBackColor = True
        '
        'GroupBoxFinancialInstruments
        '
        Me.GroupBoxFinancialInstruments.Controls.Add(Me.ButtonFinanceInstrument)
        Me.GroupBoxFinancialInstruments.Controls.Add(Me.TextBoxFinanceInstrumentInvisible)
        Me.GroupBoxFinancialInstruments.Controls.Add(Me.ComboBoxFinanceInstrumentCategory)
        Me.GroupBoxFinancialInstruments.Controls.Add(Me.Label23)
        Me.GroupBoxFinancialInstruments.Controls.Add(Me.Label22)
        Me.GroupBoxFinancialInstruments.Controls.Add(Me.ComboBoxFinanceInstrument)
        Me.GroupBoxFinancialInstruments.Location = New System.Drawing.Point(8, 85)
        Me.GroupBoxFinancialInstruments.Name = "GroupBoxFinancialInstruments"
        Me.GroupBoxFinancialInstruments.Size = New System.Drawing.Size(241, 125)
        Me.GroupBoxFinancialInstruments.TabIndex = 9
        Me.GroupBoxFinancialInstruments.TabStop = False
        Me.GroupBoxFinancialInstruments.Text = "Financial Instruments"
        '
        'ButtonFinanceInstrument
        '
        Me.ButtonFinanceInstrument.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonFinanceInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFinanceInstrument.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonFinanceInstrument.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonFinanceInstrument.Location = New System.Drawing.Point(220, 86)
        Me.ButtonFinanceInstrument.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonFinanceInstrument.Name = "ButtonFinanceInstrument"
        Me.ButtonFinanceInstrument.Size = New System.Drawing.Size(15, 21)
        Me.ButtonFinanceInstrument.TabIndex = 5
        Me.ButtonFinanceInstrument.UseVisualStyleBackColor = True
        '
        'TextBoxFinanceInstrumentInvisible
        '
        Me.TextBoxFinanceInstrumentInvisible.Location = New System.Drawing.Point(183, 67)
        Me.TextBoxFinanceInstrumentInvisible.Name = "TextBoxFinanceInstrumentInvisible"
        Me.TextBoxFinanceInstrumentInvisible.Size = New System.Drawing.Size(32, 20)
        Me.TextBoxFinanceInstrumentInvisible.TabIndex = 4
        Me.TextBoxFinanceInstrumentInvisible.Visible = False
        '
        'ComboBoxFinanceInstrumentCategory
        '
        Me.ComboBoxFinanceInstrumentCategory.FormattingEnabled = True
        Me.ComboBoxFinanceInstrumentCategory.Items.AddRange(New Object() {"Options", "Futures", "Bonds"})
        Me.ComboBoxFinanceInstrumentCategory.Location = New System.Drawing.Point(6, 44)
        Me.ComboBoxFinanceInstrumentCategory.Name = "ComboBoxFinanceInstrumentCategory"
        Me.ComboBoxFinanceInstrumentCategory.Size = New System.Drawing.Size(229, 21)
        Me.ComboBoxFinanceInstrumentCategory.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(9, 27)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Category"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Instrument"
        '
        'ComboBoxFinanceInstrument
        '
        Me.ComboBoxFinanceInstrument.FormattingEnabled = True
        Me.ComboBoxFinanceInstrument.Location = New System.Drawing.Point(6, 86)
        Me.ComboBoxFinanceInstrument.Name = "ComboBoxFinanceInstrument"
        Me.ComboBoxFinanceInstrument.Size = New System.Drawing.Size(209, 21)
        Me.ComboBoxFinanceInstrument.TabIndex = 0
        '
        'GroupBoxCalendar
        '
        Me.GroupBoxCalendar.Controls.Add(Me.TextBoxFinanceCalendarInvisible)
        Me.GroupBoxCalendar.Controls.Add(Me.ButtonFinanceCalendarFunction)
        Me.GroupBoxCalendar.Controls.Add(Me.Label21)
        Me.GroupBoxCalendar.Controls.Add(Me.ComboBoxFinanceCalendarFunctions)
        Me.GroupBoxCalendar.Controls.Add(Me.ComboBoxCalendar)
        Me.GroupBoxCalendar.Controls.Add(Me.Label2)
        Me.GroupBoxCalendar.Location = New System.Drawing.Point(7, 560)
        Me.GroupBoxCalendar.Name = "GroupBoxCalendar"
        Me.GroupBoxCalendar.Size = New System.Drawing.Size(241, 121)
        Me.GroupBoxCalendar.TabIndex = 8
        Me.GroupBoxCalendar.TabStop = False
        Me.GroupBoxCalendar.Text = "Business Days Math"
        '
        'TextBoxFinanceCalendarInvisible
        '
        Me.TextBoxFinanceCalendarInvisible.Location = New System.Drawing.Point(183, 65)
        Me.TextBoxFinanceCalendarInvisible.Name = "TextBoxFinanceCalendarInvisible"
        Me.TextBoxFinanceCalendarInvisible.Size = New System.Drawing.Size(37, 20)
        Me.TextBoxFinanceCalendarInvisible.TabIndex = 5
        Me.TextBoxFinanceCalendarInvisible.Visible = False
        '
        'ButtonFinanceCalendarFunction
        '
        Me.ButtonFinanceCalendarFunction.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonFinanceCalendarFunction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonFinanceCalendarFunction.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonFinanceCalendarFunction.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonFinanceCalendarFunction.Location = New System.Drawing.Point(220, 85)
        Me.ButtonFinanceCalendarFunction.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonFinanceCalendarFunction.Name = "ButtonFinanceCalendarFunction"
        Me.ButtonFinanceCalendarFunction.Size = New System.Drawing.Size(15, 21)
        Me.ButtonFinanceCalendarFunction.TabIndex = 4
        Me.ButtonFinanceCalendarFunction.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(48, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Function"
        '
        'ComboBoxFinanceCalendarFunctions
        '
        Me.ComboBoxFinanceCalendarFunctions.FormattingEnabled = True
        Me.ComboBoxFinanceCalendarFunctions.Items.AddRange(New Object() {"BusinessDaysBetween", "BusinessDaysAfter", "IsBusinessDay", "SequenceOfBusinessDaysSince", "SequenceOfBusinessDaysBetween", "SequenceOfFirstBusinessDayInMonth", "SequenceOfFirstBusinessDayInQuarter", "SequenceOfFirstBusinessDayInYear", "SequenceOfLastBusinessDayInMonth", "SequenceOfLastBusinessDayInQuarter", "SequenceOfLastBusinessDayInYear", "SequenceOfFirstBusinessDayOnOrAfterDayN", "SequenceOfFirstBusinessDayOnOrBeforeDayN", "CalendarWeekdayHolidays"})
        Me.ComboBoxFinanceCalendarFunctions.Location = New System.Drawing.Point(5, 85)
        Me.ComboBoxFinanceCalendarFunctions.Name = "ComboBoxFinanceCalendarFunctions"
        Me.ComboBoxFinanceCalendarFunctions.Size = New System.Drawing.Size(209, 21)
        Me.ComboBoxFinanceCalendarFunctions.TabIndex = 2
        '
        'ComboBoxCalendar
        '
        Me.ComboBoxCalendar.FormattingEnabled = True
        Me.ComboBoxCalendar.Items.AddRange(New Object() {"None", "Argentina (Exchange)", "Australia", "Brazil (Exchange)", "Brazil (Settlement)", "Canada (Settlement)", "Canada (Exchange)", "China", "China (Exchange)", "Czech Republic (Exchange)", "Denmark", "Finland", "Germany (Eurex)", "Germany (Frankfurt)", "Germany (Settlement)", "Germany (Xetra)", "Hong Kong (Exchange)", "Hungary", "Iceland (Exchange)", "India (Exchange)", "Indonesia (Exchange)", "Italy (Exchange)", "Italy (Settlement)", "Japan", "Mexican (Exchange)", "New Zealand", "Norway", "Poland", "Russia (Settlement)", "Singapore (Exchange)", "Slovakia (Exchange)", "South Africa", "South Korea (Exchange)", "Sweden", "Switzerland", "Taiwan (Exchange)", "Turkey", "Ukraine (Exchange)", "United Kingdom (Exchange)", "United Kingdom (Metals)", "United Kingdom (Settlement)", "United States (Government Bond)", "United States (NERC)", "United States (NYSE)", "United States (Settlement)"})
        Me.ComboBoxCalendar.Location = New System.Drawing.Point(6, 44)
        Me.ComboBoxCalendar.Name = "ComboBoxCalendar"
        Me.ComboBoxCalendar.Size = New System.Drawing.Size(229, 21)
        Me.ComboBoxCalendar.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Calendar"
        '
        'TabPageE
        '
        Me.TabPageE.Controls.Add(Me.Panel6)
        Me.TabPageE.Controls.Add(Me.GroupBoxAnalysis)
        Me.TabPageE.Controls.Add(Me.GroupBox14)
        Me.TabPageE.Controls.Add(Me.GroupBox12)
        Me.TabPageE.Controls.Add(Me.TabControlEconometrics)
        Me.TabPageE.Location = New System.Drawing.Point(4, 22)
        Me.TabPageE.Name = "TabPageE"
        Me.TabPageE.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageE.Size = New System.Drawing.Size(255, 732)
        Me.TabPageE.TabIndex = 3
        Me.TabPageE.Text = "E"
        Me.TabPageE.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label35)
        Me.Panel6.Controls.Add(Me.PictureBox4)
        Me.Panel6.Controls.Add(Me.TextBox4)
        Me.Panel6.Location = New System.Drawing.Point(3, 6)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(249, 76)
        Me.Panel6.TabIndex = 52
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Label35.Font = New System.Drawing.Font("Arial", 18.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.White
        Me.Label35.Location = New System.Drawing.Point(5, 6)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(177, 30)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "Econometrics"
        '
        'PictureBox4
        '
        Me.PictureBox4.AutoSize = True
        Me.PictureBox4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.PictureBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.PictureBox4.Location = New System.Drawing.Point(109, 48)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(3, 3, 6, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(132, 18)
        Me.PictureBox4.TabIndex = 27
        Me.PictureBox4.Text = "T  O  O  L  B  O  X"
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.Location = New System.Drawing.Point(0, 0)
        Me.TextBox4.Multiline = True
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(249, 42)
        Me.TextBox4.TabIndex = 24
        '
        'GroupBoxAnalysis
        '
        Me.GroupBoxAnalysis.Controls.Add(Me.BtnEconometricsConfirmItem)
        Me.GroupBoxAnalysis.Controls.Add(Me.Label29)
        Me.GroupBoxAnalysis.Controls.Add(Me.Label1)
        Me.GroupBoxAnalysis.Controls.Add(Me.ComboBoxEconometricsCategory)
        Me.GroupBoxAnalysis.Controls.Add(Me.ComboBoxEconometricsItems)
        Me.GroupBoxAnalysis.Location = New System.Drawing.Point(6, 232)
        Me.GroupBoxAnalysis.Name = "GroupBoxAnalysis"
        Me.GroupBoxAnalysis.Size = New System.Drawing.Size(243, 117)
        Me.GroupBoxAnalysis.TabIndex = 51
        Me.GroupBoxAnalysis.TabStop = False
        Me.GroupBoxAnalysis.Text = "Analysis"
        '
        'BtnEconometricsConfirmItem
        '
        Me.BtnEconometricsConfirmItem.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.BtnEconometricsConfirmItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEconometricsConfirmItem.ImageKey = "keyboard53edited16x16.png"
        Me.BtnEconometricsConfirmItem.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnEconometricsConfirmItem.Location = New System.Drawing.Point(221, 88)
        Me.BtnEconometricsConfirmItem.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnEconometricsConfirmItem.Name = "BtnEconometricsConfirmItem"
        Me.BtnEconometricsConfirmItem.Size = New System.Drawing.Size(15, 21)
        Me.BtnEconometricsConfirmItem.TabIndex = 52
        Me.BtnEconometricsConfirmItem.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 69)
        Me.Label29.Margin = New System.Windows.Forms.Padding(3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(27, 13)
        Me.Label29.TabIndex = 50
        Me.Label29.Text = "Item"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Category"
        '
        'ComboBoxEconometricsCategory
        '
        Me.ComboBoxEconometricsCategory.FormattingEnabled = True
        Me.ComboBoxEconometricsCategory.Items.AddRange(New Object() {"Transformations", "Regression models", "Machine Learning", "Forecast models"})
        Me.ComboBoxEconometricsCategory.Location = New System.Drawing.Point(9, 42)
        Me.ComboBoxEconometricsCategory.Name = "ComboBoxEconometricsCategory"
        Me.ComboBoxEconometricsCategory.Size = New System.Drawing.Size(228, 21)
        Me.ComboBoxEconometricsCategory.TabIndex = 39
        '
        'ComboBoxEconometricsItems
        '
        Me.ComboBoxEconometricsItems.FormattingEnabled = True
        Me.ComboBoxEconometricsItems.Location = New System.Drawing.Point(9, 88)
        Me.ComboBoxEconometricsItems.Name = "ComboBoxEconometricsItems"
        Me.ComboBoxEconometricsItems.Size = New System.Drawing.Size(207, 21)
        Me.ComboBoxEconometricsItems.TabIndex = 40
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.LabelForecastLenght)
        Me.GroupBox14.Controls.Add(Me.LabelFinalSample)
        Me.GroupBox14.Controls.Add(Me.LabelStartSample)
        Me.GroupBox14.Controls.Add(Me.LabelTripleTaskBarPlus)
        Me.GroupBox14.Controls.Add(Me.TextBoxEconometricsInSampleMinPercentual)
        Me.GroupBox14.Controls.Add(Me.TextBoxEconometricsInSampleForecastPercentual)
        Me.GroupBox14.Controls.Add(Me.TextBoxEconometricsInSampleMaxPercentual)
        Me.GroupBox14.Controls.Add(Me.TripleTrackBarEconometrics2)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 85)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(241, 141)
        Me.GroupBox14.TabIndex = 48
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Data input"
        '
        'LabelForecastLenght
        '
        Me.LabelForecastLenght.AutoSize = True
        Me.LabelForecastLenght.Location = New System.Drawing.Point(4, 112)
        Me.LabelForecastLenght.Name = "LabelForecastLenght"
        Me.LabelForecastLenght.Size = New System.Drawing.Size(193, 13)
        Me.LabelForecastLenght.TabIndex = 47
        Me.LabelForecastLenght.Text = "Forecast lenght (%)     ..........................."
        '
        'LabelFinalSample
        '
        Me.LabelFinalSample.AutoSize = True
        Me.LabelFinalSample.Location = New System.Drawing.Point(4, 86)
        Me.LabelFinalSample.Name = "LabelFinalSample"
        Me.LabelFinalSample.Size = New System.Drawing.Size(193, 13)
        Me.LabelFinalSample.TabIndex = 46
        Me.LabelFinalSample.Text = "Final sample (%)     ................................"
        '
        'LabelStartSample
        '
        Me.LabelStartSample.AutoSize = True
        Me.LabelStartSample.Location = New System.Drawing.Point(4, 61)
        Me.LabelStartSample.Name = "LabelStartSample"
        Me.LabelStartSample.Size = New System.Drawing.Size(193, 13)
        Me.LabelStartSample.TabIndex = 45
        Me.LabelStartSample.Text = "Start sample (%)     ................................"
        '
        'LabelTripleTaskBarPlus
        '
        Me.LabelTripleTaskBarPlus.AutoSize = True
        Me.LabelTripleTaskBarPlus.Location = New System.Drawing.Point(224, 9)
        Me.LabelTripleTaskBarPlus.Name = "LabelTripleTaskBarPlus"
        Me.LabelTripleTaskBarPlus.Size = New System.Drawing.Size(13, 13)
        Me.LabelTripleTaskBarPlus.TabIndex = 38
        Me.LabelTripleTaskBarPlus.Text = "+"
        Me.LabelTripleTaskBarPlus.Visible = False
        '
        'TextBoxEconometricsInSampleMinPercentual
        '
        Me.TextBoxEconometricsInSampleMinPercentual.Location = New System.Drawing.Point(212, 53)
        Me.TextBoxEconometricsInSampleMinPercentual.Name = "TextBoxEconometricsInSampleMinPercentual"
        Me.TextBoxEconometricsInSampleMinPercentual.Size = New System.Drawing.Size(25, 20)
        Me.TextBoxEconometricsInSampleMinPercentual.TabIndex = 37
        Me.TextBoxEconometricsInSampleMinPercentual.Text = "0"
        '
        'TextBoxEconometricsInSampleForecastPercentual
        '
        Me.TextBoxEconometricsInSampleForecastPercentual.Location = New System.Drawing.Point(212, 105)
        Me.TextBoxEconometricsInSampleForecastPercentual.Name = "TextBoxEconometricsInSampleForecastPercentual"
        Me.TextBoxEconometricsInSampleForecastPercentual.Size = New System.Drawing.Size(25, 20)
        Me.TextBoxEconometricsInSampleForecastPercentual.TabIndex = 35
        Me.TextBoxEconometricsInSampleForecastPercentual.Text = "110"
        '
        'TextBoxEconometricsInSampleMaxPercentual
        '
        Me.TextBoxEconometricsInSampleMaxPercentual.Location = New System.Drawing.Point(212, 79)
        Me.TextBoxEconometricsInSampleMaxPercentual.Name = "TextBoxEconometricsInSampleMaxPercentual"
        Me.TextBoxEconometricsInSampleMaxPercentual.Size = New System.Drawing.Size(25, 20)
        Me.TextBoxEconometricsInSampleMaxPercentual.TabIndex = 34
        Me.TextBoxEconometricsInSampleMaxPercentual.Text = "100"
        '
        'TripleTrackBarEconometrics2
        '
        Me.TripleTrackBarEconometrics2.ForeColor = System.Drawing.Color.Transparent
        Me.TripleTrackBarEconometrics2.Location = New System.Drawing.Point(7, 25)
        Me.TripleTrackBarEconometrics2.Maximum = 1500
        Me.TripleTrackBarEconometrics2.Minimum = 0
        Me.TripleTrackBarEconometrics2.Name = "TripleTrackBarEconometrics2"
        Me.TripleTrackBarEconometrics2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TripleTrackBarEconometrics2.Size = New System.Drawing.Size(230, 23)
        Me.TripleTrackBarEconometrics2.SmallChange = 1
        Me.TripleTrackBarEconometrics2.TabIndex = 42
        Me.TripleTrackBarEconometrics2.ValueLeft = 0
        Me.TripleTrackBarEconometrics2.ValueMiddle = 1000
        Me.TripleTrackBarEconometrics2.ValueRight = 1100
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.BtnEconometricsRunSeriesPreview)
        Me.GroupBox12.Controls.Add(Me.btnRichTextBoxEconometricsForward)
        Me.GroupBox12.Controls.Add(Me.btnRichTextBoxEconometricsBack)
        Me.GroupBox12.Controls.Add(Me.RichTextBoxEconometrics)
        Me.GroupBox12.Controls.Add(Me.btnEconometricRunQuick)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 355)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(244, 119)
        Me.GroupBox12.TabIndex = 44
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Command window"
        '
        'BtnEconometricsRunSeriesPreview
        '
        Me.BtnEconometricsRunSeriesPreview.FlatAppearance.BorderSize = 0
        Me.BtnEconometricsRunSeriesPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnEconometricsRunSeriesPreview.ImageKey = "FindMenu.png"
        Me.BtnEconometricsRunSeriesPreview.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnEconometricsRunSeriesPreview.Location = New System.Drawing.Point(6, 25)
        Me.BtnEconometricsRunSeriesPreview.Name = "BtnEconometricsRunSeriesPreview"
        Me.BtnEconometricsRunSeriesPreview.Size = New System.Drawing.Size(25, 25)
        Me.BtnEconometricsRunSeriesPreview.TabIndex = 48
        Me.BtnEconometricsRunSeriesPreview.UseVisualStyleBackColor = True
        '
        'btnRichTextBoxEconometricsForward
        '
        Me.btnRichTextBoxEconometricsForward.Enabled = False
        Me.btnRichTextBoxEconometricsForward.FlatAppearance.BorderSize = 0
        Me.btnRichTextBoxEconometricsForward.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRichTextBoxEconometricsForward.Location = New System.Drawing.Point(54, 29)
        Me.btnRichTextBoxEconometricsForward.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.btnRichTextBoxEconometricsForward.Name = "btnRichTextBoxEconometricsForward"
        Me.btnRichTextBoxEconometricsForward.Size = New System.Drawing.Size(21, 21)
        Me.btnRichTextBoxEconometricsForward.TabIndex = 31
        Me.btnRichTextBoxEconometricsForward.Text = ">"
        Me.btnRichTextBoxEconometricsForward.UseVisualStyleBackColor = True
        '
        'btnRichTextBoxEconometricsBack
        '
        Me.btnRichTextBoxEconometricsBack.Enabled = False
        Me.btnRichTextBoxEconometricsBack.FlatAppearance.BorderSize = 0
        Me.btnRichTextBoxEconometricsBack.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRichTextBoxEconometricsBack.Location = New System.Drawing.Point(34, 29)
        Me.btnRichTextBoxEconometricsBack.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRichTextBoxEconometricsBack.Name = "btnRichTextBoxEconometricsBack"
        Me.btnRichTextBoxEconometricsBack.Size = New System.Drawing.Size(21, 21)
        Me.btnRichTextBoxEconometricsBack.TabIndex = 30
        Me.btnRichTextBoxEconometricsBack.Text = "<"
        Me.btnRichTextBoxEconometricsBack.UseVisualStyleBackColor = True
        '
        'RichTextBoxEconometrics
        '
        Me.RichTextBoxEconometrics.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBoxEconometrics.Location = New System.Drawing.Point(6, 51)
        Me.RichTextBoxEconometrics.Name = "RichTextBoxEconometrics"
        Me.RichTextBoxEconometrics.Size = New System.Drawing.Size(227, 60)
        Me.RichTextBoxEconometrics.TabIndex = 27
        Me.RichTextBoxEconometrics.Text = ""
        '
        'btnEconometricRunQuick
        '
        Me.btnEconometricRunQuick.FlatAppearance.BorderSize = 0
        Me.btnEconometricRunQuick.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEconometricRunQuick.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEconometricRunQuick.ImageKey = "play3edited.png"
        Me.btnEconometricRunQuick.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.btnEconometricRunQuick.Location = New System.Drawing.Point(208, 25)
        Me.btnEconometricRunQuick.Name = "btnEconometricRunQuick"
        Me.btnEconometricRunQuick.Size = New System.Drawing.Size(25, 25)
        Me.btnEconometricRunQuick.TabIndex = 25
        Me.btnEconometricRunQuick.UseVisualStyleBackColor = True
        '
        'TabControlEconometrics
        '
        Me.TabControlEconometrics.Controls.Add(Me.TabPage6)
        Me.TabControlEconometrics.Controls.Add(Me.TabPage7)
        Me.TabControlEconometrics.Controls.Add(Me.TabPage8)
        Me.TabControlEconometrics.Controls.Add(Me.TabPage9)
        Me.TabControlEconometrics.Controls.Add(Me.TabPage10)
        Me.TabControlEconometrics.Controls.Add(Me.TabPage12)
        Me.TabControlEconometrics.Controls.Add(Me.TabPage11)
        Me.TabControlEconometrics.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.TabControlEconometrics.Location = New System.Drawing.Point(9, 480)
        Me.TabControlEconometrics.Multiline = True
        Me.TabControlEconometrics.Name = "TabControlEconometrics"
        Me.TabControlEconometrics.SelectedIndex = 0
        Me.TabControlEconometrics.ShowToolTips = True
        Me.TabControlEconometrics.Size = New System.Drawing.Size(240, 226)
        Me.TabControlEconometrics.TabIndex = 24
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.ChartEconometricsLine)
        Me.TabPage6.ImageKey = "econometricsforecastandpredicted.png"
        Me.TabPage6.Location = New System.Drawing.Point(4, 42)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(232, 180)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.ToolTipText = "Line chart of actual, predicted and residuals"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'ChartEconometricsLine
        '
        ChartArea1.Name = "ChartArea1"
        Me.ChartEconometricsLine.ChartAreas.Add(ChartArea1)
        Me.ChartEconometricsLine.ContextMenuStrip = Me.ContextMenuStripEconometricsLine
        Me.ChartEconometricsLine.Location = New System.Drawing.Point(0, 0)
        Me.ChartEconometricsLine.Margin = New System.Windows.Forms.Padding(0)
        Me.ChartEconometricsLine.Name = "ChartEconometricsLine"
        Me.ChartEconometricsLine.Size = New System.Drawing.Size(234, 180)
        Me.ChartEconometricsLine.TabIndex = 8
        Me.ChartEconometricsLine.Text = "Chart1"
        Title1.Name = "Title1"
        Me.ChartEconometricsLine.Titles.Add(Title1)
        '
        'ContextMenuStripEconometricsLine
        '
        Me.ContextMenuStripEconometricsLine.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4})
        Me.ContextMenuStripEconometricsLine.Name = "ContextMenuStripEconometricsBoxPlot"
        Me.ContextMenuStripEconometricsLine.Size = New System.Drawing.Size(96, 26)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripEconometricsLineYP, Me.ToolStripEconometricsLineyi, Me.ToolStripEconometricsLinepi, Me.ToolStripEconometricslineei, Me.ToolStripEconometricslineyo, Me.ToolStripEconometricsLinepo, Me.ToolStripEconometricslineeo})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem4.Text = "Plot"
        '
        'ToolStripEconometricsLineYP
        '
        Me.ToolStripEconometricsLineYP.Name = "ToolStripEconometricsLineYP"
        Me.ToolStripEconometricsLineYP.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsLineYP.Text = "Actual and predicted"
        '
        'ToolStripEconometricsLineyi
        '
        Me.ToolStripEconometricsLineyi.Name = "ToolStripEconometricsLineyi"
        Me.ToolStripEconometricsLineyi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsLineyi.Text = "Actual (in sample)"
        '
        'ToolStripEconometricsLinepi
        '
        Me.ToolStripEconometricsLinepi.Name = "ToolStripEconometricsLinepi"
        Me.ToolStripEconometricsLinepi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsLinepi.Text = "Predicted (in sample)"
        '
        'ToolStripEconometricslineei
        '
        Me.ToolStripEconometricslineei.Name = "ToolStripEconometricslineei"
        Me.ToolStripEconometricslineei.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricslineei.Text = "Residual (in sample)"
        '
        'ToolStripEconometricslineyo
        '
        Me.ToolStripEconometricslineyo.Name = "ToolStripEconometricslineyo"
        Me.ToolStripEconometricslineyo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricslineyo.Text = "Actual (out of sample)"
        '
        'ToolStripEconometricsLinepo
        '
        Me.ToolStripEconometricsLinepo.Name = "ToolStripEconometricsLinepo"
        Me.ToolStripEconometricsLinepo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsLinepo.Text = "Predicted (out of sample)"
        '
        'ToolStripEconometricslineeo
        '
        Me.ToolStripEconometricslineeo.Name = "ToolStripEconometricslineeo"
        Me.ToolStripEconometricslineeo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricslineeo.Text = "Residual (out of sample)"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.ChartEconometricsHistogram)
        Me.TabPage7.ImageIndex = 17
        Me.TabPage7.Location = New System.Drawing.Point(4, 42)
        Me.TabPage7.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(232, 180)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.ToolTipText = "Density plot of actual, predicted and residuals"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'ChartEconometricsHistogram
        '
        ChartArea2.Name = "ChartArea1"
        Me.ChartEconometricsHistogram.ChartAreas.Add(ChartArea2)
        Me.ChartEconometricsHistogram.ContextMenuStrip = Me.ContextMenuStripEconometricsHistogram
        Me.ChartEconometricsHistogram.Location = New System.Drawing.Point(0, 0)
        Me.ChartEconometricsHistogram.Name = "ChartEconometricsHistogram"
        Me.ChartEconometricsHistogram.Size = New System.Drawing.Size(229, 180)
        Me.ChartEconometricsHistogram.TabIndex = 9
        Me.ChartEconometricsHistogram.Text = "Chart1"
        Title2.Name = "Title1"
        Me.ChartEconometricsHistogram.Titles.Add(Title2)
        '
        'ContextMenuStripEconometricsHistogram
        '
        Me.ContextMenuStripEconometricsHistogram.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.DistributionToolStripMenuItem})
        Me.ContextMenuStripEconometricsHistogram.Name = "ContextMenuStripEconometricsBoxPlot"
        Me.ContextMenuStripEconometricsHistogram.Size = New System.Drawing.Size(161, 48)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripEconometricsHistogramyi, Me.ToolStripEconometricsHistogrampi, Me.ToolStripEconometricsHistogramei, Me.ToolStripEconometricsHistogramyo, Me.ToolStripEconometricsHistogrampo, Me.ToolStripEconometricsHistogrameo})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem2.Text = "Plot"
        '
        'ToolStripEconometricsHistogramyi
        '
        Me.ToolStripEconometricsHistogramyi.Name = "ToolStripEconometricsHistogramyi"
        Me.ToolStripEconometricsHistogramyi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsHistogramyi.Text = "Actual (in sample)"
        '
        'ToolStripEconometricsHistogrampi
        '
        Me.ToolStripEconometricsHistogrampi.Name = "ToolStripEconometricsHistogrampi"
        Me.ToolStripEconometricsHistogrampi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsHistogrampi.Text = "Predicted (in sample)"
        '
        'ToolStripEconometricsHistogramei
        '
        Me.ToolStripEconometricsHistogramei.Name = "ToolStripEconometricsHistogramei"
        Me.ToolStripEconometricsHistogramei.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsHistogramei.Text = "Residual (in sample)"
        '
        'ToolStripEconometricsHistogramyo
        '
        Me.ToolStripEconometricsHistogramyo.Name = "ToolStripEconometricsHistogramyo"
        Me.ToolStripEconometricsHistogramyo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsHistogramyo.Text = "Actual (out of sample)"
        '
        'ToolStripEconometricsHistogrampo
        '
        Me.ToolStripEconometricsHistogrampo.Name = "ToolStripEconometricsHistogrampo"
        Me.ToolStripEconometricsHistogrampo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsHistogrampo.Text = "Predicted (out of sample)"
        '
        'ToolStripEconometricsHistogrameo
        '
        Me.ToolStripEconometricsHistogrameo.Name = "ToolStripEconometricsHistogrameo"
        Me.ToolStripEconometricsHistogrameo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsHistogrameo.Text = "Residual (out of sample)"
        '
        'DistributionToolStripMenuItem
        '
        Me.DistributionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripEconometricsDistributionsComboBox})
        Me.DistributionToolStripMenuItem.Name = "DistributionToolStripMenuItem"
        Me.DistributionToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DistributionToolStripMenuItem.Text = "Fit distribution..."
        '
        'ToolStripEconometricsDistributionsComboBox
        '
        Me.ToolStripEconometricsDistributionsComboBox.Items.AddRange(New Object() {"None", "Beta", "Binomial", "Burr", "Cauchy", "Chi Squared", "Erlang", "Exponential", "F", "Gamma", "Generalized Pareto", "Geometric", "Gumbel", "Hyperbolic", "Inverse Burr", "Inverse Gamma", "Inverse Gaussian", "Inverse Pareto", "Laplace", "Logarithmic", "Logistic", "Loglogistic", "Lognormal", "Maxwell", "Negative Binomial", "Normal", "Normal Inverse Gaussian", "Paralogistic", "Pareto", "Pert", "Poisson", "Rayleigh", "Standard Normal", "Transformed Beta", "Transformed Gamma", "Triangular", "TStudent", "TStudent Generalized", "TStudent Standardized", "Uniform", "Wald", "Weibull"})
        Me.ToolStripEconometricsDistributionsComboBox.Name = "ToolStripEconometricsDistributionsComboBox"
        Me.ToolStripEconometricsDistributionsComboBox.Size = New System.Drawing.Size(121, 23)
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.ChartEconometricsCorrelogram)
        Me.TabPage8.ImageKey = "econometricscorrelogram.png"
        Me.TabPage8.Location = New System.Drawing.Point(4, 42)
        Me.TabPage8.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(232, 180)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.ToolTipText = "Correlogram of actual, predicted and residuals"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'ChartEconometricsCorrelogram
        '
        ChartArea3.Name = "ChartArea1"
        Me.ChartEconometricsCorrelogram.ChartAreas.Add(ChartArea3)
        Me.ChartEconometricsCorrelogram.ContextMenuStrip = Me.ContextMenuStripEconometricsCorrelogram
        Me.ChartEconometricsCorrelogram.Location = New System.Drawing.Point(0, 1)
        Me.ChartEconometricsCorrelogram.Name = "ChartEconometricsCorrelogram"
        Me.ChartEconometricsCorrelogram.Size = New System.Drawing.Size(229, 179)
        Me.ChartEconometricsCorrelogram.TabIndex = 10
        Me.ChartEconometricsCorrelogram.Text = "Chart1"
        Title3.Name = "Title1"
        Me.ChartEconometricsCorrelogram.Titles.Add(Title3)
        '
        'ContextMenuStripEconometricsCorrelogram
        '
        Me.ContextMenuStripEconometricsCorrelogram.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.ContextMenuStripEconometricsCorrelogram.Name = "ContextMenuStripEconometricsBoxPlot"
        Me.ContextMenuStripEconometricsCorrelogram.Size = New System.Drawing.Size(96, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripEconometricsCorrelogramyi, Me.ToolStripEconometricsCorrelogrampi, Me.ToolStripEconometricsCorrelogramei, Me.ToolStripEconometricsCorrelogramyo, Me.ToolStripEconometricsCorrelogrampo, Me.ToolStripEconometricsCorrelogrameo})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripMenuItem1.Text = "Plot"
        '
        'ToolStripEconometricsCorrelogramyi
        '
        Me.ToolStripEconometricsCorrelogramyi.Name = "ToolStripEconometricsCorrelogramyi"
        Me.ToolStripEconometricsCorrelogramyi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsCorrelogramyi.Text = "Actual (in sample)"
        '
        'ToolStripEconometricsCorrelogrampi
        '
        Me.ToolStripEconometricsCorrelogrampi.Name = "ToolStripEconometricsCorrelogrampi"
        Me.ToolStripEconometricsCorrelogrampi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsCorrelogrampi.Text = "Predicted (in sample)"
        '
        'ToolStripEconometricsCorrelogramei
        '
        Me.ToolStripEconometricsCorrelogramei.Name = "ToolStripEconometricsCorrelogramei"
        Me.ToolStripEconometricsCorrelogramei.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsCorrelogramei.Text = "Residual (in sample)"
        '
        'ToolStripEconometricsCorrelogramyo
        '
        Me.ToolStripEconometricsCorrelogramyo.Name = "ToolStripEconometricsCorrelogramyo"
        Me.ToolStripEconometricsCorrelogramyo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsCorrelogramyo.Text = "Actual (out of sample)"
        '
        'ToolStripEconometricsCorrelogrampo
        '
        Me.ToolStripEconometricsCorrelogrampo.Name = "ToolStripEconometricsCorrelogrampo"
        Me.ToolStripEconometricsCorrelogrampo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsCorrelogrampo.Text = "Predicted (out of sample)"
        '
        'ToolStripEconometricsCorrelogrameo
        '
        Me.ToolStripEconometricsCorrelogrameo.Name = "ToolStripEconometricsCorrelogrameo"
        Me.ToolStripEconometricsCorrelogrameo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsCorrelogrameo.Text = "Residual (out of sample)"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.ChartEconometricsBoxPlot)
        Me.TabPage9.ImageKey = "econometricsboxplot.png"
        Me.TabPage9.Location = New System.Drawing.Point(4, 42)
        Me.TabPage9.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(232, 180)
        Me.TabPage9.TabIndex = 3
        Me.TabPage9.ToolTipText = "Box plot of actual, predicted and residuals"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'ChartEconometricsBoxPlot
        '
        ChartArea4.Name = "ChartArea1"
        Me.ChartEconometricsBoxPlot.ChartAreas.Add(ChartArea4)
        Me.ChartEconometricsBoxPlot.ContextMenuStrip = Me.ContextMenuStripEconometricsBoxPlot
        Me.ChartEconometricsBoxPlot.Location = New System.Drawing.Point(0, 3)
        Me.ChartEconometricsBoxPlot.Name = "ChartEconometricsBoxPlot"
        Me.ChartEconometricsBoxPlot.Size = New System.Drawing.Size(229, 177)
        Me.ChartEconometricsBoxPlot.TabIndex = 11
        Me.ChartEconometricsBoxPlot.Text = "Chart1"
        Title4.Name = "Title1"
        Me.ChartEconometricsBoxPlot.Titles.Add(Title4)
        '
        'ContextMenuStripEconometricsBoxPlot
        '
        Me.ContextMenuStripEconometricsBoxPlot.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemEconometricsSeasonality, Me.PlotToolStripMenuItem})
        Me.ContextMenuStripEconometricsBoxPlot.Name = "ContextMenuStripEconometricsBoxPlot"
        Me.ContextMenuStripEconometricsBoxPlot.Size = New System.Drawing.Size(161, 48)
        '
        'ToolStripMenuItemEconometricsSeasonality
        '
        Me.ToolStripMenuItemEconometricsSeasonality.Name = "ToolStripMenuItemEconometricsSeasonality"
        Me.ToolStripMenuItemEconometricsSeasonality.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItemEconometricsSeasonality.Text = "Set seasonality..."
        '
        'PlotToolStripMenuItem
        '
        Me.PlotToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripEconometricsBoxPlotyi, Me.ToolStripEconometricsBoxPlotpi, Me.ToolStripEconometricsBoxPlotEi, Me.ToolStripEconometricsBoxPlotyo, Me.ToolStripEconometricsBoxPlotpo, Me.ToolStripEconometricsBoxPloteo})
        Me.PlotToolStripMenuItem.Name = "PlotToolStripMenuItem"
        Me.PlotToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PlotToolStripMenuItem.Text = "Plot"
        '
        'ToolStripEconometricsBoxPlotyi
        '
        Me.ToolStripEconometricsBoxPlotyi.Name = "ToolStripEconometricsBoxPlotyi"
        Me.ToolStripEconometricsBoxPlotyi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsBoxPlotyi.Text = "Actual (in sample)"
        '
        'ToolStripEconometricsBoxPlotpi
        '
        Me.ToolStripEconometricsBoxPlotpi.Name = "ToolStripEconometricsBoxPlotpi"
        Me.ToolStripEconometricsBoxPlotpi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsBoxPlotpi.Text = "Predicted (in sample)"
        '
        'ToolStripEconometricsBoxPlotEi
        '
        Me.ToolStripEconometricsBoxPlotEi.Name = "ToolStripEconometricsBoxPlotEi"
        Me.ToolStripEconometricsBoxPlotEi.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsBoxPlotEi.Text = "Residual (in sample)"
        '
        'ToolStripEconometricsBoxPlotyo
        '
        Me.ToolStripEconometricsBoxPlotyo.Name = "ToolStripEconometricsBoxPlotyo"
        Me.ToolStripEconometricsBoxPlotyo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsBoxPlotyo.Text = "Actual (out of sample)"
        '
        'ToolStripEconometricsBoxPlotpo
        '
        Me.ToolStripEconometricsBoxPlotpo.Name = "ToolStripEconometricsBoxPlotpo"
        Me.ToolStripEconometricsBoxPlotpo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsBoxPlotpo.Text = "Predicted (out of sample)"
        '
        'ToolStripEconometricsBoxPloteo
        '
        Me.ToolStripEconometricsBoxPloteo.Name = "ToolStripEconometricsBoxPloteo"
        Me.ToolStripEconometricsBoxPloteo.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripEconometricsBoxPloteo.Text = "Residual (out of sample)"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.DataGridViewEconometricsSummary)
        Me.TabPage10.ImageKey = "tablesummary.png"
        Me.TabPage10.Location = New System.Drawing.Point(4, 42)
        Me.TabPage10.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(232, 180)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.ToolTipText = "Summary statistics of actual, predicted and residuals"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'DataGridViewEconometricsSummary
        '
        Me.DataGridViewEconometricsSummary.AllowUserToAddRows = False
        Me.DataGridViewEconometricsSummary.AllowUserToDeleteRows = False
        Me.DataGridViewEconometricsSummary.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridViewEconometricsSummary.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEconometricsSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewEconometricsSummary.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewEconometricsSummary.Name = "DataGridViewEconometricsSummary"
        Me.DataGridViewEconometricsSummary.ReadOnly = True
        Me.DataGridViewEconometricsSummary.RowHeadersWidth = 10
        Me.DataGridViewEconometricsSummary.Size = New System.Drawing.Size(232, 180)
        Me.DataGridViewEconometricsSummary.TabIndex = 0
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.DataGridViewEconometricsModelTable)
        Me.TabPage12.ImageKey = "econometricsmodel.png"
        Me.TabPage12.Location = New System.Drawing.Point(4, 42)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(232, 180)
        Me.TabPage12.TabIndex = 6
        Me.TabPage12.ToolTipText = "Model estimation"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'DataGridViewEconometricsModelTable
        '
        Me.DataGridViewEconometricsModelTable.AllowUserToAddRows = False
        Me.DataGridViewEconometricsModelTable.AllowUserToDeleteRows = False
        Me.DataGridViewEconometricsModelTable.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridViewEconometricsModelTable.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DataGridViewEconometricsModelTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEconometricsModelTable.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.DataGridViewEconometricsModelTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewEconometricsModelTable.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewEconometricsModelTable.Name = "DataGridViewEconometricsModelTable"
        Me.DataGridViewEconometricsModelTable.ReadOnly = True
        Me.DataGridViewEconometricsModelTable.RowHeadersWidth = 10
        Me.DataGridViewEconometricsModelTable.Size = New System.Drawing.Size(226, 174)
        Me.DataGridViewEconometricsModelTable.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column1.HeaderText = ""
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Width = 19
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle20
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Width = 19
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle21
        Me.Column3.HeaderText = ""
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 19
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle22
        Me.Column4.HeaderText = ""
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.Width = 19
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column5.HeaderText = ""
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Width = 19
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.DataGridViewEconometricModelComparison)
        Me.TabPage11.ImageKey = "econometricsmodelcomparison.png"
        Me.TabPage11.Location = New System.Drawing.Point(4, 42)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(232, 180)
        Me.TabPage11.TabIndex = 5
        Me.TabPage11.ToolTipText = "Historical results"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'DataGridViewEconometricModelComparison
        '
        Me.DataGridViewEconometricModelComparison.AllowUserToAddRows = False
        Me.DataGridViewEconometricModelComparison.AllowUserToOrderColumns = True
        Me.DataGridViewEconometricModelComparison.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridViewEconometricModelComparison.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEconometricModelComparison.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Command, Me.Time, Me.Names, Me.MAD, Me.MAPE, Me.RMSE, Me.Rsquared, Me.AdjRsquared, Me.AIC, Me.CorrectedAIC, Me.BIC, Me.HQIC, Me.PvalueFStat, Me.MaxPValueparameters, Me.Numberofparameters, Me.Stddevresiduals})
        Me.DataGridViewEconometricModelComparison.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewEconometricModelComparison.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewEconometricModelComparison.Name = "DataGridViewEconometricModelComparison"
        Me.DataGridViewEconometricModelComparison.ReadOnly = True
        Me.DataGridViewEconometricModelComparison.RowHeadersWidth = 10
        Me.DataGridViewEconometricModelComparison.Size = New System.Drawing.Size(226, 174)
        Me.DataGridViewEconometricModelComparison.TabIndex = 1
        '
        'Command
        '
        Me.Command.HeaderText = "Command"
        Me.Command.Name = "Command"
        Me.Command.ReadOnly = True
        Me.Command.Width = 79
        '
        'Time
        '
        Me.Time.HeaderText = "Time"
        Me.Time.Name = "Time"
        Me.Time.ReadOnly = True
        Me.Time.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Time.Width = 55
        '
        'Names
        '
        Me.Names.HeaderText = "Names"
        Me.Names.Name = "Names"
        Me.Names.ReadOnly = True
        Me.Names.Width = 65
        '
        'MAD
        '
        Me.MAD.HeaderText = "MAD"
        Me.MAD.Name = "MAD"
        Me.MAD.ReadOnly = True
        Me.MAD.ToolTipText = "Forecast mean absolute deviation (out of sample)"
        Me.MAD.Width = 56
        '
        'MAPE
        '
        Me.MAPE.HeaderText = "MAPE"
        Me.MAPE.Name = "MAPE"
        Me.MAPE.ReadOnly = True
        Me.MAPE.ToolTipText = "Forecast mean absolute percent error (out of sample)"
        Me.MAPE.Width = 62
        '
        'RMSE
        '
        Me.RMSE.HeaderText = "RMSE"
        Me.RMSE.Name = "RMSE"
        Me.RMSE.ReadOnly = True
        Me.RMSE.ToolTipText = "Forecast root of mean square error (out of sample)"
        Me.RMSE.Width = 63
        '
        'Rsquared
        '
        Me.Rsquared.HeaderText = "R-squared"
        Me.Rsquared.Name = "Rsquared"
        Me.Rsquared.ReadOnly = True
        Me.Rsquared.Width = 81
        '
        'AdjRsquared
        '
        Me.AdjRsquared.HeaderText = "Adj R-squared"
        Me.AdjRsquared.Name = "AdjRsquared"
        Me.AdjRsquared.ReadOnly = True
        Me.AdjRsquared.Width = 91
        '
        'AIC
        '
        Me.AIC.HeaderText = "AIC"
        Me.AIC.Name = "AIC"
        Me.AIC.ReadOnly = True
        Me.AIC.Width = 49
        '
        'CorrectedAIC
        '
        Me.CorrectedAIC.HeaderText = "Corrected AIC"
        Me.CorrectedAIC.Name = "CorrectedAIC"
        Me.CorrectedAIC.ReadOnly = True
        Me.CorrectedAIC.Width = 90
        '
        'BIC
        '
        Me.BIC.HeaderText = "BIC"
        Me.BIC.Name = "BIC"
        Me.BIC.ReadOnly = True
        Me.BIC.Width = 49
        '
        'HQIC
        '
        Me.HQIC.HeaderText = "HQIC"
        Me.HQIC.Name = "HQIC"
        Me.HQIC.ReadOnly = True
        Me.HQIC.Width = 58
        '
        'PvalueFStat
        '
        Me.PvalueFStat.HeaderText = "P-value FStat"
        Me.PvalueFStat.Name = "PvalueFStat"
        Me.PvalueFStat.ReadOnly = True
        Me.PvalueFStat.Width = 88
        '
        'MaxPValueparameters
        '
        Me.MaxPValueparameters.HeaderText = "Max P-Value parameters"
        Me.MaxPValueparameters.Name = "MaxPValueparameters"
        Me.MaxPValueparameters.ReadOnly = True
        Me.MaxPValueparameters.Width = 134
        '
        'Numberofparameters
        '
        Me.Numberofparameters.HeaderText = "Number of parameters"
        Me.Numberofparameters.Name = "Numberofparameters"
        Me.Numberofparameters.ReadOnly = True
        Me.Numberofparameters.Width = 124
        '
        'Stddevresiduals
        '
        Me.Stddevresiduals.HeaderText = "Std. dev. residuals"
        Me.Stddevresiduals.Name = "Stddevresiduals"
        Me.Stddevresiduals.ReadOnly = True
        Me.Stddevresiduals.Width = 109
        '
        'TabPagePlus
        '
        Me.TabPagePlus.Controls.Add(Me.Panel7)
        Me.TabPagePlus.Controls.Add(Me.GroupBox13)
        Me.TabPagePlus.Controls.Add(Me.TabControlGeneralSensitivity)
        Me.TabPagePlus.Controls.Add(Me.GroupBoxMatrix)
        Me.TabPagePlus.Controls.Add(Me.GroupBoxMathColors)
        Me.TabPagePlus.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePlus.Name = "TabPagePlus"
        Me.TabPagePlus.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePlus.Size = New System.Drawing.Size(255, 732)
        Me.TabPagePlus.TabIndex = 4
        Me.TabPagePlus.Text = "+"
        Me.TabPagePlus.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Label36)
        Me.Panel7.Controls.Add(Me.PictureBox5)
        Me.Panel7.Controls.Add(Me.TextBox5)
        Me.Panel7.Location = New System.Drawing.Point(3, 6)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(249, 76)
        Me.Panel7.TabIndex = 27
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.Label36.Font = New System.Drawing.Font("Arial", 18.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.ForeColor = System.Drawing.Color.White
        Me.Label36.Location = New System.Drawing.Point(5, 6)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(106, 30)
        Me.Label36.TabIndex = 29
        Me.Label36.Text = "General"
        '
        'PictureBox5
        '
        Me.PictureBox5.AutoSize = True
        Me.PictureBox5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.PictureBox5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.PictureBox5.Location = New System.Drawing.Point(109, 48)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(3, 3, 6, 0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(132, 18)
        Me.PictureBox5.TabIndex = 27
        Me.PictureBox5.Text = "T  O  O  L  B  O  X"
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(70, Byte), Integer))
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.Location = New System.Drawing.Point(0, 0)
        Me.TextBox5.Multiline = True
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(249, 42)
        Me.TextBox5.TabIndex = 24
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.ButtonGeneralIntegral)
        Me.GroupBox13.Controls.Add(Me.ButtonGeneralSensitivityJacobian)
        Me.GroupBox13.Controls.Add(Me.ButtonGeneralRunSensitivityAnalisys)
        Me.GroupBox13.Location = New System.Drawing.Point(9, 424)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(238, 51)
        Me.GroupBox13.TabIndex = 15
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Sensitivity analysis"
        '
        'ButtonGeneralIntegral
        '
        Me.ButtonGeneralIntegral.Location = New System.Drawing.Point(158, 21)
        Me.ButtonGeneralIntegral.Name = "ButtonGeneralIntegral"
        Me.ButtonGeneralIntegral.Size = New System.Drawing.Size(75, 23)
        Me.ButtonGeneralIntegral.TabIndex = 13
        Me.ButtonGeneralIntegral.Text = "Integrate"
        Me.ButtonGeneralIntegral.UseVisualStyleBackColor = True
        '
        'ButtonGeneralSensitivityJacobian
        '
        Me.ButtonGeneralSensitivityJacobian.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonGeneralSensitivityJacobian.ImageKey = "functiondf.png"
        Me.ButtonGeneralSensitivityJacobian.Location = New System.Drawing.Point(82, 21)
        Me.ButtonGeneralSensitivityJacobian.Name = "ButtonGeneralSensitivityJacobian"
        Me.ButtonGeneralSensitivityJacobian.Size = New System.Drawing.Size(75, 23)
        Me.ButtonGeneralSensitivityJacobian.TabIndex = 12
        Me.ButtonGeneralSensitivityJacobian.Text = "Sensitivity"
        Me.ButtonGeneralSensitivityJacobian.UseVisualStyleBackColor = True
        '
        'ButtonGeneralRunSensitivityAnalisys
        '
        Me.ButtonGeneralRunSensitivityAnalisys.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonGeneralRunSensitivityAnalisys.ImageKey = "function.png"
        Me.ButtonGeneralRunSensitivityAnalisys.Location = New System.Drawing.Point(6, 21)
        Me.ButtonGeneralRunSensitivityAnalisys.Name = "ButtonGeneralRunSensitivityAnalisys"
        Me.ButtonGeneralRunSensitivityAnalisys.Size = New System.Drawing.Size(75, 23)
        Me.ButtonGeneralRunSensitivityAnalisys.TabIndex = 10
        Me.ButtonGeneralRunSensitivityAnalisys.Text = "Level curve"
        Me.ButtonGeneralRunSensitivityAnalisys.UseVisualStyleBackColor = True
        '
        'TabControlGeneralSensitivity
        '
        Me.TabControlGeneralSensitivity.Controls.Add(Me.TabPageLevelCurve)
        Me.TabControlGeneralSensitivity.Controls.Add(Me.TabPageSensitivity)
        Me.TabControlGeneralSensitivity.Controls.Add(Me.TabPageIntegral)
        Me.TabControlGeneralSensitivity.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.TabControlGeneralSensitivity.Location = New System.Drawing.Point(8, 481)
        Me.TabControlGeneralSensitivity.Name = "TabControlGeneralSensitivity"
        Me.TabControlGeneralSensitivity.SelectedIndex = 0
        Me.TabControlGeneralSensitivity.ShowToolTips = True
        Me.TabControlGeneralSensitivity.Size = New System.Drawing.Size(238, 245)
        Me.TabControlGeneralSensitivity.TabIndex = 13
        '
        'TabPageLevelCurve
        '
        Me.TabPageLevelCurve.Controls.Add(Me.ChartGeneralSensitivityAnalisys)
        Me.TabPageLevelCurve.ImageKey = "FunctionInsertVisio16.png"
        Me.TabPageLevelCurve.Location = New System.Drawing.Point(4, 23)
        Me.TabPageLevelCurve.Name = "TabPageLevelCurve"
        Me.TabPageLevelCurve.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLevelCurve.Size = New System.Drawing.Size(230, 218)
        Me.TabPageLevelCurve.TabIndex = 0
        Me.TabPageLevelCurve.ToolTipText = "Function level curve"
        Me.TabPageLevelCurve.UseVisualStyleBackColor = True
        '
        'ChartGeneralSensitivityAnalisys
        '
        ChartArea5.Name = "ChartArea1"
        Me.ChartGeneralSensitivityAnalisys.ChartAreas.Add(ChartArea5)
        Me.ChartGeneralSensitivityAnalisys.Location = New System.Drawing.Point(7, 6)
        Me.ChartGeneralSensitivityAnalisys.Name = "ChartGeneralSensitivityAnalisys"
        Me.ChartGeneralSensitivityAnalisys.Size = New System.Drawing.Size(213, 181)
        Me.ChartGeneralSensitivityAnalisys.TabIndex = 9
        Me.ChartGeneralSensitivityAnalisys.Text = "Chart1"
        Title5.Name = "Title1"
        Me.ChartGeneralSensitivityAnalisys.Titles.Add(Title5)
        '
        'TabPageSensitivity
        '
        Me.TabPageSensitivity.Controls.Add(Me.DataGridViewGenericJacobian)
        Me.TabPageSensitivity.ImageKey = "sensitivity.png"
        Me.TabPageSensitivity.Location = New System.Drawing.Point(4, 23)
        Me.TabPageSensitivity.Name = "TabPageSensitivity"
        Me.TabPageSensitivity.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSensitivity.Size = New System.Drawing.Size(230, 218)
        Me.TabPageSensitivity.TabIndex = 1
        Me.TabPageSensitivity.ToolTipText = "Sensitivity analysis"
        Me.TabPageSensitivity.UseVisualStyleBackColor = True
        '
        'DataGridViewGenericJacobian
        '
        Me.DataGridViewGenericJacobian.AllowUserToOrderColumns = True
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridViewGenericJacobian.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewGenericJacobian.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewGenericJacobian.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Cells, Me.Unit, Me.Percent10, Me.FirstDerivative, Me.SecondDerivative})
        Me.DataGridViewGenericJacobian.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewGenericJacobian.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewGenericJacobian.Name = "DataGridViewGenericJacobian"
        Me.DataGridViewGenericJacobian.RowHeadersWidth = 10
        Me.DataGridViewGenericJacobian.Size = New System.Drawing.Size(224, 212)
        Me.DataGridViewGenericJacobian.TabIndex = 0
        '
        'Cells
        '
        Me.Cells.HeaderText = "Cell"
        Me.Cells.Name = "Cells"
        '
        'Unit
        '
        Me.Unit.HeaderText = "Unit increase impact"
        Me.Unit.Name = "Unit"
        '
        'Percent10
        '
        Me.Percent10.HeaderText = "10% increase impact"
        Me.Percent10.Name = "Percent10"
        '
        'FirstDerivative
        '
        DataGridViewCellStyle8.NullValue = Nothing
        Me.FirstDerivative.DefaultCellStyle = DataGridViewCellStyle8
        Me.FirstDerivative.HeaderText = "First derivative"
        Me.FirstDerivative.Name = "FirstDerivative"
        '
        'SecondDerivative
        '
        Me.SecondDerivative.HeaderText = "Second derivative"
        Me.SecondDerivative.Name = "SecondDerivative"
        '
        'TabPageIntegral
        '
        Me.TabPageIntegral.Controls.Add(Me.DataGridViewGeneralIntegral)
        Me.TabPageIntegral.ImageKey = "EquationIntegralGallery.png"
        Me.TabPageIntegral.Location = New System.Drawing.Point(4, 23)
        Me.TabPageIntegral.Name = "TabPageIntegral"
        Me.TabPageIntegral.Size = New System.Drawing.Size(230, 218)
        Me.TabPageIntegral.TabIndex = 2
        Me.TabPageIntegral.ToolTipText = "Numerical integration"
        Me.TabPageIntegral.UseVisualStyleBackColor = True
        '
        'DataGridViewGeneralIntegral
        '
        Me.DataGridViewGeneralIntegral.AllowUserToAddRows = False
        Me.DataGridViewGeneralIntegral.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewGeneralIntegral.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Columnfx, Me.Columnx, Me.Columnfrom, Me.Columnto, Me.ColumnIntegralValue})
        Me.DataGridViewGeneralIntegral.Location = New System.Drawing.Point(3, 3)
        Me.DataGridViewGeneralIntegral.Name = "DataGridViewGeneralIntegral"
        Me.DataGridViewGeneralIntegral.RowHeadersWidth = 10
        Me.DataGridViewGeneralIntegral.Size = New System.Drawing.Size(220, 206)
        Me.DataGridViewGeneralIntegral.TabIndex = 11
        '
        'Columnfx
        '
        Me.Columnfx.HeaderText = "fx"
        Me.Columnfx.Name = "Columnfx"
        '
        'Columnx
        '
        Me.Columnx.HeaderText = "x"
        Me.Columnx.Name = "Columnx"
        '
        'Columnfrom
        '
        Me.Columnfrom.HeaderText = "from"
        Me.Columnfrom.Name = "Columnfrom"
        '
        'Columnto
        '
        Me.Columnto.HeaderText = "to"
        Me.Columnto.Name = "Columnto"
        '
        'ColumnIntegralValue
        '
        Me.ColumnIntegralValue.HeaderText = "Integral value"
        Me.ColumnIntegralValue.Name = "ColumnIntegralValue"
        '
        'GroupBoxMatrix
        '
        Me.GroupBoxMatrix.Controls.Add(Me.ButtonGeneralCommonOperations)
        Me.GroupBoxMatrix.Controls.Add(Me.ButtonGeneralGenerate)
        Me.GroupBoxMatrix.Controls.Add(Me.TextBoxGeneralCopyAndPasteInvisible)
        Me.GroupBoxMatrix.Controls.Add(Me.ButtonGeneralCopyAndPaste)
        Me.GroupBoxMatrix.Controls.Add(Me.ButtonGeneralSelect)
        Me.GroupBoxMatrix.Controls.Add(Me.ComboBoxGeneralCommonOperations)
        Me.GroupBoxMatrix.Controls.Add(Me.ComboBoxGeneralGenerate)
        Me.GroupBoxMatrix.Controls.Add(Me.ComboBoxGeneralCopyAndPaste)
        Me.GroupBoxMatrix.Controls.Add(Me.ComboBoxGeneralSelect)
        Me.GroupBoxMatrix.Controls.Add(Me.Label9)
        Me.GroupBoxMatrix.Controls.Add(Me.Label8)
        Me.GroupBoxMatrix.Controls.Add(Me.Label7)
        Me.GroupBoxMatrix.Controls.Add(Me.Label6)
        Me.GroupBoxMatrix.Location = New System.Drawing.Point(9, 224)
        Me.GroupBoxMatrix.Name = "GroupBoxMatrix"
        Me.GroupBoxMatrix.Size = New System.Drawing.Size(238, 194)
        Me.GroupBoxMatrix.TabIndex = 11
        Me.GroupBoxMatrix.TabStop = False
        Me.GroupBoxMatrix.Text = "Data manipulation"
        '
        'ButtonGeneralCommonOperations
        '
        Me.ButtonGeneralCommonOperations.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonGeneralCommonOperations.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGeneralCommonOperations.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonGeneralCommonOperations.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonGeneralCommonOperations.Location = New System.Drawing.Point(216, 156)
        Me.ButtonGeneralCommonOperations.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonGeneralCommonOperations.Name = "ButtonGeneralCommonOperations"
        Me.ButtonGeneralCommonOperations.Size = New System.Drawing.Size(15, 21)
        Me.ButtonGeneralCommonOperations.TabIndex = 12
        Me.ButtonGeneralCommonOperations.UseVisualStyleBackColor = True
        '
        'ButtonGeneralGenerate
        '
        Me.ButtonGeneralGenerate.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonGeneralGenerate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGeneralGenerate.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonGeneralGenerate.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonGeneralGenerate.Location = New System.Drawing.Point(216, 115)
        Me.ButtonGeneralGenerate.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonGeneralGenerate.Name = "ButtonGeneralGenerate"
        Me.ButtonGeneralGenerate.Size = New System.Drawing.Size(15, 21)
        Me.ButtonGeneralGenerate.TabIndex = 11
        Me.ButtonGeneralGenerate.UseVisualStyleBackColor = True
        '
        'TextBoxGeneralCopyAndPasteInvisible
        '
        Me.TextBoxGeneralCopyAndPasteInvisible.Location = New System.Drawing.Point(183, 54)
        Me.TextBoxGeneralCopyAndPasteInvisible.Name = "TextBoxGeneralCopyAndPasteInvisible"
        Me.TextBoxGeneralCopyAndPasteInvisible.Size = New System.Drawing.Size(32, 20)
        Me.TextBoxGeneralCopyAndPasteInvisible.TabIndex = 10
        Me.TextBoxGeneralCopyAndPasteInvisible.Visible = False
        '
        'ButtonGeneralCopyAndPaste
        '
        Me.ButtonGeneralCopyAndPaste.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonGeneralCopyAndPaste.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGeneralCopyAndPaste.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonGeneralCopyAndPaste.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonGeneralCopyAndPaste.Location = New System.Drawing.Point(216, 74)
        Me.ButtonGeneralCopyAndPaste.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonGeneralCopyAndPaste.Name = "ButtonGeneralCopyAndPaste"
        Me.ButtonGeneralCopyAndPaste.Size = New System.Drawing.Size(15, 21)
        Me.ButtonGeneralCopyAndPaste.TabIndex = 9
        Me.ButtonGeneralCopyAndPaste.UseVisualStyleBackColor = True
        '
        'ButtonGeneralSelect
        '
        Me.ButtonGeneralSelect.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonGeneralSelect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGeneralSelect.ImageKey = "keyboard53edited16x16.png"
        Me.ButtonGeneralSelect.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonGeneralSelect.Location = New System.Drawing.Point(216, 33)
        Me.ButtonGeneralSelect.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonGeneralSelect.Name = "ButtonGeneralSelect"
        Me.ButtonGeneralSelect.Size = New System.Drawing.Size(15, 21)
        Me.ButtonGeneralSelect.TabIndex = 8
        Me.ButtonGeneralSelect.UseVisualStyleBackColor = True
        '
        'ComboBoxGeneralCommonOperations
        '
        Me.ComboBoxGeneralCommonOperations.FormattingEnabled = True
        Me.ComboBoxGeneralCommonOperations.Items.AddRange(New Object() {"Transpose", "Addition", "Multiplication", "Inverse", "Pseudo-inverse", "Solve AX=B, X=?", "Are equal?", "Is positive definite?", "Correlation", "Correlation (p-values)", "Covariance", "Simple returns", "Continuously compounded returns", "Vectorize", "Merge", "LU decomposition", "QR decomposition", "Cholesky decomposition", "Singular value decomposition", "Eigen decomposition", "Principal Component Analysis"})
        Me.ComboBoxGeneralCommonOperations.Location = New System.Drawing.Point(6, 156)
        Me.ComboBoxGeneralCommonOperations.Name = "ComboBoxGeneralCommonOperations"
        Me.ComboBoxGeneralCommonOperations.Size = New System.Drawing.Size(205, 21)
        Me.ComboBoxGeneralCommonOperations.TabIndex = 7
        '
        'ComboBoxGeneralGenerate
        '
        Me.ComboBoxGeneralGenerate.FormattingEnabled = True
        Me.ComboBoxGeneralGenerate.Items.AddRange(New Object() {"Random (correlation matrix)", "Random (covariance matrix)", "Ones (main diagonal)", "Ones (secondary diagonal)", "Ones (lower triangular)", "Ones (upper triangular)", "Ones (strictly lower triangular)", "Ones (strictly upper triangular)", "Zeros (main diagonal)", "Zeros (secondary diagonal)", "Zeros (lower triangular)", "Zeros (upper triangular)", "Zeros (strictly lower triangular)", "Zeros (strictly upper triangular)"})
        Me.ComboBoxGeneralGenerate.Location = New System.Drawing.Point(6, 115)
        Me.ComboBoxGeneralGenerate.Name = "ComboBoxGeneralGenerate"
        Me.ComboBoxGeneralGenerate.Size = New System.Drawing.Size(205, 21)
        Me.ComboBoxGeneralGenerate.TabIndex = 6
        '
        'ComboBoxGeneralCopyAndPaste
        '
        Me.ComboBoxGeneralCopyAndPaste.FormattingEnabled = True
        Me.ComboBoxGeneralCopyAndPaste.Items.AddRange(New Object() {"As is", "Transpose", "Vertical (column-major order)", "Vertical (row-major order)", "Horizontal (column-major order)", "Horizontal (row-major order)", "Flip horizontally", "Flip vertically"})
        Me.ComboBoxGeneralCopyAndPaste.Location = New System.Drawing.Point(6, 74)
        Me.ComboBoxGeneralCopyAndPaste.Name = "ComboBoxGeneralCopyAndPaste"
        Me.ComboBoxGeneralCopyAndPaste.Size = New System.Drawing.Size(205, 21)
        Me.ComboBoxGeneralCopyAndPaste.TabIndex = 5
        '
        'ComboBoxGeneralSelect
        '
        Me.ComboBoxGeneralSelect.FormattingEnabled = True
        Me.ComboBoxGeneralSelect.Items.AddRange(New Object() {"Main diagonal", "Secondary diagonal", "Lower triangular", "Upper triangular", "Strictly lower triangular", "Strictly upper triangular", "Alternate rows", "Alternate columns", "Upper bidiagonal", "Lower bidiagonal", "Tridiagonal", "Secondary upper bidiagonal", "Secondary lower bidiagonal", "Secondary tridiagonal"})
        Me.ComboBoxGeneralSelect.Location = New System.Drawing.Point(6, 33)
        Me.ComboBoxGeneralSelect.Name = "ComboBoxGeneralSelect"
        Me.ComboBoxGeneralSelect.Size = New System.Drawing.Size(205, 21)
        Me.ComboBoxGeneralSelect.TabIndex = 4
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 139)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Common operations"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 98)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Generate"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Copy and paste"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Select"
        '
        'GroupBoxMathColors
        '
        Me.GroupBoxMathColors.Controls.Add(Me.Label25)
        Me.GroupBoxMathColors.Controls.Add(Me.ButtonGeneralGraphWhite)
        Me.GroupBoxMathColors.Controls.Add(Me.ButtonGeneralGraphGray)
        Me.GroupBoxMathColors.Controls.Add(Me.Label4)
        Me.GroupBoxMathColors.Controls.Add(Me.Label3)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor8)
        Me.GroupBoxMathColors.Controls.Add(Me.Label5)
        Me.GroupBoxMathColors.Controls.Add(Me.BtnApplyFormat)
        Me.GroupBoxMathColors.Controls.Add(Me.ComboBoxPaletteName)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor1)
        Me.GroupBoxMathColors.Controls.Add(Me.ComboBoxApplyFormat)
        Me.GroupBoxMathColors.Controls.Add(Me.ComboBoxPaletteType)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor2)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor3)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor4)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor6)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor5)
        Me.GroupBoxMathColors.Controls.Add(Me.LabelColor7)
        Me.GroupBoxMathColors.Location = New System.Drawing.Point(8, 78)
        Me.GroupBoxMathColors.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.GroupBoxMathColors.Name = "GroupBoxMathColors"
        Me.GroupBoxMathColors.Size = New System.Drawing.Size(239, 140)
        Me.GroupBoxMathColors.TabIndex = 2
        Me.GroupBoxMathColors.TabStop = False
        Me.GroupBoxMathColors.Text = "Math colors"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(180, 91)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(56, 13)
        Me.Label25.TabIndex = 14
        Me.Label25.Text = "Chart area"
        '
        'ButtonGeneralGraphWhite
        '
        Me.ButtonGeneralGraphWhite.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonGeneralGraphWhite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGeneralGraphWhite.ImageKey = "chartareaiconwhite16x16.png"
        Me.ButtonGeneralGraphWhite.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonGeneralGraphWhite.Location = New System.Drawing.Point(210, 108)
        Me.ButtonGeneralGraphWhite.Name = "ButtonGeneralGraphWhite"
        Me.ButtonGeneralGraphWhite.Size = New System.Drawing.Size(21, 21)
        Me.ButtonGeneralGraphWhite.TabIndex = 13
        Me.ButtonGeneralGraphWhite.UseVisualStyleBackColor = True
        '
        'ButtonGeneralGraphGray
        '
        Me.ButtonGeneralGraphGray.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.ButtonGeneralGraphGray.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonGeneralGraphGray.ImageKey = "chartareaicongray16x16.png"
        Me.ButtonGeneralGraphGray.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.ButtonGeneralGraphGray.Location = New System.Drawing.Point(184, 108)
        Me.ButtonGeneralGraphGray.Name = "ButtonGeneralGraphGray"
        Me.ButtonGeneralGraphGray.Size = New System.Drawing.Size(21, 21)
        Me.ButtonGeneralGraphGray.TabIndex = 12
        Me.ButtonGeneralGraphGray.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(121, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Palette"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Type"
        '
        'LabelColor8
        '
        Me.LabelColor8.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor8.Location = New System.Drawing.Point(205, 63)
        Me.LabelColor8.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor8.Name = "LabelColor8"
        Me.LabelColor8.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor8.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Apply to"
        '
        'BtnApplyFormat
        '
        Me.BtnApplyFormat.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer), CType(CType(122, Byte), Integer))
        Me.BtnApplyFormat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnApplyFormat.ImageKey = "keyboard53edited16x16.png"
        Me.BtnApplyFormat.ImageList = Me.ImageListSAFETaskPaneButtons
        Me.BtnApplyFormat.Location = New System.Drawing.Point(162, 108)
        Me.BtnApplyFormat.Margin = New System.Windows.Forms.Padding(2)
        Me.BtnApplyFormat.Name = "BtnApplyFormat"
        Me.BtnApplyFormat.Size = New System.Drawing.Size(15, 21)
        Me.BtnApplyFormat.TabIndex = 5
        Me.BtnApplyFormat.UseVisualStyleBackColor = True
        '
        'ComboBoxPaletteName
        '
        Me.ComboBoxPaletteName.FormattingEnabled = True
        Me.ComboBoxPaletteName.Location = New System.Drawing.Point(122, 32)
        Me.ComboBoxPaletteName.Name = "ComboBoxPaletteName"
        Me.ComboBoxPaletteName.Size = New System.Drawing.Size(108, 21)
        Me.ComboBoxPaletteName.TabIndex = 1
        '
        'LabelColor1
        '
        Me.LabelColor1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor1.Location = New System.Drawing.Point(9, 63)
        Me.LabelColor1.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor1.Name = "LabelColor1"
        Me.LabelColor1.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor1.TabIndex = 6
        '
        'ComboBoxApplyFormat
        '
        Me.ComboBoxApplyFormat.FormattingEnabled = True
        Me.ComboBoxApplyFormat.Items.AddRange(New Object() {"All chart series", "Selected chart series (uniform)", "Selected chart series (centered uniform)", "Selected chart series (centered standard normal)", "Selected cells (uniform)", "Selected cells (centered uniform)", "Selected cells (centered standard normal)"})
        Me.ComboBoxApplyFormat.Location = New System.Drawing.Point(6, 108)
        Me.ComboBoxApplyFormat.Name = "ComboBoxApplyFormat"
        Me.ComboBoxApplyFormat.Size = New System.Drawing.Size(151, 21)
        Me.ComboBoxApplyFormat.TabIndex = 3
        '
        'ComboBoxPaletteType
        '
        Me.ComboBoxPaletteType.FormattingEnabled = True
        Me.ComboBoxPaletteType.Items.AddRange(New Object() {"Qualitative", "Sequence", "Divergent"})
        Me.ComboBoxPaletteType.Location = New System.Drawing.Point(6, 32)
        Me.ComboBoxPaletteType.Name = "ComboBoxPaletteType"
        Me.ComboBoxPaletteType.Size = New System.Drawing.Size(108, 21)
        Me.ComboBoxPaletteType.TabIndex = 0
        '
        'LabelColor2
        '
        Me.LabelColor2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor2.Location = New System.Drawing.Point(37, 63)
        Me.LabelColor2.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor2.Name = "LabelColor2"
        Me.LabelColor2.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor2.TabIndex = 5
        '
        'LabelColor3
        '
        Me.LabelColor3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor3.Location = New System.Drawing.Point(65, 63)
        Me.LabelColor3.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor3.Name = "LabelColor3"
        Me.LabelColor3.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor3.TabIndex = 4
        '
        'LabelColor4
        '
        Me.LabelColor4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor4.Location = New System.Drawing.Point(93, 63)
        Me.LabelColor4.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor4.Name = "LabelColor4"
        Me.LabelColor4.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor4.TabIndex = 3
        '
        'LabelColor6
        '
        Me.LabelColor6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor6.Location = New System.Drawing.Point(149, 63)
        Me.LabelColor6.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor6.Name = "LabelColor6"
        Me.LabelColor6.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor6.TabIndex = 2
        '
        'LabelColor5
        '
        Me.LabelColor5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor5.Location = New System.Drawing.Point(121, 63)
        Me.LabelColor5.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor5.Name = "LabelColor5"
        Me.LabelColor5.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor5.TabIndex = 1
        '
        'LabelColor7
        '
        Me.LabelColor7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.LabelColor7.Location = New System.Drawing.Point(177, 63)
        Me.LabelColor7.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.LabelColor7.Name = "LabelColor7"
        Me.LabelColor7.Size = New System.Drawing.Size(26, 26)
        Me.LabelColor7.TabIndex = 0
        '
        'TimerSimulations
        '
        Me.TimerSimulations.Interval = 1000
        '
        'TimerBtnTestSimulation
        '
        Me.TimerBtnTestSimulation.Interval = 10
        '
        'ImageList4848
        '
        Me.ImageList4848.ImageStream = CType(resources.GetObject("ImageList4848.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList4848.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList4848.Images.SetKeyName(0, "markowitz2.png")
        '
        'SAFETaskPane
        '
        Me.ClientSize = New System.Drawing.Size(266, 787)
        Me.Controls.Add(Me.TabControl1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "SAFETaskPane"
        Me.Text = "SAFE"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageS.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.TabControlSimulationsGraphs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.ChartSimulations1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.ChartSimulations2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.ChartSimulations3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.ChartSimulations4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.DataGridViewSimulationsSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.PanelSimN.ResumeLayout(False)
        Me.PanelSimN.PerformLayout()
        Me.PanelRowNColN.ResumeLayout(False)
        Me.PanelRowNColN.PerformLayout()
        Me.TabPageA.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPageF.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBoxMarketModel.ResumeLayout(False)
        Me.GroupBoxMarketModel.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBoxFinancialInstruments.ResumeLayout(False)
        Me.GroupBoxFinancialInstruments.PerformLayout()
        Me.GroupBoxCalendar.ResumeLayout(False)
        Me.GroupBoxCalendar.PerformLayout()
        Me.TabPageE.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBoxAnalysis.ResumeLayout(False)
        Me.GroupBoxAnalysis.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.TabControlEconometrics.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        CType(Me.ChartEconometricsLine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripEconometricsLine.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        CType(Me.ChartEconometricsHistogram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripEconometricsHistogram.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        CType(Me.ChartEconometricsCorrelogram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripEconometricsCorrelogram.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        CType(Me.ChartEconometricsBoxPlot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripEconometricsBoxPlot.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        CType(Me.DataGridViewEconometricsSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage12.ResumeLayout(False)
        CType(Me.DataGridViewEconometricsModelTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage11.ResumeLayout(False)
        CType(Me.DataGridViewEconometricModelComparison, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPagePlus.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.TabControlGeneralSensitivity.ResumeLayout(False)
        Me.TabPageLevelCurve.ResumeLayout(False)
        CType(Me.ChartGeneralSensitivityAnalisys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSensitivity.ResumeLayout(False)
        CType(Me.DataGridViewGenericJacobian, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageIntegral.ResumeLayout(False)
        CType(Me.DataGridViewGeneralIntegral, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxMatrix.ResumeLayout(False)
        Me.GroupBoxMatrix.PerformLayout()
        Me.GroupBoxMathColors.ResumeLayout(False)
        Me.GroupBoxMathColors.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
