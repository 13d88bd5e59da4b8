' Builds an amortization or accumulation report on a new worksheet. cAmortizationSchedule writes
' labelled input cells and enters a worksheet array formula that refers to those cells by address.
' It then measures the result block and passes the addresses of its columns to
' cAmortizationSchemeChart, which draws stacked columns with a balance line. The Boolean flag
' picks the sheet name, the labels, which inputs appear and which worksheet function is called.
' Each cell is placed by moving one cursor range relative to the previous block, so the layout
' depends on the order of the steps.
Option Strict Off
Option Explicit On

Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Extreme.Statistics
Imports System.Runtime.InteropServices
Imports Extreme.Mathematics

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "   Annuities"
    ''' <summary>
    ''' Lays out the inputs, enters the array formula, formats the result block and then draws the
    ''' chart. Any exception from these steps, including one raised inside the chart routine, is
    ''' shown in a message box instead of being raised to the caller. FirstPayment and FaceValue are
    ''' written to the sheet, and passed to the formula, only when IsAmortizationScheme is True.
    ''' </summary>
    Public Sub cAmortizationSchedule(ByVal IsAmortizationScheme As Boolean, ByVal AmortizationScheme As String, ByVal PresentValue As Double, ByVal InterestRate As Double, ByVal NumberOfPayments As Integer, ByVal FrequencyName As String, ByVal PaymentsIntervals As Integer, ByVal FirstPayment As Integer, ByVal FaceValue As Object, ByVal PaymentGrowthRate As Object)
        ' The new sheet is created before the active window, sheet and cell are read below, so
        ' those reads see the sheet that call leaves active.
        If IsAmortizationScheme = True Then Call cNewWorksheetWithName("AmortizationScheme")
        If IsAmortizationScheme = False Then Call cNewWorksheetWithName("AccumulationScheme")

        Dim window As Excel.Window = Nothing

        ' r0 and c0 are the row and column offsets that move the cursor from the current block.
        ' ri_w and ci_w are the height and width, in rows and columns, of the block the cursor
        ' becomes.
        Dim r0 As Integer = 0
        Dim c0 As Integer = 0

        Dim ri_w As Integer = 1
        Dim ci_w As Integer = 1

        Dim r As Excel.Range = Nothing
        Dim rOrigin As Excel.Range = Nothing
        Dim r1 As Excel.Range = Nothing

        Dim i As Excel.Interior = Nothing

        Dim bs As Excel.Borders = Nothing
        Dim b As Excel.Border = Nothing

        Dim f As Excel.Font = Nothing

        Dim ws As Excel.Worksheet = Nothing
        ' Each *_Address keeps the address of an input cell, so the formula refers to the cell and
        ' not to a constant. FirstPayment_Address and FaceValue_Address stay Nothing on the
        ' accumulation path.
        Dim AmortizationScheme_Address As String = Nothing
        Dim PresentValue_Address As String = Nothing
        Dim InterestRate_Address As String = Nothing
        Dim Worksheet_Address As String = Nothing
        Dim NumberOfPayments_Address As String = Nothing
        Dim FrequencyName_Address As String = Nothing
        Dim PaymentsIntervals_Address As String = Nothing
        Dim FirstPayment_Address As String = Nothing
        Dim FaceValue_Address As String = Nothing
        Dim PaymentGrowthRate_Address As String = Nothing
        Dim Time As String
        Dim Saldo_Address As String
        Dim Interest_Address As String
        Dim Principal_Address As String

        ' Receives the size of the formula result from cGetArrayDimensions. The code reads (0,0)
        ' as the row count and (0,1) as the column count.
        Dim AmortizationScheme_Dimension(,) As Double

        Try

            '   ===============================================================================================================
            'Excel.Application
            window = ExcelApp.ActiveWindow
            window.DisplayGridlines = False

            ' Option Strict Off lets ActiveSheet and Cells, which return Object, be assigned to
            ' Worksheet and Range variables without casts.
            ws = ExcelApp.ActiveSheet

            ' Columns A and B are kept narrow as margins, because the title goes in column B and
            ' the labels in column C when the cursor starts at A1.
            ws.Columns("A:B").ColumnWidth = 2.5

            '   ===============================================================================================================
            '   ===============================================================================================================
            'Excel.Application - initializing worksheet report layout
            r = ExcelApp.ActiveCell

            ' Calling Range(rOrigin, r1) on an offset range resolves Cells(1,1) to Cells(ri_w,
            ' ci_w) relative to that range's top-left cell. Each step therefore yields a block
            ' ri_w rows by ci_w columns starting where the offset lands.
            rOrigin = ExcelApp.Cells(1, 1)
            '   ===============================================================================================================

            '   ===============================================================================================================
            'Excel.Application - report title:
            r0 = 1
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            ' If the active cell of the new sheet is A1, Offset(1,1) with a one-by-one size puts
            ' the title in B2.
            r = r.Offset(r0, c0).Range(rOrigin, r1)
            ' The formatting helpers below take no range argument, so the target block is selected
            ' before each of them is called.
            r.Select()
            If IsAmortizationScheme = True Then r.Value = "AMORTIZATION SCHEME REPORT"
            If IsAmortizationScheme = False Then r.Value = "ACCUMULATION SCHEME REPORT"
            cFormatRange_ReportTitle1()
            '   ===============================================================================================================

            '   ===============================================================================================================
            'Excel.Application - main heading:
            r0 = 2
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            ' Two rows down and one column right of the title, so from B2 the heading lands in C4.
            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = "CHART:"
            cFormatRange_Heading1()
            '   ===============================================================================================================

            '   ===============================================================================================================
            'Excel.Application - second heading:
            r0 = 21
            c0 = 0

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            ' Twenty-one rows below CHART: leaves the space the chart routine covers with C6:O23.
            ' From C4 this is C25, so moving either heading means moving that fixed chart range
            ' too.
            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = "PARAMETERS:"
            cFormatRange_Heading1()
            '   ===============================================================================================================

            '   ===============================================================================================================
            'Excel.Application - amortization scheme model input:
            '   ===============================================================================================================
            'Excel.Application - amortization scheme label input:

            'Excel.Application - amortization scheme label input:
            r0 = 2
            c0 = 0

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            ' The first label sits two rows under PARAMETERS:, for example in C27.
            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            If IsAmortizationScheme = True Then r.Value = "Amortization Scheme:"
            If IsAmortizationScheme = False Then r.Value = "Accumulation Scheme:"
            cFormatRange_InputLabel1(True)
            ''========================================================
            'Excel.Application - amortization scheme value input:
            r0 = 0
            ' Every input is a label and value pair: the value goes one column right of its label.
            ' The next label then uses Offset(1,-1) to step down a row and back to the label
            ' column.
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = AmortizationScheme
            cFormatRange_InputValue1(True)
            ' The address is read right after the value is written, while r still points at this
            ' cell. The formula built later depends on it.
            AmortizationScheme_Address = r.Address
            '   ===============================================================================================================

            '   ===============================================================================================================
            'Excel.Application - present value input:

            'Excel.Application - present value label input:
            r0 = 1
            c0 = -1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            If IsAmortizationScheme = True Then r.Value = "Present value:"
            If IsAmortizationScheme = False Then r.Value = "Future value:"
            cFormatRange_InputLabel1(True)

            'Present value value input:
            r0 = 0
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = PresentValue
            cFormatRange_InputValue1(True)
            PresentValue_Address = r.Address
            '-----------------
            'Excel.Application - number of payments input:

            'Excel.Application - number of payments label input:
            r0 = 1
            c0 = -1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = "Number of payments:"
            cFormatRange_InputLabel1(True)

            'Excel.Application - number of payments value input:
            r0 = 0
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = NumberOfPayments
            cFormatRange_InputValue1(True)
            NumberOfPayments_Address = r.Address
            '-----------------
            'Excel.Application - frequency input:

            'Excel.Application - frequency label input:
            r0 = 1
            c0 = -1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = "Frequency:"
            cFormatRange_InputLabel1(True)

            'Excel.Application - frequency value input:
            r0 = 0
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = FrequencyName
            cFormatRange_InputValue1(True)
            FrequencyName_Address = r.Address
            '-----------------
            'Excel.Application - annual interest rate:

            'Excel.Application - interest rate label input:
            r0 = 1
            c0 = -1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = "Interest rate (per year):"
            cFormatRange_InputLabel1(True)

            'Excel.Application - interest rate value input:
            r0 = 0
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = InterestRate
            cFormatRange_InputValue1(True)
            ' The rate is stored as a fraction, so 0.05 displays as 5.0%.
            r.NumberFormat = "0.0%"
            InterestRate_Address = r.Address
            '-----------------
            If IsAmortizationScheme = True Then

                'Excel.Application - first payment input:

                'Excel.Application - first payment label input:
                r0 = 1
                ' Only the amortization path adds this row, so on the accumulation path every
                ' later input sits one row higher.
                c0 = -1

                ri_w = 1
                ci_w = 1

                r1 = ExcelApp.Cells(ri_w, ci_w)

                r = r.Offset(r0, c0).Range(rOrigin, r1)
                r.Select()
                r.Value = "First Payment:"
                cFormatRange_InputLabel1(True)

                'Excel.Application - first payment value input:
                r0 = 0
                c0 = 1

                ri_w = 1
                ci_w = 1

                r1 = ExcelApp.Cells(ri_w, ci_w)

                r = r.Offset(r0, c0).Range(rOrigin, r1)
                r.Select()
                r.Value = FirstPayment
                cFormatRange_InputValue1(True)
                FirstPayment_Address = r.Address
            End If
            '-----------------
            'Excel.Application - payments intervals input:

            'Excel.Application - payments intervals label input:
            r0 = 1
            c0 = -1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = "Payments Interval:"
            cFormatRange_InputLabel1(True)

            'Excel.Application - payments intervals value input:
            r0 = 0
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = PaymentsIntervals
            cFormatRange_InputValue1(True)
            PaymentsIntervals_Address = r.Address
            '-----------------
            If IsAmortizationScheme = True Then

                'Excel.Application - face value input:

                'Excel.Application - face value label input:
                r0 = 1
                ' With both optional rows present, the growth rate ends in row 35 (from a start at
                ' A1). Without them it ends in row 33.
                c0 = -1

                ri_w = 1
                ci_w = 1

                r1 = ExcelApp.Cells(ri_w, ci_w)

                r = r.Offset(r0, c0).Range(rOrigin, r1)
                r.Select()
                r.Value = "Face Value:"
                cFormatRange_InputLabel1(True)

                'Excel.Application - face value value input:
                r0 = 0
                c0 = 1

                ri_w = 1
                ci_w = 1

                r1 = ExcelApp.Cells(ri_w, ci_w)

                r = r.Offset(r0, c0).Range(rOrigin, r1)
                r.Select()
                r.Value = FaceValue
                cFormatRange_InputValue1(True)
                FaceValue_Address = r.Address
            End If
            '-----------------
            'Excel.Application - payment growth rate input:

            'Excel.Application - payment growth rate label input:
            r0 = 1
            c0 = -1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = "Payment Growth Rate:"
            cFormatRange_InputLabel1(True)

            'Excel.Application - payment growth rate value input:
            r0 = 0
            c0 = 1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            r.Value = PaymentGrowthRate
            cFormatRange_InputValue1(True)
            PaymentGrowthRate_Address = r.Address
            ' The number format is applied after the address is captured and changes only how the
            ' cell displays.
            r.NumberFormat = "0.0%"
            '-----------------
            '   ===============================================================================================================

            '   ===============================================================================================================
            'Excel.Application - results heading:
            r0 = 3
            ' Three rows below the last value and back to the label column, for example from D35
            ' to C38.
            c0 = -1

            ri_w = 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            If IsAmortizationScheme = True Then r.Value = "AMORTIZATION:"
            If IsAmortizationScheme = False Then r.Value = "ACCUMULATION:"
            cFormatRange_Heading1()
            '   ===============================================================================================================
            '   ===============================================================================================================
            'Excel.Application - amortization schedule - Model formula:
            r0 = 2
            ' The formula goes into a one-row, five-column block, for example C40:G40.
            ' cMultipleValuesFormula is then called before the block's size is read.
            c0 = 0

            ri_w = 1
            ci_w = 5

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()

            ' Range.Address with its defaults gives absolute addresses without a sheet name, so
            ' the formula points at cells on its own sheet. The argument order here (scheme,
            ' value, rate, count, frequency, interval, first payment, face value, growth) differs
            ' from the row order on the sheet. It must follow the worksheet function's parameters,
            ' not the layout.
            If IsAmortizationScheme = True Then r.FormulaArray = "=sAmortizationSchedule(" & AmortizationScheme_Address & " , " & PresentValue_Address & " , " & InterestRate_Address & " , " & NumberOfPayments_Address & " , " & FrequencyName_Address & " , " & PaymentsIntervals_Address & " , " & FirstPayment_Address & " , " & FaceValue_Address & " , " & PaymentGrowthRate_Address & ")"
            ' The accumulation call passes seven arguments and leaves out FirstPayment and
            ' FaceValue, whose addresses are Nothing on this path.
            If IsAmortizationScheme = False Then r.FormulaArray = "=sAccumulationSchedule(" & AmortizationScheme_Address & " , " & PresentValue_Address & " , " & InterestRate_Address & " , " & NumberOfPayments_Address & " , " & FrequencyName_Address & " , " & PaymentsIntervals_Address & " , " & PaymentGrowthRate_Address & ")"
            cFormatRange_InputLabel2(False)

            ' Called between entering the formula and measuring it, so cGetArrayDimensions below
            ' reads the block that exists after this call.
            Call cMultipleValuesFormula()

            '=================================
            AmortizationScheme_Dimension = cGetArrayDimensions(r)
            ''=================================
            r0 = 1
            ' Moves one row down from the formula block and takes a single column that is one row
            ' shorter than the result, skipping its first row. For example, a 13-row by 5-column
            ' result gives a 12-row period range in the first column.
            c0 = 0

            ri_w = AmortizationScheme_Dimension(0, 0) - 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            cFormatRange_InputLabel1(True)
            '============================================ 
            Time = r.Address

            ' One column right, the block spans the same rows and the remaining columns, so a
            ' 5-column result gets a 12-by-4 value area formatted.
            r0 = 0
            c0 = 1

            ri_w = AmortizationScheme_Dimension(0, 0) - 1
            ci_w = AmortizationScheme_Dimension(0, 1) - 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            cFormatRange_ParameterValue1(True)
            '==============================================
            r0 = 0
            ' Offset(0,0) keeps the top-left of the value area and narrows it to one column. The
            ' result's second column becomes Saldo_Address.
            c0 = 0

            ri_w = AmortizationScheme_Dimension(0, 0) - 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            Saldo_Address = r.Address

            ' Each further Offset(0,1) steps one column right: the third column becomes
            ' Interest_Address and the fourth becomes Principal_Address. A fifth column is
            ' formatted but not charted.
            r0 = 0
            c0 = 1

            ri_w = AmortizationScheme_Dimension(0, 0) - 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            Interest_Address = r.Address

            r0 = 0
            c0 = 1

            ri_w = AmortizationScheme_Dimension(0, 0) - 1
            ci_w = 1

            r1 = ExcelApp.Cells(ri_w, ci_w)

            r = r.Offset(r0, c0).Range(rOrigin, r1)
            r.Select()
            Principal_Address = r.Address
            '============================================ 
            Call cAmortizationSchemeChart(IsAmortizationScheme, Time, Saldo_Address, Principal_Address, Interest_Address)

            ' Runs right after the chart routine, which ends by selecting the new chart's plot
            ' area.
            Call cFormatGraphPlotAreaGrey()

        Catch ex As Exception
            ' Cells written before a failure stay on the sheet; only the message is reported.
            MsgBox(ex.Message)
        Finally
            ' Drops the add-in's references to these COM objects whether or not an error occurred.
            ' r holds the last range the cursor reached.
            If Not IsNothing(r) Then Marshal.ReleaseComObject(r)
            If Not IsNothing(rOrigin) Then Marshal.ReleaseComObject(rOrigin)
            If Not IsNothing(r1) Then Marshal.ReleaseComObject(r1)
            If Not IsNothing(ws) Then Marshal.ReleaseComObject(ws)
            If Not IsNothing(window) Then Marshal.ReleaseComObject(window)
        End Try


    End Sub

    ''' <summary>
    ''' Adds a chart object placed and sized over C6:O23 of the active sheet and fills it with three
    ''' series built from address strings. Interest and the principal or payment series stack as
    ''' columns on the primary axis, and the balance is a line on a secondary axis. Apart from the
    ''' axis block, errors are not caught here; they reach the caller after the Finally block runs.
    ''' </summary>
    Public Sub cAmortizationSchemeChart(ByVal IsAmortizationScheme As Boolean, ByVal TimeAddress As String, ByVal SaldoDevedorAddress As String, ByVal AmortizacaoAddress As String, ByVal JurosAddress As String)

        ' RGB packs the red, green and blue parts into the Integer form that the fill and line
        ' colour properties take.
        Dim WindowsColor_Blue As Integer = RGB(44, 62, 80)
        Dim WindowsColor_LightBlue As Integer = RGB(91, 155, 213)
        Dim WindowsColor_LightGrey As Integer = RGB(166, 166, 166)

        Dim chart As Excel.Chart = Nothing
        Dim chartTitle As Excel.ChartTitle = Nothing

        Dim axis_X_1 As Excel.Axis = Nothing
        Dim axis_Y_1 As Excel.Axis = Nothing
        Dim axis_Y_2 As Excel.Axis = Nothing

        Dim r As Excel.Range = Nothing

        ' These starting values are always replaced by the geometry of C6:O23 before the chart is
        ' added.
        Dim ChartObject_Height As Double = 10
        Dim ChartObject_Width As Double = 10
        Dim ChartObject_Top As Double = 10
        Dim ChartObject_Left As Double = 10

        Dim ch As Excel.ChartObject
        Dim chartobjects As Excel.ChartObjects
        Dim seriesCollection As Excel.SeriesCollection
        Dim ws As Excel.Worksheet
        Dim WorksheetName As String
        Dim Series1Name As String

        Try

            '   ==============================================================
            'Chart Range Address
            r = ExcelApp.Range("C6:O23")
            ' Height, width, top and left are measured in points, the same units ChartObjects.Add
            ' takes.
            ChartObject_Height = r.Height
            ChartObject_Width = r.Width
            ChartObject_Top = r.Top
            ChartObject_Left = r.Left
            '   ==============================================================

            '   ==============================================================
            ws = ExcelApp.ActiveSheet
            '   ==============================================================

            '   ==============================================================
            'Chart constructor
            chartobjects = ws.ChartObjects

            ' Add takes left, top, width and height in that order, so the chart covers exactly the
            ' measured range.
            ch = chartobjects.Add(ChartObject_Left, ChartObject_Top, ChartObject_Width, ChartObject_Height)
            chart = ch.Chart
            ' Sets the type for the whole chart. The first two series therefore stack, and each
            ' column's height is the interest plus the second series for that period.
            chart.ChartType = Excel.XlChartType.xlColumnStacked
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -  -
            '   Get worksheet name to create chart series addresses:
            seriesCollection = chart.SeriesCollection

            Dim t(,) As Double = Nothing
            Dim xlt(,) As Double = Nothing

            ' The sheet name is wrapped in single quotes in each reference so names with spaces
            ' still parse, giving references such as ='AmortizationScheme'!$E$41:$E$52.
            WorksheetName = ws.Name
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            seriesCollection.NewSeries()
            ' Series are addressed by position 1, 2 and 3, in the order of the NewSeries calls.
            With seriesCollection.Item(1)
                .Name = "Interest"
                .Values = "=" & "'" & WorksheetName & "'" & "!" & JurosAddress
                .XValues = "=" & "'" & WorksheetName & "'" & "!" & TimeAddress
                .Format.Fill.ForeColor.RGB = WindowsColor_LightGrey
                .Format.Line.ForeColor.RGB = WindowsColor_LightGrey
                ' Hides the column borders so only the fill shows.
                .Format.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            End With
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            Series1Name = Nothing
            If IsAmortizationScheme = True Then Series1Name = "Principal"
            If IsAmortizationScheme = False Then Series1Name = "Payment"
            seriesCollection.NewSeries()
            With seriesCollection.Item(2)
                .Name = Series1Name
                .Values = "=" & "'" & WorksheetName & "'" & "!" & AmortizacaoAddress
                .XValues = "=" & "'" & WorksheetName & "'" & "!" & TimeAddress
                .Format.Fill.ForeColor.RGB = WindowsColor_LightBlue
                .Format.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            End With
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            chart.PlotVisibleOnly = True
            ' The property ends False, so values in hidden rows or columns are still plotted.
            chart.PlotVisibleOnly = False
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - 
            seriesCollection.NewSeries()
            With seriesCollection.Item(3)
                .Name = "Balance"
                .Values = "=" & "'" & WorksheetName & "'" & "!" & SaldoDevedorAddress
                .XValues = "=" & "'" & WorksheetName & "'" & "!" & TimeAddress
                ' A series-level type overrides the stacked columns for this series only, so the
                ' balance is drawn as a line over the columns.
                .ChartType = Excel.XlChartType.xlLine
                .Format.Fill.ForeColor.RGB = WindowsColor_Blue
                .Format.Line.ForeColor.RGB = WindowsColor_Blue
                ' On the secondary axis the balance gets its own scale, independent of the
                ' interest and principal amounts.
                .AxisGroup = Excel.XlAxisGroup.xlSecondary
            End With
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            Dim Series2Name_Y1 As String = Nothing
            ' The primary value axis title follows the scheme, in the same way as the second
            ' series name.
            If IsAmortizationScheme = True Then Series2Name_Y1 = "Interest and Principal"
            If IsAmortizationScheme = False Then Series2Name_Y1 = "Interest and Payments"
            ' Any error while setting the axes is swallowed and the remaining axis steps are
            ' skipped. The legend below is still added.
            Try
                axis_X_1 = chart.Axes(Excel.XlAxisType.xlCategory, Excel.XlAxisGroup.xlPrimary)
                With axis_X_1
                    .HasTitle = True
                    .AxisTitle.Text = "Period"
                End With

                axis_Y_1 = chart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlPrimary)
                With axis_Y_1
                    .HasTitle = True
                    .AxisTitle.Text = Series2Name_Y1
                End With

                axis_Y_2 = chart.Axes(Excel.XlAxisType.xlValue, Excel.XlAxisGroup.xlSecondary)
                With axis_Y_2
                    .HasTitle = True
                    .AxisTitle.Text = "Balance"
                    ' Fixes the balance axis to start at zero.
                    .MinimumScale = 0
                End With

            Catch ex As Exception

            End Try
            '- - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -
            chart.HasLegend = True
            chart.Legend.Position = Excel.XlLegendPosition.xlLegendPositionBottom
            ' Selecting the plot area is the last step, so it is what stays selected when control
            ' returns to the caller.
            chart.PlotArea.Select()
            '   ==============================================================

        Finally
            ' Each reference is released if it was set, including when an exception is on its way
            ' to the caller.
            If Not IsNothing(axis_X_1) Then Marshal.ReleaseComObject(axis_X_1)
            If Not IsNothing(axis_Y_1) Then Marshal.ReleaseComObject(axis_Y_1)
            If Not IsNothing(axis_Y_2) Then Marshal.ReleaseComObject(axis_Y_2)
            If Not IsNothing(chartTitle) Then Marshal.ReleaseComObject(chartTitle)
            If Not IsNothing(chart) Then Marshal.ReleaseComObject(chart)
            If Not IsNothing(seriesCollection) Then Marshal.ReleaseComObject(seriesCollection)
            If Not IsNothing(ch) Then Marshal.ReleaseComObject(ch)
            If Not IsNothing(chartobjects) Then Marshal.ReleaseComObject(chartobjects)
            If Not IsNothing(ws) Then Marshal.ReleaseComObject(ws)
            If Not IsNothing(r) Then Marshal.ReleaseComObject(r)
        End Try

    End Sub
#End Region

End Class
