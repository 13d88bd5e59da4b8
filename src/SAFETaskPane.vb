' Declares the state of an Excel task pane built on the Add-in Express ADXExcelTaskPane base: the
' Windows Forms controls it hosts, a shared timer, tooltip-cursor objects, constant quote strings
' and a binding to the Win32 SendMessage function. The class is Partial and marked
' DesignerGenerated, so these declarations join every other part of SAFETaskPane in one type and
' share one set of fields. The Imports only shorten type names; when two imported namespaces
' expose the same simple name, code in this file must qualify it.
#Region "Imports"
Imports office.MsoTextOrientation
Imports System
Imports System.ComponentModel
Imports System.Math
Imports System.Web
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports System.Data.SqlClient
Imports ExcelDataReader
Imports System.Data.OleDb
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports WindowsControlLibrary
Imports System.Security.Permissions
Imports Extreme.DataAnalysis
Imports Extreme.Mathematics
Imports Extreme.Mathematics.LinearAlgebra
Imports Extreme.Mathematics.Generators
Imports Extreme.Mathematics.SpecialFunctions
Imports Extreme.Mathematics.Curves
Imports Extreme.Mathematics.Optimization
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.ComponentModel.ProgressChangedEventArgs
Imports System.Dynamic
#End Region


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive this control's events, and assigning a
    ''' new instance to the field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents ButtonYahoo As System.Windows.Forms.Button
    Friend WithEvents ButtonMarkowitz As System.Windows.Forms.Button
    Friend WithEvents ButtonBL As System.Windows.Forms.Button
    Friend WithEvents ButtonCVaR As System.Windows.Forms.Button
    ''' <summary>
    ''' Each tab page and the chart or grid on it has its own field, so code can reach them by name
    ''' instead of indexing into the tab control's collections.
    ''' </summary>
    Friend WithEvents TabControlEconometrics As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The Chart fields come from the DataVisualization charting library, so the project must
    ''' reference System.Windows.Forms.DataVisualization for this class to build.
    ''' </summary>
    Friend WithEvents ChartEconometricsLine As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents ChartEconometricsHistogram As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents ChartEconometricsCorrelogram As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents ChartEconometricsBoxPlot As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewEconometricsSummary As System.Windows.Forms.DataGridView
    Friend WithEvents btnEconometricRunQuick As System.Windows.Forms.Button
    Friend WithEvents RichTextBoxEconometrics As System.Windows.Forms.RichTextBox
    Friend WithEvents btnRichTextBoxEconometricsForward As System.Windows.Forms.Button
    Friend WithEvents btnRichTextBoxEconometricsBack As System.Windows.Forms.Button
    Friend WithEvents TextBoxEconometricsInSampleForecastPercentual As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxEconometricsInSampleMaxPercentual As System.Windows.Forms.TextBox
    ''' <summary>
    ''' TripleTrackBar is a type from the imported WindowsControlLibrary rather than Windows Forms,
    ''' so its members and events are defined by that library.
    ''' </summary>
    Friend WithEvents TripleTrackBarEconometrics As WindowsControlLibrary.TripleTrackBar
    Friend WithEvents TextBoxEconometricsInSampleMinPercentual As System.Windows.Forms.TextBox
    Friend WithEvents LabelTripleTaskBarPlus As System.Windows.Forms.Label
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewEconometricModelComparison As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewEconometricsModelTable As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' A DataGridViewTextBoxColumn can belong to only one DataGridView at a time, so each column
    ''' field here can be placed in a single grid only.
    ''' </summary>
    Friend WithEvents Command As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Inside this class an unqualified Time, Names, Statistic or Value resolves to these column
    ''' fields before any imported type or module member of the same name, so other meanings need a
    ''' qualified name.
    ''' </summary>
    Friend WithEvents Time As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Names As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MAPE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RMSE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rsquared As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AdjRsquared As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AIC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CorrectedAIC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BIC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HQIC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PvalueFStat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MaxPValueparameters As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Numberofparameters As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stddevresiduals As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The ToolStripMenuItem fields below appear in this menu only once added to its Items or to a
    ''' parent item's DropDownItems.
    ''' </summary>
    Friend WithEvents ContextMenuStripEconometricsBoxPlot As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemEconometricsSeasonality As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripEconometricsBoxPlotyi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripEconometricsBoxPlotpi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripEconometricsBoxPlotEi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripEconometricsBoxPlotyo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBoxCalendar As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFinanceCalendarFunctions As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonFinanceCalendarFunction As System.Windows.Forms.Button
    Friend WithEvents TextBoxFinanceCalendarInvisible As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxFinancialInstruments As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFinanceInstrument As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxFinanceInstrumentCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFinanceInstrumentInvisible As System.Windows.Forms.TextBox
    Friend WithEvents ButtonFinanceInstrument As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnFinanceConversion As System.Windows.Forms.Button
    Friend WithEvents GroupBoxMarketModel As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxFinanceMarket As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents BtnFinanceMarket As System.Windows.Forms.Button
    Friend WithEvents PanelSimN As System.Windows.Forms.Panel
    Friend WithEvents PanelRowNColN As System.Windows.Forms.Panel
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelForecastLenght As System.Windows.Forms.Label
    Friend WithEvents LabelFinalSample As System.Windows.Forms.Label
    Friend WithEvents LabelStartSample As System.Windows.Forms.Label
    Friend WithEvents BtnFitDistribution As System.Windows.Forms.Button
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxAnalysis As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents BtnEconometricsConfirmItem As System.Windows.Forms.Button
    Friend WithEvents BtnEconometricsRunSeriesPreview As System.Windows.Forms.Button
    ''' <summary>
    ''' These two columns form a name-and-number layout, one row per statistic.
    ''' </summary>
    Friend WithEvents Statistic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' An ImageList stores every image at its single ImageSize, so pictures of other sizes are
    ''' scaled to that size.
    ''' </summary>
    Friend WithEvents ImageList4848 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPageIntegral As System.Windows.Forms.TabPage
    Friend WithEvents ButtonGeneralIntegral As System.Windows.Forms.Button
    Friend WithEvents DataGridViewGeneralIntegral As System.Windows.Forms.DataGridView
    Friend WithEvents Columnfx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Columnx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Columnfrom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Columnto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnIntegralValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Despite its name this field is typed as a Label, so code that uses it gets Label members
    ''' such as Text and Image, not PictureBox members.
    ''' </summary>
    Friend WithEvents PictureBox2 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox4 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label

#Region "Global Variables"

    'Components
    Public Shared aTimer As System.Timers.Timer
    ''' <summary>
    ''' Holds a single TreeNode reference and is Nothing until assigned.
    ''' </summary>
    Private tNode As TreeNode

    'Object for customizable tooltips.
    Private GCursorTreeView As gCursorLib.gCursor

    'gcursor properties
    Private Source As Control

#End Region

#Region "Constant DeclarationTooltips"
    'Quotes
    Private Const Quote1 As String = "Flying is learning how to throw yourself at the ground and miss. "
    ''' <summary>
    ''' The lines are joined with vbCr, a lone carriage return, not the vbCrLf pair, and each line
    ''' keeps a trailing space before the break.
    ''' </summary>
    Private Const Quote2 As String = "Some are born to move the world, to live their fantasies " & vbCr & "But most of us just dream about the things we'd like to be " & vbCr & "Sadder still to watch it die, then never to have known it " & vbCr & "For you, the blind who once could see " & vbCr & "The bell tolls for thee... "
    Private Const Quote3 As String = "You don't get something for nothing " & vbCr & "You can't have freedom for free. " & vbCr & "You won't get wise " & vbCr & "With the sleep still in your eyes " & vbCr & "No matter what your dream might be. "
#End Region

    ''' <summary>
    ''' An Integer field starts at 0 until code assigns it.
    ''' </summary>
    Private scrollDirection As Integer
    ''' <summary>
    ''' &amp;H115 is 277 in decimal; in the Win32 API this value identifies the vertical scroll
    ''' message, whose wParam carries the requested scroll action.
    ''' </summary>
    Private Const WM_SCROLL As Integer = &H115

    ''' <summary>
    ''' Declare binds to the ANSI entry point SendMessageA in user32.dll. SendMessage delivers the
    ''' message to the target window's procedure and returns only after that procedure handles it,
    ''' passing back its Integer result. Because lParam is ByRef As Object, the interop marshaller
    ''' converts the argument for the native call, and it may change the variable's value when the
    ''' call returns.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" _
    Alias "SendMessageA" (ByVal hwnd As Integer, _
      ByVal wMsg As Integer, ByVal wParam As Integer, _
      ByRef lParam As Object) As Integer

End Class
