Imports System.Runtime.Serialization.Formatters.Binary
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO.FileSystem


Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports SAFE.SAFETaskPane
Imports System.Security.Policy
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.LinearAlgebra
Imports Extreme.Mathematics.Curves
Imports Extreme.Statistics.Tests
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports Extreme.Statistics.Distributions
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.XlListObjectSourceType
Imports Microsoft.Office.Interop.Excel.XlYesNoGuess
Imports YahooFinanceAPI

Partial Public Class SAFETaskPane

    Inherits ADXExcelTaskPane
#Region "Component Designer generated code"

#End Region
End Class
