Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' Builds the Black-Litterman report on a new sheet named Portfolio. AssetNames sets the asset
    ''' count N, which sizes every block. HistoricalCovarianceMatrix is N by N, and MarketWeights is
    ''' a one-dimensional list of N values written across one row. AbsoluteViews is a
    ''' two-dimensional array with 2 columns (asset index, performance). RelativeViews has 3 columns
    ''' (superior index, inferior index, performance). Tau, RiskAversionOfMarketPortfolio and
    ''' YearFractionOfInputtedReturns are written to the sheet as given. Each value is then read by
    ''' the worksheet formulas through its cell address. The defaults for both view arguments are a
    ''' scalar Long, not an array, which the view counting below treats as "no views".
    ''' </summary>
    Public Sub cPortfolio_BlackLittermanFullReport(ByVal AssetNames As String(),
                                                   ByVal HistoricalCovarianceMatrix As Object(,),
                                                   ByVal RiskFree As Double, ByVal LongOnly As Boolean,
                                                   ByVal MarketWeights As Object(),
                                                   ByVal SampleSize As Double, ByVal Tau As Object,
                                                   ByVal RiskAversionOfMarketPortfolio As Object,
                                                   ByVal YearFractionOfInputtedReturns As Object,
                                                   Optional ByVal AbsoluteViews As Object = 8348712389471288784L,
                                                   Optional ByVal RelativeViews As Object = 8348712389471288784L)

        'Creates a Black and Litterman Report

        cNewWorksheetWithName("Portfolio") 'Name of worksheet

        '***************************************************
        'Write data
        '***************************************************

        'General Defs.

        Dim wnd As Excel.Window = Nothing

        ' Runs before the Try, so a Nothing AssetNames throws straight to the caller. An empty
        ' array gives N = 0. The first block N columns wide then asks for column 0, which fails
        ' inside the Try and ends the layout there.
        Dim NoOfAssets As Integer = UBound(AssetNames) + 1

        '**** MOVE to offset ****
        'Shift          'Defines an offset
        Dim Colshift As Integer = 0
        Dim rowshift As Integer = 0


        'First cell
        Dim NextCellRow As Integer = 1
        Dim NextCellColumn As Integer = 1

        'Update view range
        Dim OffsetCell As Excel.Range = Nothing

        Dim rng As Excel.Range = Nothing
        Dim rng2 As Excel.Range = Nothing
        Dim objInterior As Excel.Interior = Nothing
        Dim objBorders As Excel.Borders = Nothing
        Dim objBorder As Excel.Border = Nothing
        Dim objFont As Excel.Font = Nothing
        Dim wks As Excel.Worksheet = Nothing

        Dim NoOfViews As Integer = 0
        Dim NoOfAbolsuteViews As Integer = 0
        Dim NoOfRelativeViews As Integer = 0

        Try
            ' UBound on the scalar Long default, or on Nothing, throws. The Catch turns that into
            ' a count of 0, which skips writing that views block.
            NoOfAbolsuteViews = UBound(AbsoluteViews, 1) + 1
        Catch
            NoOfAbolsuteViews = 0
        End Try
        Try
            ' Same rule as the absolute views. A missing or non-array argument counts as zero
            ' relative views.
            NoOfRelativeViews = UBound(RelativeViews, 1) + 1
        Catch
            NoOfRelativeViews = 0
        End Try

        ' The absolute and relative views sit side by side and start on the same row. The taller
        ' of the two sets how far down the posterior outputs begin. Example: 3 absolute and 5
        ' relative views reserve 5 rows.
        NoOfViews = Math.Max(NoOfAbolsuteViews, NoOfRelativeViews)

        'Defines cell addresses for ranges (later formulas)
        Dim LongOnlyInputAddress As String = Nothing
        Dim RiskFreeInputAddress As String = Nothing
        Dim DividendsInputAddress As String = Nothing
        Dim ReturnTypeInputAddress As String = Nothing
        Dim RiskTypeInputAddress As String = Nothing
        Dim MeanOutput As String = Nothing
        Dim CovarianceOutput As String = Nothing
        Dim StdOutput As String = Nothing
        Dim PortfolioAddress As String = Nothing
        Dim MVPortfolioAddress As String = Nothing
        Dim EqualWeightAddress As String = Nothing
        Dim TangencyAddress As String = Nothing
        Dim EfficFrontierPortfolioAddress As String = Nothing
        Dim EqualWeightPortfolioAddress As String = Nothing
        Dim EqualWeightWeightsAddress As String = Nothing
        Dim EfficFrontierStdRange As String = Nothing
        Dim EfficFrontierMeanRange As String = Nothing
        Dim MVStdPortfAddress As String = Nothing
        Dim MVMeanPortfAddress As String = Nothing
        Dim TauInputAddress As String = Nothing
        Dim RiskAversionOfMarketPortfolioInputAddress As String = Nothing
        Dim YearFractionOfInputtedReturnsInputAddress As String = Nothing
        Dim MarketWeightsInputAddress As String = Nothing
        ' Stays as initialised when there are no absolute views, which leaves that argument blank
        ' in the posterior formulas.
        Dim AbsoluteViewsInputAddress As String = ""
        ' Stays as initialised when there are no relative views, which leaves that argument blank
        ' in the posterior formulas.
        Dim RelativeViewsInputAddress As String = ""
        Dim FullCovarianceMatrixInputAddress As String = Nothing
        Dim SampleSizeInputAddress As String = Nothing


        ' Any error from here on ends the layout at the step where it happened. The Catch clears
        ' the copy mode and raises the error again, so the partly built sheet stays and the
        ' caller sees the failure.
        Try

            'Makes workbook active
            wnd = ExcelApp.ActiveWindow

            ' Applies to the active window, so it hides gridlines for whatever sheet
            ' cNewWorksheetWithName left active.
            wnd.DisplayGridlines = False


            'Points to current worksheet
            wks = ExcelApp.ActiveSheet
            ' Fixed to columns A and B of the active sheet, whatever the active cell is. Every
            ' other position in the report is relative to the active cell read next.
            wks.Columns("A:B").ColumnWidth = 2.5

            '*** MOVE TO OFFSET ABSOLUTE VIEWS ***
            OffsetCell = ExcelApp.ActiveCell

            ' rng stays Cells(1,1) for the whole routine. It is the fixed top-left argument to
            ' each OffsetCell.Range(rng, rng2) call, which sizes a block relative to OffsetCell.
            rng = ExcelApp.Cells(1, 1)

            rowshift = 1
            Colshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            ' Every step repeats one pattern. Offset moves the top-left by rowshift and Colshift
            ' from the top-left of the previous block. Range(rng, rng2) then widens it to
            ' NextCellRow rows by NextCellColumn columns. Because each move starts from the
            ' previous top-left, changing one shift moves every block after it. The block size
            ' never affects where the next block goes.
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)


            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            ' The block is selected before it is written and formatted. The cFormatRange_ helpers
            ' take no range argument, so keep each Select ahead of its helper when moving steps.
            OffsetCell.Select()

            OffsetCell.Value = "BLACK AND LITTERMAN PORTFOLIO REPORT"
            cFormatRange_ReportTitle1()

            '*****************************************************************************
            '*****************************************************************************
            '*****************************************************************************

            'Frontier
            '#####################
            '# WRITE PARAMETERS  #
            '#####################

            rowshift = 2
            Colshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)


            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "EFFICIENT FRONTIER:"
            cFormatRange_Heading1()

            '******************************************************************

            'Writes cell
            Colshift = 0
            ' Leaves a 20-row gap between the EFFICIENT FRONTIER heading and PARAMETERS.
            rowshift = 21
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)


            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "PARAMETERS:"
            cFormatRange_Heading1()

            '**********************************
            ' PARAMETRO 1 - Long ONly
            '**********************************

            'Writes cell
            Colshift = 0
            ' From here on, labels go in one column and values one column to the right. Steps
            ' alternate Colshift -1 and +1 to move between them row by row.
            rowshift = 2
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Long Only:"
            cFormatRange_InputLabel1()


            'Value
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = LongOnly
            cFormatRange_InputValue1()

            ' Address returns the absolute form, such as $C$26. Formulas built from it keep
            ' pointing at this input cell, so editing the cell on the sheet recalculates every
            ' output that reads it.
            LongOnlyInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO 2 - Risk Free
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Risk Free:"
            cFormatRange_InputLabel1()


            'Value
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = RiskFree
            cFormatRange_InputValue1()

            ' Formats the risk free rate as a percentage. Example: 0.02 shows as 2.0%.
            OffsetCell.NumberFormat = "0.0%"

            'Writes address
            RiskFreeInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO 3 - Max Return
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Last return frontier:"
            cFormatRange_InputLabel1()


            'Value
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' Text read by the efficient frontier formula through ReturnTypeInputAddress. The user
            ' can overwrite it on the sheet.
            OffsetCell.Value = "Default"
            cFormatRange_InputValue1()

            'Writes address
            ReturnTypeInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO 4 - Sample Size
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Sample Size:"
            cFormatRange_InputLabel1()


            'Value
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = SampleSize
            cFormatRange_InputValue1()

            'Writes address
            SampleSizeInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO 3 - Market's Tau
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Tau:"
            cFormatRange_InputLabel1()

            'Value
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = Tau
            cFormatRange_InputValue1()

            'Writes address
            TauInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO - Year Fraction of Inputted Returns
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Year Fraction:"
            cFormatRange_InputLabel1()

            'Value
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = YearFractionOfInputtedReturns
            cFormatRange_InputValue1()

            'Writes address
            YearFractionOfInputtedReturnsInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO - Risk Aversion of the Market Portfolio
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Risk Aversion:"
            cFormatRange_InputLabel1()


            'Value
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = RiskAversionOfMarketPortfolio
            cFormatRange_InputValue1()

            'Writes address
            RiskAversionOfMarketPortfolioInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO - Market Weights
            '**********************************

            'Label
            'Writes cell
            Colshift = 0
            rowshift = 2
            NextCellRow = 1
            ' N columns wide, in the value column, so each asset name sits above its market weight
            ' on the next row.
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' A one-dimensional array fills the row left to right, so AssetNames must hold N
            ' entries in the same order as the weights and matrix rows.
            OffsetCell.Value = AssetNames
            cFormatRange_InputLabel1()


            'Values
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "MarketWeights:"
            cFormatRange_InputLabel1()

            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            ' One row of N cells to the right of the label, aligned under the asset names written
            ' above.
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = MarketWeights
            OffsetCell.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1()

            'Writes address
            MarketWeightsInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' PARAMETRO 6 - Full Covariance Matrix
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Historical Covariance:"

            'Makes range for covariance matrix
            'Writes cell
            Colshift = 0
            rowshift = 0
            ' Formats the label column down the full N rows of the matrix that follows.
            NextCellRow = NoOfAssets
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            cFormatRange_InputLabel1(False)

            'Values
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = NoOfAssets
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' The block is N by N, so HistoricalCovarianceMatrix must be square with one row and
            ' column per asset, in AssetNames order.
            OffsetCell.Value = HistoricalCovarianceMatrix
            OffsetCell.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1()

            'Writes address
            FullCovarianceMatrixInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)


            '**********************************
            ' PARAMETRO 6 - Absolute Views
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            ' 1 + N rows below the top of the covariance block. This clears its N rows and leaves
            ' one blank row before the views.
            rowshift = 1 + NoOfAssets
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Absolute views:"
            cFormatRange_InputLabel1()

            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Asset Index"
            cFormatRange_InputLabel2()


            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Performance"
            cFormatRange_InputLabel2()

            'Writes cell
            Colshift = 2
            ' Two columns right of "Performance", so one blank column separates the absolute and
            ' relative view headers.
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Relative views:"
            cFormatRange_InputLabel1()

            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Asset Index (Superior return)"
            cFormatRange_InputLabel2()


            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Asset Index (Inferior return)"
            cFormatRange_InputLabel2()

            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Performance"
            cFormatRange_InputLabel2()


            'Values
            'Writes cell
            Colshift = -6
            ' Returns to the "Asset Index" column, one row below the headers, where the view data
            ' starts.
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' All shifts inside this branch are zero, so the top-left stays where it was. The next
            ' Colshift = 4 lands on the relative view columns whether or not absolute views were
            ' written.
            If NoOfAbolsuteViews > 0 Then
                'Writes cell
                Colshift = 0
                rowshift = 0
                NextCellRow = NoOfAbolsuteViews
                ' Two columns, matching the "Asset Index" and "Performance" headers. Example: 3
                ' views fill a 3 by 2 block.
                NextCellColumn = 2
                rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

                'Moves to new range, but FIRST it selects "A1" top left cell
                'so the shifts will take "A1" as the zero point
                OffsetCell = OffsetCell.Offset(rowshift, Colshift)

                'Selects range to delete
                OffsetCell = OffsetCell.Range(rng, rng2)

                OffsetCell.Select()

                OffsetCell.Value = AbsoluteViews
                cFormatRange_InputValue1()

                AbsoluteViewsInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            End If

            'Writes cell
            Colshift = 4
            ' Four columns right of "Asset Index" is the "Asset Index (Superior return)" header
            ' column.
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' Zero shifts again keep the top-left fixed, so the -5 column move to the posterior
            ' mean label holds in every case.
            If NoOfRelativeViews > 0 Then
                'Writes cell
                Colshift = 0
                rowshift = 0
                NextCellRow = NoOfRelativeViews
                ' Three columns, matching the superior index, inferior index and performance
                ' headers.
                NextCellColumn = 3
                rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

                'Moves to new range, but FIRST it selects "A1" top left cell
                'so the shifts will take "A1" as the zero point
                OffsetCell = OffsetCell.Offset(rowshift, Colshift)

                'Selects range to delete
                OffsetCell = OffsetCell.Range(rng, rng2)

                OffsetCell.Select()

                OffsetCell.Value = RelativeViews
                cFormatRange_InputValue1()

                RelativeViewsInputAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            End If


            '**********************************
            '**********************************
            ' ADD OTHER RANGES: NON ZERO OFFSET FROM VIEWS
            '**********************************
            '**********************************


            '''''' ' Down ##################################################################

            '**********************************
            ' OUPUT Posterior mean
            '**********************************

            'Label
            'Writes cell
            Colshift = -5
            ' -5 from the relative view column returns to the label column. 1 + NoOfViews rows
            ' down from the first view row clears the taller views block and leaves one blank row.
            ' With no views it still leaves a blank row under the headers.
            rowshift = 1 + NoOfViews
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Posterior Mean:"
            cFormatRange_InputLabel1()

            'Values
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' The posterior mean and covariance formulas take the same eight inputs in the same
            ' order. A change to one argument list needs the same change in the other. Blank
            ' arguments come from view blocks that were not written.
            OffsetCell.FormulaArray = "=sPortfolio_MeanBlackAndLitterman(" & FullCovarianceMatrixInputAddress & ", " & SampleSizeInputAddress & "," & MarketWeightsInputAddress & "," &
                                       AbsoluteViewsInputAddress & "," & RelativeViewsInputAddress & "," & TauInputAddress & "," & RiskAversionOfMarketPortfolioInputAddress & "," & YearFractionOfInputtedReturnsInputAddress & ")"
            OffsetCell.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1()

            'Writes address
            MeanOutput = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' OUPUT Posterior covariance
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            ' Two rows below the mean row. The gap row between them is filled by the std deviation
            ' step further down.
            rowshift = 2
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Covariance:"

            'Writes cell
            Colshift = 0
            rowshift = 0
            NextCellRow = NoOfAssets
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            cFormatRange_InputLabel1(False)

            'Values
            'Writes cell
            Colshift = 1
            rowshift = 0
            ' N by N, the same shape as the historical covariance block.
            NextCellRow = NoOfAssets
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.FormulaArray = "=sPortfolio_CovarianceBlackAndLitterman(" & FullCovarianceMatrixInputAddress & "," & SampleSizeInputAddress & "," & MarketWeightsInputAddress & "," &
                                       AbsoluteViewsInputAddress & "," & RelativeViewsInputAddress & "," & TauInputAddress & "," & RiskAversionOfMarketPortfolioInputAddress & "," & YearFractionOfInputtedReturnsInputAddress & ")"
            OffsetCell.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1()

            'Writes address
            CovarianceOutput = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' OUPUT Posterior standard deviation
            '**********************************

            'Label
            'Writes cell
            Colshift = -1
            ' One row up and one column left of the covariance top-left. This is the blank row
            ' left between the posterior mean and the covariance.
            rowshift = -1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Std deviation:"
            OffsetCell.NumberFormat = "0.0%"
            cFormatRange_InputLabel1()


            'Values
            'Writes cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' Takes the square root of each diagonal variance, giving each asset's standard
            ' deviation. Example: a variance of 0.04 gives 0.2, shown as 20.0%.
            OffsetCell.FormulaArray = "=sMxGetDiagonal(" & CovarianceOutput & ",FALSE)^0.5"
            OffsetCell.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1()

            'Writes address
            StdOutput = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            '**********************************
            '**********************************
            ' PORTFOLIOS
            '**********************************
            '**********************************
            '**********************************

            ' Down ##################################################################

            'Label
            'Writes cell
            Colshift = -1
            ' 3 + N rows below the std deviation row. This clears the N covariance rows and leaves
            ' two blank rows before the PORTFOLIOS heading.
            rowshift = 3 + NoOfAssets
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "PORTFOLIOS:"
            cFormatRange_Heading1()


            '***** PORTFOLIO ADDRESS *************
            'Adds WEIGHTS as an entry
            Colshift = 1
            rowshift = 2
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "WEIGHTS"

            'Writes weights
            Colshift = 0
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            cFormatRange_InputLabel2(False)


            ' Puts "RISK & RETURN" in the column right after the N weight columns. The std
            ' deviation and mean of each portfolio sit in this column and the one after it.
            Colshift = NoOfAssets
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "RISK & RETURN"

            cFormatRange_InputLabel2()

            'Writes Asset Names again as another entry
            Colshift = 0
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 2
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            cFormatRange_InputLabel2(False)

            'Writes asset names on weights
            Colshift = -NoOfAssets
            ' Back to the first weight column, one row down, for the asset name header row.
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = AssetNames
            cFormatRange_InputLabel1(True)

            'Writes "STEADV DEv in last cell
            Colshift = NoOfAssets
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Std Deviation"
            cFormatRange_InputLabel1(True)


            'Writes "Mean" in last cell
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Mean"
            cFormatRange_InputLabel1(True)

            '***********************************************************
            '***********************************************************
            '***********************************************************

            '***********************************************************
            '***********************************************************
            '***********************************************************
            'Enter "My Portfolio"
            Colshift = -2 - NoOfAssets
            ' -2 - N moves from the "Mean" column back to the label column for the first portfolio
            ' row.
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "My Portfolio"
            cFormatRange_InputLabel1(True)

            '***********************************************************
            '***********************************************************
            '***********************************************************
            'Add "WEIGHTS" OF MY PORTFOLIO, user can customise weights of what he wants to see
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            'weights
            OffsetCell.Value = 0
            cFormatRange_InputValue1(True)
            OffsetCell.NumberFormat = "0.0%"

            'Writes box containing address of weights of my selection
            PortfolioAddress = OffsetCell.Address(False, False, Excel.XlReferenceStyle.xlA1)


            'Std deviation
            Colshift = NoOfAssets
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' PortfolioAddress is in relative form, unlike the absolute covariance and mean
            ' addresses. When this cell and the mean cell are pasted down later, each pasted row
            ' reads the weights on its own row.
            OffsetCell.Formula = "=sPortfolio_StandardDeviation(" & CovarianceOutput & "," & PortfolioAddress & ")"
            cFormatRange_ParameterValue2(True)
            OffsetCell.NumberFormat = "0.0%"

            'Expected return
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Formula = "=sPortfolio_Mean(" & MeanOutput & "," & PortfolioAddress & ")"
            cFormatRange_ParameterValue2(True)
            OffsetCell.NumberFormat = "0.0%"


            '**********************************
            ' MINIMUM VARIANCE PORTFOLIO
            '**********************************

            'Label

            Colshift = -2 - NoOfAssets
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Minimum Variance"
            cFormatRange_InputLabel1(True)

            'MIN VARIANCE OPTIMISER

            'Writes weights
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' Reads only the posterior covariance and the long only flag, not the posterior mean.
            OffsetCell.FormulaArray = "=sPortfolio_MarkowitzMinimumVariance(" & CovarianceOutput & "," & LongOnlyInputAddress & ")"
            cFormatRange_ParameterValue1()
            OffsetCell.NumberFormat = "0.0%"

            '' Writes portfolio address to transfer into my portfolio
            MVPortfolioAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            ' TANGENCY PORTFOLIO
            '**********************************

            'Label
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Tangency"
            cFormatRange_InputLabel1(True)

            'Writes weights
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' The tangency portfolio is the only one here that reads the risk free input.
            OffsetCell.FormulaArray = "=sPortfolio_MarkowitzTangency(" & RiskFreeInputAddress & "," & MeanOutput & "," & CovarianceOutput & "," & LongOnlyInputAddress & ")"
            cFormatRange_ParameterValue1()

            '' Writes portfolio address to transfer into my portfolio
            'Writes box containing address of weights of my selection
            TangencyAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
            OffsetCell.NumberFormat = "0.0%"


            '**********************************
            ' EQUAL WEIGHT PORTFOLIO
            '**********************************

            'Label
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Equal Weighted"
            cFormatRange_InputLabel1(True)

            'Writes weights
            Colshift = 1
            rowshift = 0
            NextCellRow = 1
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' Every asset gets the same share. Example: with 4 assets each weight is 0.25, shown
            ' as 25.0%.
            OffsetCell.Value = 1 / NoOfAssets
            cFormatRange_ParameterValue1()

            'Writes portfolio address to transfer into my portfolio
            EqualWeightAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
            OffsetCell.NumberFormat = "0.0%"


            '**********************************
            '**********************************
            '**********************************
            ' EFFICIENT FRONTIER PORTFOLIO
            '**********************************
            '**********************************
            '**********************************

            'Label
            Colshift = -1
            rowshift = 1
            NextCellRow = 1
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            OffsetCell.Value = "Efficient Frontier"
            cFormatRange_InputLabel1(True)

            'Formats label column
            Colshift = 0
            rowshift = 0
            ' Ten rows, one per frontier point. This must match the 10 passed to
            ' sPortfolio_EfficientFrontierMarkowitz and the 10-row ranges used for the chart
            ' below.
            NextCellRow = 10
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            cFormatRange_InputLabel1(False)

            'Writes weights
            Colshift = 1
            rowshift = 0
            NextCellRow = 10
            NextCellColumn = NoOfAssets
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' The literal 10 is the number of frontier portfolios returned, one per row of this 10
            ' by N block.
            OffsetCell.FormulaArray = "=sPortfolio_EfficientFrontierMarkowitz(" & MeanOutput & "," & CovarianceOutput & "," & LongOnlyInputAddress & ",10, " & ReturnTypeInputAddress & ")"
            cFormatRange_ParameterValue1()
            OffsetCell.NumberFormat = "0.0%"

            '' Writes portfolio address to transfer into my portfolio
            EfficFrontierPortfolioAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            '**********************************
            '**********************************
            ' TRANSFER PORTFOLIOS TO DEFAULT PORTFOLIO
            ' equal
            ' minimum
            ' efficient frontier
            ' note that they must be transfered by copy paste special on MATRIX as the portfolio are ranges and need to be copied as a range
            '**********************************
            '**********************************
            '**********************************

            'Writes equal weight cell
            Colshift = NoOfAssets
            ' From the frontier top-left, four rows up and N columns right is the My Portfolio
            ' row, in its Std Deviation column. The 1 by 2 block holds its std deviation and mean
            ' formulas.
            rowshift = -4
            NextCellRow = 1
            NextCellColumn = 2
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()
            OffsetCell.Copy()

            'COPY EQUAL WEIGHT PORFOLIO
            'Writes cell for transfering portfolio
            Colshift = 0
            rowshift = 0
            ' Fourteen rows cover My Portfolio, minimum variance, tangency, equal weighted and the
            ' 10 frontier rows. They start at the My Portfolio row.
            NextCellRow = 14
            NextCellColumn = 2
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()
            ' Pasting all keeps the formulas. The relative weight reference shifts one row per
            ' pasted row, while the absolute covariance and mean addresses stay fixed. Each row
            ' then gets the risk and return of its own weights.
            OffsetCell.PasteSpecial(Excel.XlPasteType.xlPasteAll, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)

            Colshift = 0
            rowshift = 0
            NextCellRow = 14
            ' One column, 14 rows: the std deviation column of every portfolio row.
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            'Stores address of Equal Weight portfolio to transfer later
            'Writes portfolio address to transfer into my portfolio
            EqualWeightPortfolioAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            Colshift = 1
            rowshift = 0
            ' The mean column beside it, also 14 rows.
            NextCellRow = 14
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            'Writes weights
            EqualWeightWeightsAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '**********************************
            '*************************************************************************************
            '   ORDER TRANSFER PORTFOLIOS
            '*************************************************************************************
            '*************************************************************************************

            Colshift = -1
            ' Four rows down skips the four single-row portfolios, reaching the first of the 10
            ' frontier rows in the std deviation column.
            rowshift = 4
            NextCellRow = 10
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            EfficFrontierStdRange = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            'Writes cell for weights
            rowshift = 0
            Colshift = 1
            NextCellRow = 10
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' Frontier means, 10 rows, paired row by row with the std deviation range above for
            ' the chart.
            EfficFrontierMeanRange = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            'Minimum variance and other portfolios risk
            Colshift = -1
            ' Back up four rows to the My Portfolio row. The 4-row block covers My Portfolio,
            ' minimum variance, tangency and equal weighted.
            rowshift = -4
            NextCellRow = 4
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            ' Despite the MV name, this range holds the std deviation of all four single-row
            ' portfolios, not only minimum variance.
            MVStdPortfAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            'Minimum variance and other portfolios return
            Colshift = 1
            rowshift = 0
            NextCellRow = 4
            NextCellColumn = 1
            rng2 = ExcelApp.Cells(NextCellRow, NextCellColumn)

            'Moves to new range, but FIRST it selects "A1" top left cell
            'so the shifts will take "A1" as the zero point
            OffsetCell = OffsetCell.Offset(rowshift, Colshift)

            'Selects range to delete
            OffsetCell = OffsetCell.Range(rng, rng2)

            OffsetCell.Select()

            MVMeanPortfAddress = OffsetCell.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)


            '**********************************
            ' EFFICIENT FRONTIER
            '**********************************

            '**********************************
            '     CREATE CHART OF RETURN AND RISK ON GRAPH

            'Transporting addresses
            cEfficientFrontierChart(EfficFrontierStdRange, EfficFrontierMeanRange, MVStdPortfAddress, MVMeanPortfAddress, RiskFreeInputAddress, StdOutput, MeanOutput, AssetNames)

            ' Called after cEfficientFrontierChart, so it acts on the state that call leaves.
            cFormatGraphPlotAreaGrey()

            'Selects range to delete
            OffsetCell = ExcelApp.Range("A1")
            ' Leaves the sheet with A1 selected. The next line then cancels the copy mode started
            ' by the Copy above.
            OffsetCell.Select()

            'Clears the clipboard mode
            ExcelApp.CutCopyMode = 0

        Catch ex As Exception

            ExcelApp.CutCopyMode = 0
            Throw

        Finally

            ' Releases only the COM objects these variables still hold at the end. The Finally
            ' runs on both normal completion and on the error path.
            If Not IsNothing(OffsetCell) Then Marshal.ReleaseComObject(OffsetCell)

            If Not IsNothing(rng) Then Marshal.ReleaseComObject(rng)
            If Not IsNothing(rng2) Then Marshal.ReleaseComObject(rng2)
            If Not IsNothing(wks) Then Marshal.ReleaseComObject(wks)
            If Not IsNothing(wnd) Then Marshal.ReleaseComObject(wnd)

        End Try

    End Sub



End Class
