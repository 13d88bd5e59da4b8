' Holds three Shared flags on the task pane class, so every instance reads and writes one common
' copy of each.
Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports System.Windows.Forms.DataVisualization.Charting
Imports Extreme.Numerics
Imports Extreme.Statistics
Imports UserControlTableLayoutPanelExample
Imports Extreme
Imports Extreme.Mathematics
Imports Extreme.DateTime
Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane


#Region "Subs for the Ribbon - Finance"

#End Region

    ''' <summary>
    ''' Both Boolean flags start False.
    ''' </summary>
    Public Shared MouseIsPressed As Boolean = False
    Public Shared AfterLeftClickIndicator As Boolean = False
    ''' <summary>
    ''' Typed Object, so it starts as a boxed Boolean True rather than a plain Boolean.
    ''' </summary>
    Public Shared TabPageSimulationSeriesAsCol As Object = True

End Class
