' Provides chart helpers for the add-in: three methods work on a Windows Forms Chart control, and
' one restyles Excel's active chart through the module's ExcelApp object. A chart image travels as
' a JPEG through a memory stream to the Windows clipboard and is then pasted into the active
' worksheet. Series values travel from the chart into a DataSet, then into per-series object
' arrays that are combined into one array and loaded row by row into a grid form. The methods
' share no state of their own and may be called in any order.
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Office.Interop


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Process Chart"
    ''' <summary>
    ''' Renders the chart, puts it on the clipboard, then pastes it near the upper-left third of the
    ''' visible part of the active sheet.
    ''' </summary>
    Public Sub cCopyActiveChartToExcel(Graph As System.Windows.Forms.DataVisualization.Charting.Chart)
        Dim MemStream As New System.IO.MemoryStream
        Try
            ' The JPEG bytes are written to the memory stream so the Bitmap below can be decoded
            ' from it without a temporary file.
            Graph.SaveImage(MemStream, ChartImageFormat.Jpeg)
            Dim bm As Bitmap = New Bitmap(MemStream)
            Clipboard.SetImage(bm)
        Finally
            If Not MemStream Is Nothing Then MemStream.Dispose()
        End Try

        Dim lXlWin As Excel.Window = Nothing
        Dim lVisualRange As Excel.Range = Nothing
        Dim lDstCell As Excel.Range = Nothing
        Dim lXlSheet As Excel.Worksheet = Nothing
        Dim vCol As Integer = 0
        Dim vRow As Integer = 0

        Try
            ' The paste further down depends on the clipboard image set above, so these two steps
            ' must stay in this order.
            lXlWin = Me.ExcelApp.ActiveWindow
            lXlSheet = Me.ExcelApp.ActiveSheet

            lVisualRange = lXlWin.VisibleRange
            vRow = lVisualRange.Rows.Count
            vCol = lVisualRange.Columns.Count

            'Select a visual range that is easy to see
            lDstCell = lVisualRange.Cells(vRow / 3, vCol / 3)
            ' The cell is picked relative to the visible range, not to A1. For example, a view 30
            ' rows tall and 12 columns wide selects the cell 10 rows and 4 columns into the view.
            lDstCell.Select()
            'assume a picture has been copied to the Windows clipboard
            lXlSheet.Paste()
        Catch ex As Exception
        Finally
            ' Only these three COM references are released, and each is released only if it was
            ' actually obtained before any failure.
            If Not IsNothing(lVisualRange) Then Marshal.ReleaseComObject(lVisualRange)
            If Not IsNothing(lXlWin) Then Marshal.ReleaseComObject(lXlWin)
            If Not IsNothing(lXlSheet) Then Marshal.ReleaseComObject(lXlSheet)
        End Try

    End Sub

    ''' <summary>
    ''' An empty or Nothing argument clears that element rather than leaving its old text. Any
    ''' exception is discarded, so changes made before the failure stay in place.
    ''' </summary>
    Public Sub cSetActiveChartTitleandAxis(Graph As System.Windows.Forms.DataVisualization.Charting.Chart, title As String, xaxis As String, yaxis As String)
        Try
            If Not IsNothing(title) AndAlso title.Length > 0 Then
                Graph.Titles.Clear()
                Graph.Titles.Add(title)
                ' Only the first title gets the bold 12-point Calibri font, which is enough
                ' because the titles were cleared just before.
                Dim titlefont As New System.Drawing.Font("Calibri", 12, FontStyle.Bold)
                Graph.Titles(0).Font = titlefont
            Else
                Graph.Titles.Clear()
            End If

            ' Both axis titles are set on the first chart area only.
            If Not IsNothing(xaxis) AndAlso xaxis.Length > 0 Then
                Graph.ChartAreas(0).AxisX.Title = xaxis
            Else
                Graph.ChartAreas(0).AxisX.Title = ""
            End If

            If Not IsNothing(yaxis) AndAlso yaxis.Length > 0 Then
                Graph.ChartAreas(0).AxisY.Title = yaxis
            Else
                Graph.ChartAreas(0).AxisY.Title = ""
            End If
        Catch ex As Exception
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Builds one object array per series, combines them into a single array and shows its rows in
    ''' a new grid form.
    ''' </summary>
    Public Sub cCopyActiveChartValuesToDataGridForm(Graph As System.Windows.Forms.DataVisualization.Charting.Chart)
        Dim ds As DataSet = Graph.DataManipulator.ExportSeriesValues()
        Dim dt As DataTable = Nothing
        Dim dg As FormDataGridView
        Dim maxcol, maxrow, C As Integer
        Dim oDataRow As DataRow = Nothing
        maxrow = 0
        maxcol = 0
        dg = New FormDataGridView
        Dim vo As Object(,) = Nothing

        Dim so As Object(,) = Nothing

        'Exports the series values to DataSet instance.
        Dim maxcharts As Integer = Graph.Series.Count - 1
        'Iterates through each table in dataset.
        For si = 0 To maxcharts
            'Checks if the table exists in dataset.
            Try
                ' Table si is read as the values of series si, so the loop bound comes from the
                ' chart's series count.
                dt = ds.Tables(si)
                maxrow = dt.Rows.Count - 1
                maxcol = dt.Columns.Count - 1
                ' VB array bounds are inclusive, so a table with 5 rows and 2 columns gives
                ' Object(4,1), holding 10 values. A table with no rows gives an upper bound of -1,
                ' which makes an empty array.
                vo = New Object(maxrow, maxcol) {}
                'Checks the rows count of table.
                If (dt.Rows.Count > 0) Then
                    'Iterates through each row in table.
                    For i As Integer = 0 To maxrow
                        'Iterates through each column in row.
                        For j As Integer = 0 To maxcol
                            'Checks each column value of row.
                            oDataRow = dt.Rows(i)
                            vo(i, j) = oDataRow.Item(j)
                        Next
                    Next
                Else
                End If


            Catch

            End Try

            ' The first series starts the accumulator as is. Each later series is combined with it
            ' by sMxJoinOuter, passing a fixed Long argument, and the result replaces the
            ' accumulator.
            If (si = 0) Then
                so = vo
            Else
                so = XLLModule1.XLLContainer.sMxJoinOuter(so, vo, 8348712389471288784L)
            End If
        Next

        'so is complete set of points for all series, header in row 0
        C = UBound(so, 2)
        ' The grid gets one column per column of the combined array. For example, an array with
        ' UBound 2 in dimension 2 gives 3 columns: X plus two named after tables 0 and 1.
        dg.FormDataGridView_DataGrid.ColumnCount = C + 1
        dg.FormDataGridView_DataGrid.Columns(0).Name = "X"
        For j As Integer = 1 To C
            dg.FormDataGridView_DataGrid.Columns(j).Name = ds.Tables(j - 1).TableName
        Next j
        ' The same row buffer is refilled for every row, and Rows.Add copies its values into new
        ' cells at each call.
        Dim o(UBound(so, 2)) As Object
        For i As Integer = 0 To UBound(so, 1)
            For j As Integer = 0 To UBound(so, 2)
                o(j) = so(i, j)
            Next
            dg.FormDataGridView_DataGrid.Rows.Add(o)
        Next
        dg.Show()

    End Sub
    ''' <summary>
    ''' Gives Excel's active chart a near-white plot area and very light gray major and minor
    ''' gridlines on both primary axes.
    ''' </summary>
    Public Sub cFormatGraphPlotAreaWhite()
        Dim oChart As Excel.Chart
        Dim oPlotArea As Excel.PlotArea = Nothing

        oChart = Me.ExcelApp.ActiveChart
        Try
        ' Declared locally as -1 so that Visible can be set through the Office tri-state type.
        Const msoTrue As Microsoft.Office.Core.MsoTriState = -1
        With oChart

            oPlotArea = .PlotArea
                With oPlotArea.Format.Fill
                    .Visible = msoTrue
                    ' VB's RGB packs red + green*256 + blue*65536, so this gives 250 + 64000 +
                    ' 16384000 = 16448250.
                    .ForeColor.RGB = RGB(250, 250, 250)
                    .Transparency = 0
                    .Solid()
                End With
            .Axes(Microsoft.Office.Core.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary).HasMajorGridlines = True
                With .Axes(Microsoft.Office.Core.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary).MajorGridlines.Format.Line
                    .Visible = msoTrue
                    .ForeColor.RGB = RGB(245, 245, 245)
                    .ForeColor.TintAndShade = 0
                    .ForeColor.Brightness = 0
                    .Transparency = 0
                    .Weight = 1.5
                End With
                ' This turns on major and minor gridlines for the primary value axis, so its minor
                ' gridlines exist before they are formatted; the later call does the same for the
                ' category axis.
                .SetElement(Microsoft.Office.Core.MsoChartElementType.msoElementPrimaryValueGridLinesMinorMajor)
                With .Axes(Microsoft.Office.Core.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary).MinorGridlines.Format.Line
                    .Visible = msoTrue
                    .ForeColor.RGB = RGB(245, 245, 245)
                    .ForeColor.TintAndShade = 0
                    .ForeColor.Brightness = 0
                    ' Minor gridlines are thinner than the major ones (0.5 against 1.5) and 60
                    ' percent transparent, so they stay fainter.
                    .Transparency = 0.6
                    .Weight = 0.5
                End With
                .Axes(Microsoft.Office.Core.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary).HasMajorGridlines = True
                With .Axes(Microsoft.Office.Core.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary).MajorGridlines.Format.Line
                    .Visible = msoTrue
                    .ForeColor.RGB = RGB(245, 245, 245)
                    .ForeColor.TintAndShade = 0
                    .ForeColor.Brightness = 0
                    .Transparency = 0
                    .Weight = 1.5
                End With
                .SetElement(Microsoft.Office.Core.MsoChartElementType.msoElementPrimaryCategoryGridLinesMinorMajor)
                With .Axes(Microsoft.Office.Core.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary).MinorGridlines.Format.Line
                    .Visible = msoTrue
                    .ForeColor.RGB = RGB(245, 245, 245)
                    .ForeColor.TintAndShade = 0
                    .ForeColor.Brightness = 0
                    .Transparency = 0.6
                    .Weight = 0.5
                End With
            End With
        Catch ex As Exception

        Finally
            ' If there is no active chart, oChart is Nothing and the With block throws. That
            ' exception is swallowed, and there is nothing to release.
            If Not IsNothing(oChart) Then Marshal.ReleaseComObject(oChart)
            If Not IsNothing(oPlotArea) Then Marshal.ReleaseComObject(oPlotArea)
        End Try
    End Sub
#End Region
End Class
