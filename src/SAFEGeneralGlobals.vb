' Shared, mutable state for an Excel add-in, held as public fields with no methods: license and
' trial status, counter and lag slots, a name-value table, saved Excel sheet and border state,
' missing-value markers, initial values for several forms, and the active chart and grid. Any code
' in the program can read or overwrite these fields at any time, and this class enforces no order
' of calls.
Imports SAFE.SAFEGlobals

Public Class SAFEGeneralGlobals

    Public Shared globalIsLicenseActivated As Boolean = False
    Public Shared globalTrialDaysRemaining As Integer = 0

    Public Shared globalVariaveisPersistentesImportadas As Boolean = False

    ' Slots of sCounter and sLag, one per counter or lag number minus 1.
    Public Shared counterX(100) As Double
    ''' <summary>
    ''' Typed Object, so a lag slot can hold any value, not only Doubles.
    ''' </summary>
    Public Shared laggedX(100) As Object

    ' Used to store a collection of Name-Value pairs
    Public Shared sHashTable As New Hashtable
    ''' <summary>
    ''' These three fields are single shared results, so each lookup that writes them replaces the
    ''' values left by the previous one.
    ''' </summary>
    Public Shared sHashKey As Integer
    Public Shared sHashValue As Object
    Public Shared sHashFound As Boolean

    ''' <summary>
    ''' Starts as automatic calculation and is typed Object, so it can hold any calculation value
    ''' that is assigned to it.
    ''' </summary>
    Public Shared PreviousExcelCalculationState As Object = Microsoft.Office.Interop.Excel.XlCalculation.xlCalculationAutomatic
    Public Shared PreviousRangeAddress As String = Nothing
    Public Shared PreviousCaixaDeTexto As Microsoft.Office.Interop.Excel.Shape = Nothing
    ''' <summary>
    ''' Nothing assigned to an enum field gives the enum's zero value, not a null reference, so
    ''' these four fields start at 0.
    ''' </summary>
    Public Shared PreviousBordersEdgeLeftLineStyle As Microsoft.Office.Interop.Excel.XlLineStyle = Nothing
    Public Shared PreviousBordersEdgeRightLineStyle As Microsoft.Office.Interop.Excel.XlLineStyle = Nothing
    Public Shared PreviousBordersEdgeBottomLineStyle As Microsoft.Office.Interop.Excel.XlLineStyle = Nothing
    Public Shared PreviousBordersEdgeTopLineStyle As Microsoft.Office.Interop.Excel.XlLineStyle = Nothing
    Public Shared PreviousRange As Microsoft.Office.Interop.Excel.Range = Nothing


  Public Shared globalcSeriesReport_SeriesRangeAddress As String = Nothing
  ''' <summary>
  ''' With no As clause, the array's elements are Object. NaN never compares equal to itself, so
  ''' matching a value against the first entry needs Double.IsNaN.
  ''' </summary>
  Public Shared globalExtremePossiblesMissingValues() = {Double.NaN, Double.MinValue, Double.MaxValue}
  Public Shared globalExtremeDefaultMissingValue As Double = Double.NaN
  Public Shared globalExcelDefaultMissingValue As String = "*"
  ''' <summary>
  ''' Mixes strings and Doubles, so its elements are Object. The first entry equals
  ''' globalExcelDefaultMissingValue.
  ''' </summary>
  Public Shared globalExcelPossiblesMissingValues() = {"*", "NA", "Na", "-", Double.NaN, Double.MinValue, Double.MaxValue}


#Region "FormChartZoom"

  Public Shared globalFormChartZoomTitle As String = Nothing
  Public Shared globalFormChartZoomAxisX As String = Nothing
  Public Shared globalFormChartZoomAxisY As String = Nothing
  Public Shared globalFormChartZoomChangeConfirmed As Boolean = False

#End Region
#Region "FormGeneralSensitivityAnalisys"

	''' <summary>
	''' Initial values: an interval from -10 to 10 with 20 points, and empty address strings.
	''' </summary>
	Public Shared globalFormGeneralSensitivityAnalisysMinimum As Double = -10
	Public Shared globalFormGeneralSensitivityAnalisysMaximum As Double = 10
    Public Shared globalFormGeneralSensitivityAnalisysNumberOfPoints As Integer = 20
    Public Shared globalFormGeneralSensitivityAnalisysChesbyshev As Boolean = True
    Public Shared globalFormGeneralSensitivityAnalisysfxaddress As String = ""
    Public Shared globalFormGeneralSensitivityAnalisysxaddress As String = ""


#End Region
#Region "FormGeneralIntegral"

    Public Shared globalFormGeneralIntegralMinimum As Double = -10
    Public Shared globalFormGeneralIntegralMaximum As Double = 10
    Public Shared globalFormGeneralIntegralNumberOfPoints As Integer = 20
    Public Shared globalFormGeneralIntegralChesbyshev As Boolean = True
    Public Shared globalFormGeneralIntegralfxaddress As String = ""
    Public Shared globalFormGeneralIntegralxaddress As String = ""


#End Region
#Region "FormGeneralCommonOperations"

    Public Shared globalFormGeneralComboBoxGeneralCommonOperationsOperation As String = "Transpose"
    Public Shared globalFormGeneralTextBoxRefEditGeneralCommonOperations1 As String = ""
    Public Shared globalFormGeneralTextBoxRefEditCommonOperations2 As String = ""
    Public Shared globalFormGeneralTextBoxRefEditCommonOperationsOutput As String = ""
    Public Shared globalFormGeneralRadioButtonCommonOperationsFormulas As Boolean = True
    ''' <summary>
    ''' The two radio-button flags start opposite, with Formulas selected.
    ''' </summary>
    Public Shared globalFormGeneralRadioButtonCommonOperationsValues As Boolean = False


#End Region
#Region "Charts"
    ''' <summary>
    ''' Both stay Nothing until code assigns them, so readers must check for Nothing first.
    ''' </summary>
    Public Shared globalGeneralActiveChart As System.Windows.Forms.DataVisualization.Charting.Chart = Nothing
    Public Shared globalGeneralActiveDataGrid As System.Windows.Forms.DataGridView = Nothing
#End Region

End Class
