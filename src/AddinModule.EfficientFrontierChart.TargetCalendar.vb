' Builds an Excel risk/return scatter chart and switches the holiday calendar used by the add-in.
' cEfficientFrontierChart adds a chart on the active sheet over the area of C6:O23. It plots four
' series from sheet ranges: the frontier curve, labelled special portfolios, labelled assets and a
' risk-free point. It then releases every COM object it acquired. cSetTargetCalendar loads the
' holidays for a named calendar, persists that name and recalculates Excel so formulas pick up the
' new calendar.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports Extreme.Mathematics
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Each address is a range reference without a sheet name, because the active sheet's quoted
    ''' name is prefixed to it. The entries of assetnames label the asset points in order.
    ''' </summary>
    Public Sub cEfficientFrontierChart(FrontierStdAddress As String, FrontierMeanAddress As String, SpecialPortfolioStdAddress As String, SpecialPortfolioMeanAddress As String, riskfreeaddress As String,
                                     stdassetsaddress As String, meanassetsaddress As String, assetnames() As String)

        Dim WS As Excel.Worksheet = Nothing
        Dim key As Excel.Axis, val As Excel.Axis
        Dim WSChart As Excel.Chart
        Dim WSChartObj As Excel.ChartObject = Nothing
        Dim WSChartObjs As Excel.ChartObjects = Nothing
        Dim SerColl As Excel.SeriesCollection = Nothing
        Dim ser As Excel.Series = Nothing
        Dim pt As Excel.Point = Nothing
        Dim ChartTitle As Excel.ChartTitle


        Dim FrontierColor As Integer = RGB(44, 62, 80)
        Dim PortfolioColor As Integer = RGB(91, 155, 213)
        Dim AssetColor As Integer = RGB(166, 166, 166)

        WSChart = Nothing
        ChartTitle = Nothing

        key = Nothing
        val = Nothing

        Dim ChartObjHeight As Double
        Dim ChartObjWidth As Double
        Dim ChartObjTop As Double
        Dim ChartObjLeft As Double

        Dim RNG As Excel.Range = Nothing

        ChartObjHeight = 10
        ChartObjWidth = 10
        ChartObjTop = 10
        ChartObjLeft = 10

        Try

            ' ExcelApp.Range with no sheet refers to the active sheet, so the chart is sized and
            ' placed to cover C6:O23 there. If this or any step before the inner Try blocks
            ' throws, the error propagates after the Finally block runs.
            RNG = ExcelApp.Range("C6:O23")

            ChartObjHeight = RNG.Height
            ChartObjWidth = RNG.Width
            ChartObjTop = RNG.Top
            ChartObjLeft = RNG.Left


            WS = ExcelApp.ActiveSheet()

            WSChartObjs = WS.ChartObjects

            WSChartObj = WSChartObjs.Add(ChartObjLeft, ChartObjTop, ChartObjWidth, ChartObjHeight)

            WSChart = WSChartObj.Chart

            ' This sets the chart-wide type. Series 2 to 4 override it with plain scatter, so only
            ' the frontier is drawn as a smoothed line.
            WSChart.ChartType = Excel.XlChartType.xlXYScatterSmooth
            SerColl = WSChart.SeriesCollection

            Dim env As String
            SerColl.NewSeries()
            ' Apostrophes in the sheet name are doubled for formula syntax. For example, a sheet
            ' named Q'1 gives ='Q''1'!B2:B10.
            env = WS.Name.Replace("'", "''")
            ser = SerColl.Item(1)

            With ser

                .Name = "Efficient Frontier"
                .Values = "='" & env & "'!" & FrontierMeanAddress
                .XValues = "='" & env & "'!" & FrontierStdAddress
                .MarkerSize = 3
                .Format.Fill.ForeColor.RGB = FrontierColor
                .Format.Line.ForeColor.RGB = FrontierColor

            End With

            SerColl.NewSeries()

            ' The previous Series wrapper is released before the variable is reused, so it is not
            ' left for the Finally block to miss.
            Marshal.ReleaseComObject(ser)
            ser = SerColl.Item(2)

            With ser
                .Name = "Special Portfolios"
                .Values = "='" & env & "'!" & SpecialPortfolioMeanAddress
                .XValues = "='" & env & "'!" & SpecialPortfolioStdAddress
                .MarkerSize = 6

                .MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleCircle

                .ChartType = Excel.XlChartType.xlXYScatter
                .HasDataLabels = True


                .Format.Fill.ForeColor.RGB = PortfolioColor
                .Format.Line.ForeColor.RGB = PortfolioColor
                .Format.Line.Transparency = 0
                .Format.Line.Visible = MsoTriState.msoFalse

            End With

            Marshal.ReleaseComObject(ser)
            ser = Nothing

            SerColl.NewSeries()

            ser = SerColl.Item(3)
            With ser
                .Name = "Assets"
                .Values = "='" & env & "'!" & meanassetsaddress
                .XValues = "='" & env & "'!" & stdassetsaddress
                .MarkerSize = 4

                .MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleCircle

                .ChartType = Excel.XlChartType.xlXYScatter
                .Format.Fill.ForeColor.RGB = AssetColor


                .HasDataLabels = True

                .Format.Line.Visible = MsoTriState.msoFalse

            End With
            Marshal.ReleaseComObject(ser)
            ser = Nothing
            SerColl.NewSeries()

            ser = SerColl.Item(4)

            With ser
                .Name = "Risk Free"
                .Values = "='" & env & "'!" & riskfreeaddress
                ' X is fixed at 0, so the risk-free rate is plotted on the return axis at zero
                ' risk.
                .XValues = 0
                .MarkerSize = 6

                .MarkerStyle = Excel.XlMarkerStyle.xlMarkerStyleCircle

                .ChartType = Excel.XlChartType.xlXYScatter

                .HasDataLabels = True

                .Format.Fill.ForeColor.RGB = PortfolioColor
                .Format.Line.ForeColor.RGB = PortfolioColor
                .Format.Line.Transparency = 0
                .Format.Line.Visible = MsoTriState.msoFalse

            End With
            Marshal.ReleaseComObject(ser)
            ser = Nothing

            WSChart.PlotVisibleOnly = True
            ' After these two assignments PlotVisibleOnly ends as False, so hidden cells in the
            ' source ranges are still plotted.
            WSChart.PlotVisibleOnly = False

            pt = Nothing

            ' The labels assume the special-portfolio range holds its points in this order: my
            ' portfolio, MVP, tangency, EWP. Any failure, such as fewer than four points, silently
            ' skips all remaining labels, including the asset names.
            Try
                pt = SerColl.Item(2).Points(1)
                pt.DataLabel.Text = "My portfolio"
                pt.DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = PortfolioColor

                ' Each Point wrapper is released before the next one is fetched, and the last one
                ' is released in Finally.
                If Not IsNothing(pt) Then Marshal.ReleaseComObject(pt) : pt = Nothing
                pt = SerColl.Item(2).Points(2)
                pt.DataLabel.Text = "MVP"
                pt.DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = PortfolioColor

                If Not IsNothing(pt) Then Marshal.ReleaseComObject(pt) : pt = Nothing
                pt = SerColl.Item(2).Points(3)
                pt.DataLabel.Text = "Tangency"
                pt.DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = PortfolioColor


                If Not IsNothing(pt) Then Marshal.ReleaseComObject(pt) : pt = Nothing
                pt = SerColl.Item(2).Points(4)
                pt.DataLabel.Text = "EWP"
                pt.DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = PortfolioColor


                If Not IsNothing(pt) Then Marshal.ReleaseComObject(pt) : pt = Nothing
                pt = SerColl.Item(4).Points(1)
                pt.DataLabel.Text = "Risk Free"
                pt.DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = PortfolioColor


                ' Points is 1-based, so asset name i labels point i+1. An empty assetnames array
                ' has UBound -1, so the loop does not run.
                For i = 0 To UBound(assetnames)
                    If Not IsNothing(pt) Then Marshal.ReleaseComObject(pt) : pt = Nothing
                    pt = SerColl.Item(3).Points(i + 1)
                    pt.DataLabel.Text = assetnames(i)
                    pt.DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = AssetColor

                Next

            Catch ex As Exception

            End Try

            ' A light glow highlights the special portfolios and the risk-free point. If the Glow
            ' format is unavailable, the error is ignored and the chart stays unglowed.
            Try

                With SerColl.Item(2).Format.Glow
                    .Color.RGB = RGB(red:=189, green:=215, blue:=238)
                    .Radius = 4

                End With

                With SerColl.Item(4).Format.Glow
                    .Color.RGB = RGB(red:=189, green:=215, blue:=238)
                    .Radius = 4
                End With

            Catch ex As Exception

            End Try


            ' In a scatter chart the category axis is the X (risk) axis and the value axis is the
            ' Y (return) axis. Failures here leave the axes untitled instead of aborting.
            Try

                key = WSChart.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary)
                With key
                    .HasTitle = True
                    .AxisTitle.Text = "Risk"
                End With

                val = WSChart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary)
                With val
                    .HasTitle = True
                    .AxisTitle.Text = "Return"
                End With
            Catch ex As Exception

            End Try

            ' The legend is hidden because the points carry their own data labels. Selecting the
            ' plot area leaves the new chart active for the user.
            WSChart.HasLegend = False
            WSChart.PlotArea.Select()

        Finally

            ' Every object is checked for Nothing because an early exception can leave later
            ' variables unassigned.
            If Not IsNothing(pt) Then Marshal.ReleaseComObject(pt)
            If Not IsNothing(ser) Then Marshal.ReleaseComObject(ser)
            If Not IsNothing(SerColl) Then Marshal.ReleaseComObject(SerColl)
            If Not IsNothing(key) Then Marshal.ReleaseComObject(key)
            If Not IsNothing(val) Then Marshal.ReleaseComObject(val)
            If Not IsNothing(ChartTitle) Then Marshal.ReleaseComObject(ChartTitle)
            If Not IsNothing(WSChart) Then Marshal.ReleaseComObject(WSChart)
            If Not IsNothing(WSChartObj) Then Marshal.ReleaseComObject(WSChartObj)
            If Not IsNothing(WSChartObjs) Then Marshal.ReleaseComObject(WSChartObjs)
            If Not IsNothing(WS) Then Marshal.ReleaseComObject(WS)
            If Not IsNothing(RNG) Then Marshal.ReleaseComObject(RNG)
        End Try


    End Sub

    ''' <summary>
    ''' Updates the active calendar and refreshes dependent formulas.
    ''' </summary>
    Public Sub cSetTargetCalendar(CalendarName As String)

        Dim ResultBoolean As Boolean
        ' Persistent variables are loaded once before the calendar state is changed.
        If Not globalVariaveisPersistentesImportadas Then cCarregaVariaveisPersistentes()

        ' "None" clears the holiday list without persisting a name, so the previously stored
        ' calendar name is kept.
        If CalendarName = "None" Then
            TargetCalendarWeekDayHolidays = Nothing
        Else
            ' The holiday list is fetched with arguments 0 and 100000 and cached in
            ' TargetCalendarWeekDayHolidays.
            TargetCalendarWeekDayHolidays = XLLContainer.sCalendarWeekdayHolidays(CalendarName, 0, 100000)

            ' The name is stored as a persistent variable and mirrored in
            ' globalFinancePersistentCalendarName.
            ResultBoolean = XLLContainer.sSetGlobalPersistentVariable("PersistentCalendarName", 0, CalendarName)
            globalFinancePersistentCalendarName = CalendarName
        End If
        ' Recalculation runs in both branches, so formulas see the new or cleared holiday list
        ' immediately.
        ExcelApp.Calculate()
    End Sub

End Class
