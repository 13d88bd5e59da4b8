' Event handlers for an Excel task pane's Econometrics, Finance and General sections. In
' Econometrics, the category combo fills the item combo with model names stripped of their
' parameter lists. The confirm button then maps the selected index back into matching arrays and
' writes either the full signature or an equation skeleton into the rich text box. The General
' matrix buttons make late-bound calls on the add-in's current instance. Each call sits between
' turning off screen updating with manual calculation and restoring both, on success and on
' failure. The other buttons open modeless forms and pass data through globals set beforehand.
Imports System.Windows.Forms.Form
Imports System.Drawing.Drawing2D


Imports SAFE.SAFERangeAndWorksheetFunctions
Imports SAFE.SAFEMatrixCommonOperationsCommonFunctions
Imports SAFE.SAFEStocksCommonFunctionsAndConverters


Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

#Region "Econometrics"
    ''' <summary>
    ''' Rebuilds the item list for the chosen category. Each list's order must match the matching
    ''' array in BtnEconometricsConfirmItem_Click, because that handler maps SelectedIndex straight
    ''' into those arrays.
    ''' </summary>
    Private Sub ComboBoxEconometricsCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEconometricsCategory.SelectedIndexChanged
        Dim ComboBox As ComboBox = CType(sender, ComboBox)
        Dim StrCategory As String = ComboBox.SelectedItem
        ' Clearing first keeps items from a previous category from building up. "Interest rate
        ' models" and "Stock models" add nothing, so the list stays empty for them.
        ComboBoxEconometricsItems.Items.Clear()
        Dim N As Integer = 0
        Select Case StrCategory
            Case "Transformations"
                Dim items() As String = {
                                            "Exp", "Log", "Sqrt", "Normalization", "Abs", "Lag(n)", "Seasonal_Difference(n)", "1st_Difference", "2nd_Difference",
                                            "Returns", "AccumulatedReturns", "LogReturns", "AccumulatedLogReturns",
                                            "Square", "Series-Mean_Squared", "Power(n)", "Fitted_AR(p)", "Fitted_MA(q)", "Fitted_ARIMA(p,d,q)", "EWMA(lamda)",
                                            "Fitted_Garch(p,q)", "Error"}
                Dim S As String
                ' UBound gives the last index, not the count, so the loop runs from 0 through N
                ' inclusive.
                N = UBound(items, 1)
                For i = 0 To N
                    S = items(i)
                    ' Only the name before the first "(" is shown, so "Lag(n)" lists as "Lag" and
                    ' "ForecastLastValue()" as "ForecastLastValue". Names without a parenthesis,
                    ' such as "Exp", pass through unchanged.
                    If S.Contains("(") Then S = S.Substring(0, S.IndexOf("("))
                    ComboBoxEconometricsItems.Items.Add(S)
                Next

            Case "Regression models"
                Dim items() As String = {"Linear", "Logistic", "Binomial_Logit", "Binomial_Probit", "Binomial_ComplementaryLogLog", "Poisson_Log", "Gamma_Reciprocal", "InverseGaussian_ReciprocalSquared"}
                Dim S As String
                N = UBound(items, 1)
                For i = 0 To N
                    S = items(i)
                    If S.Contains("(") Then S = S.Substring(0, S.IndexOf("("))
                    ComboBoxEconometricsItems.Items.Add(S)
                Next

            Case "Machine Learning"
                Dim items() As String = {"ForwardStepwise(PValueEnter,PValueLeave)", "BackwardStepwise(PValueEnter,PValueLeave)", "SupportVectorMachine(ErrorPenaltyValue,KernelName,KernelParam1,KernelParam2,KernelParam3)", "SupportVectorRegression(ErrorPenaltyValue,NonPenalizedErrorSize,KernelName,KernelParam1,KernelParam2,KernelParam3)"}
                Dim S As String
                N = UBound(items, 1)
                For i = 0 To N
                    S = items(i)
                    If S.Contains("(") Then S = S.Substring(0, S.IndexOf("("))
                    ComboBoxEconometricsItems.Items.Add(S)
                Next

            Case "Forecast models"
                Dim items() As String = {"ARIMA(p,d,q)", "AR(p)", "MA(q)", "Holt-Winters_Additive(alpha, beta, gamma, seasonalcycle)", "Holt-Winters_Multiplicative(alpha, beta, gamma, seasonalcycle)",
                                            "Holt-Winters_ExponentialSmoothing(alpha, beta)",
                                            "ForecastLastValue()", "ForecastHistoricalMean()",
                                            "MovingAverage(n)", "LinearTimeTendency()", "QuadraticTimeTendency()", "CubicTimeTendency()"}

                Dim S As String
                N = UBound(items, 1)
                For i = 0 To N
                    S = items(i)
                    If S.Contains("(") Then S = S.Substring(0, S.IndexOf("("))
                    ComboBoxEconometricsItems.Items.Add(S)
                Next

            Case "Interest rate models"

            Case "Stock models"

        End Select
    End Sub


    ''' <summary>
    ''' Writes a template for the chosen item into RichTextBoxEconometrics. The four arrays repeat,
    ''' in the same order, the lists loaded by the category handler, so an index chosen there
    ''' selects the full entry here, parameter list included.
    ''' </summary>
    Private Sub BtnEconometricsConfirmItem_Click(sender As Object, e As EventArgs) Handles BtnEconometricsConfirmItem.Click

        Dim IndexSelection As Integer
        Dim items() As String = {"Exp", "Log", "Sqrt", "Normalization", "Abs", "Lag(n)", "Seasonal_Difference(n)", "1st_Difference", "2nd_Difference",
                                            "Returns", "AccumulatedReturns", "LogReturns", "AccumulatedLogReturns",
                                            "Square", "Series-Mean_Squared", "Power(n)", "Fitted_AR(p)", "Fitted_MA(q)", "Fitted_ARIMA(p,d,q)", "EWMA(lamda)",
                                            "Fitted_Garch(p,q)", "Error"}
        Dim items2() As String = {"Linear", "Logistic", "Binomial_Logit", "Binomial_Probit", "Binomial_ComplementaryLogLog", "Poisson_Log", "Gamma_Reciprocal", "InverseGaussian_ReciprocalSquared"}
        Dim items3() As String = {"ARIMA(p,d,q)", "AR(p)", "MA(q)", "Holt-Winters_Additive(alpha, beta, gamma, seasonalcycle)", "Holt-Winters_Multiplicative(alpha, beta, gamma, seasonalcycle)",
                                            "Holt-Winters_ExponentialSmoothing(alpha, beta)",
                                            "ForecastLastValue()", "ForecastHistoricalMean()",
                                            "MovingAverage(n)", "LinearTimeTendency()", "QuadraticTimeTendency()", "CubicTimeTendency()"}

        Dim items4() As String = {"ForwardStepwise(PValueEnter,PValueLeave)", "BackwardStepwise(PValueEnter,PValueLeave)", "SupportVectorMachine(ErrorPenaltyValue,KernelName,KernelParam1,KernelParam2,KernelParam3)", "SupportVectorRegression(ErrorPenaltyValue,NonPenalizedErrorSize,KernelName,KernelParam1,KernelParam2,KernelParam3)"}

        Try
            ' With nothing selected, SelectedIndex is -1. Indexing any array with it throws, and
            ' the Catch below only moves focus.
            IndexSelection = ComboBoxEconometricsItems.SelectedIndex

            Select Case ComboBoxEconometricsCategory.SelectedItem
                Case "Transformations"
                    ' Transformations show the full entry, so "Lag" becomes "Lag(n)" and the
                    ' parameter placeholders are visible for editing.
                    RichTextBoxEconometrics.Text = items(IndexSelection)

                Case "Regression models"
                    ' The number of selected range areas sets the template's shape. The first area
                    ' is taken as Y and each further area adds one regressor.
                    Dim NumberOfRangeAreasToSelectSeries As Integer = AddinModule.cColumnSeriesFromRangeNumberofAreas
                    Dim S As String = Nothing
                    Select Case items2(IndexSelection)
                        Case "Linear"
                            ' With 3 areas the loop runs i = 2, 3 and gives " Y[ ] = C + X1[ ] +
                            ' X2[ ] ". The "+ " is added only between terms, not after the last
                            ' one. With fewer than 2 areas, S stays Nothing.
                            If NumberOfRangeAreasToSelectSeries >= 2 Then
                                S = " Y[ ] = C + "
                                For i = 2 To NumberOfRangeAreasToSelectSeries
                                    S = S + "X" + CStr(i - 1) + "[ ] "
                                    If i < NumberOfRangeAreasToSelectSeries Then S = S + "+ "
                                Next
                            End If
                        Case Else
                            If NumberOfRangeAreasToSelectSeries >= 2 Then
                                ' Non-linear models put their name in front and have no C term.
                                ' With 2 areas, "Logistic" gives "Logistic: Y[ ] = X1[ ] ".
                                S = items2(IndexSelection) + ": Y[ ] = "
                                For i = 2 To NumberOfRangeAreasToSelectSeries
                                    S = S + "X" + CStr(i - 1) + "[ ] "
                                    If i < NumberOfRangeAreasToSelectSeries Then S = S + "+ "
                                Next
                            End If

                    End Select
                    RichTextBoxEconometrics.Text = S


                Case "Machine Learning"
                    Dim NumberOfRangeAreasToSelectSeries As Integer = AddinModule.cColumnSeriesFromRangeNumberofAreas
                    Dim S As String = Nothing
                    ' This first block uses no C only for SupportVectorMachine.
                    If NumberOfRangeAreasToSelectSeries >= 2 Then
                        If items4(IndexSelection) = "SupportVectorMachine(ErrorPenaltyValue,KernelName,KernelParam1,KernelParam2,KernelParam3)" Then
                            S = items4(IndexSelection) + ": Y[ ] = "
                        Else
                            S = items4(IndexSelection) + ": Y[ ] = C + "
                        End If
                        For i = 2 To NumberOfRangeAreasToSelectSeries
                            S = S + "X" + CStr(i - 1) + "[ ] "
                            If i < NumberOfRangeAreasToSelectSeries Then S = S + "+ "
                        Next
                    End If
                    ' This second block rebuilds S for every item except SupportVectorMachine. The
                    ' stepwise entries end with a C term, and SupportVectorRegression ends without
                    ' one. With 3 areas, SupportVectorRegression produces
                    ' "SupportVectorRegression(ErrorPenaltyValue,...,KernelParam3): Y[ ] = X1[ ] +
                    ' X2[ ] ".
                    If NumberOfRangeAreasToSelectSeries >= 2 AndAlso items4(IndexSelection) <> "SupportVectorMachine(ErrorPenaltyValue,KernelName,KernelParam1,KernelParam2,KernelParam3)" Then
                        If items4(IndexSelection) = "SupportVectorRegression(ErrorPenaltyValue,NonPenalizedErrorSize,KernelName,KernelParam1,KernelParam2,KernelParam3)" Then
                            S = items4(IndexSelection) + ": Y[ ] = "
                        Else
                            S = items4(IndexSelection) + ": Y[ ] = C + "
                        End If
                        For i = 2 To NumberOfRangeAreasToSelectSeries
                            S = S + "X" + CStr(i - 1) + "[ ] "
                            If i < NumberOfRangeAreasToSelectSeries Then S = S + "+ "
                        Next
                    End If

                    RichTextBoxEconometrics.Text = S

                Case "Forecast models"
                    ' Forecast models show the full signature, such as "MovingAverage(n)", with no
                    ' equation built from range areas.
                    RichTextBoxEconometrics.Text = items3(IndexSelection)

            End Select

        Catch ex As Exception
            ' Any failure, such as index -1, is absorbed. Focus moves to PictureBox4 here and
            ' again after the Try block.
            PictureBox4.Select()
        End Try

        PictureBox4.Select()

    End Sub


    ''' <summary>
    ''' Passes the histogram chart and the chosen distribution name to the add-in instance, which
    ''' adds that distribution to the chart. Any exception is swallowed, so a failed add leaves the
    ''' chart as it was without a message.
    ''' </summary>
    Private Sub ToolStripEconometricsDistributionsComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripEconometricsDistributionsComboBox.SelectedIndexChanged

        Try

            Dim ComboBox As ToolStripComboBox = CType(sender, ToolStripComboBox)
            Dim Item As String = ComboBox.SelectedItem
            AddinModule.CurrentInstance.cEconometrics_HistogramAddDistribution(ChartEconometricsHistogram, Item)

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Opens the distribution-fit form modelessly with Show, so the handler returns at once and the
    ''' pane stays usable.
    ''' </summary>
    Private Sub ButtonEconometricsFitDistribution_Click(sender As Object, e As EventArgs)


        Dim Fm As New FormDistributionFit
        Fm.Show()

    End Sub

#End Region

#Region "Finance"
    ''' <summary>
    ''' Opens the amortization form modelessly, then moves focus to PictureBox3.
    ''' </summary>
    Private Sub btnFinanceAmortizationSchedule_Click(sender As Object, e As EventArgs) Handles btnFinanceAmortizationSchedule.Click

        Dim Fm As New FormAmortizationScheme
        Fm.Show()
        PictureBox3.Select()

    End Sub

#End Region

#Region "General"
    ''' <summary>
    ''' Brings the sensitivity tab control forward on its first tab. It then records
    ''' ChartGeneralSensitivityAnalisys in globalGeneralActiveChart before creating and showing the
    ''' sensitivity form, so that global already holds this chart once the form exists.
    ''' </summary>
    Private Sub ButtonGeneralRunSensitivityAnalisys_Click(sender As Object, e As EventArgs) Handles ButtonGeneralRunSensitivityAnalisys.Click

        TabControlGeneralSensitivity.Select()
        TabControlGeneralSensitivity.SelectTab(0)
        globalGeneralActiveChart = ChartGeneralSensitivityAnalisys
        Dim FormGeneralSensitivity As FormGeneralSensitivityAnalisys = New FormGeneralSensitivityAnalisys
        FormGeneralSensitivity.Show()
        PictureBox5.Select()

    End Sub

    ''' <summary>
    ''' Opens the same sensitivity form but leaves globalGeneralActiveChart unchanged, so whatever
    ''' chart was last assigned stays in place.
    ''' </summary>
    Private Sub MinimumToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim FormGeneralSensitivity As FormGeneralSensitivityAnalisys = New FormGeneralSensitivityAnalisys
        FormGeneralSensitivity.Show()

    End Sub

    ''' <summary>
    ''' Zooms the double-clicked chart, then retitles the active form with the function and variable
    ''' addresses stored by the sensitivity form. With f(x) at "B2" and x at "A2", the title reads
    ''' "Function plot: f(x)=B2,x=A2".
    ''' </summary>
    Private Sub ChartGeneralSensitivityAnalisys_DoubleClick(sender As Object, e As EventArgs) Handles ChartGeneralSensitivityAnalisys.DoubleClick

        Dim chart As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)
        ChartTaskPaneDoubleClickZoom(chart)

        Dim FormOptions As Form = Form.ActiveForm
        FormOptions.Text = "Function plot: f(x)=" & globalFormGeneralSensitivityAnalisysfxaddress & ",x=" & globalFormGeneralSensitivityAnalisysxaddress

    End Sub

    ''' <summary>
    ''' Runs the selected matrix selection operation in Excel. SAFEinstance is typed Object, so
    ''' every member call here is resolved at run time.
    ''' </summary>
    Private Sub ButtonGeneralSelect_Click(sender As Object, e As EventArgs) Handles ButtonGeneralSelect.Click
        Dim SAFEinstance As Object = Nothing
        Try
            SAFEinstance = AddinModule.CurrentInstance()
            ' Returns early when nothing is chosen, before Excel settings are touched, so there is
            ' nothing to restore.
            If ComboBoxGeneralSelect.SelectedItem = Nothing Then
                Return
            End If
            Dim OperationType As String = ComboBoxGeneralSelect.SelectedItem
            ' Screen updating goes off and calculation becomes manual around the operation. This
            ' keeps Excel from redrawing or recalculating while cells change. Both settings are
            ' restored after the call and again in the Catch, so a failed operation does not leave
            ' Excel frozen or in manual mode.
            SAFEinstance.ExcelApp.ScreenUpdating = False
            SAFEinstance.SetExcelCalculationToManual()
            SAFEinstance.cGeneralMatrixSelect(OperationType)
            PictureBox5.Select()
            SAFEinstance.SetExcelCalculationToPrevious()
            SAFEinstance.ExcelApp.ScreenUpdating = True

        Catch ex As Exception
            SAFEinstance.SetExcelCalculationToPrevious()
            SAFEinstance.ExcelApp.ScreenUpdating = True
            PictureBox5.Select()
        End Try

    End Sub


    'Copy and paste
    Private Sub ButtonGeneralCopyAndPaste_Click(sender As Object, e As EventArgs) Handles ButtonGeneralCopyAndPaste.Click
        Dim SAFEinstance As Object = Nothing
        Try
            ' Clearing the hidden text box first means an address left over from an earlier run
            ' cannot be taken as the destination.
            TextBoxGeneralCopyAndPasteInvisible.Text = ""
            If ComboBoxGeneralCopyAndPaste.SelectedItem = Nothing Then
                Return
            End If
            SAFEinstance = AddinModule.CurrentInstance()
            Dim OperationType As String = ComboBoxGeneralCopyAndPaste.SelectedItem
            ' Opens the range input box, which uses TextBoxGeneralCopyAndPasteInvisible as its
            ' target. The text box is read right after as the destination's first cell. It must be
            ' read before Excel settings change and the copy runs.
            SAFEinstance.cRefEditOpenInputBox(Me, TextBoxGeneralCopyAndPasteInvisible, False, "Select the destination first cell", "Destination range")
            Dim DestinationAddress As String = TextBoxGeneralCopyAndPasteInvisible.Text

            SAFEinstance.ExcelApp.ScreenUpdating = False
            SAFEinstance.SetExcelCalculationToManual()
            ' The operation name and the destination address are both handed to the instance,
            ' which performs the copy and paste.
            SAFEinstance.cGeneralMatrixCopyAndPaste(OperationType, DestinationAddress)
            PictureBox5.Select()
            SAFEinstance.SetExcelCalculationToPrevious()
            SAFEinstance.ExcelApp.ScreenUpdating = True

        Catch ex As Exception
            SAFEinstance.SetExcelCalculationToPrevious()
            SAFEinstance.ExcelApp.ScreenUpdating = True
            PictureBox5.Select()
        End Try

    End Sub

    'Generate
    Private Sub ButtonGeneralGenerate_Click(sender As Object, e As EventArgs) Handles ButtonGeneralGenerate.Click
        Dim SAFEinstance As Object = Nothing
        Try
            If ComboBoxGeneralGenerate.SelectedItem = Nothing Then
                Return
            End If
            SAFEinstance = AddinModule.CurrentInstance()
            Dim OperationType As String = ComboBoxGeneralGenerate.SelectedItem
            SAFEinstance.ExcelApp.ScreenUpdating = False
            SAFEinstance.SetExcelCalculationToManual()
            SAFEinstance.cGeneralMatrixGenerate(OperationType)
            PictureBox5.Select()
            SAFEinstance.SetExcelCalculationToPrevious()
            SAFEinstance.ExcelApp.ScreenUpdating = True

        Catch ex As Exception
            SAFEinstance.SetExcelCalculationToPrevious()
            SAFEinstance.ExcelApp.ScreenUpdating = True
            PictureBox5.Select()

        End Try

    End Sub


    'COMMON OPERATIONS
    Private Sub ButtonGeneralCommonOperations_Click(sender As Object, e As EventArgs) Handles ButtonGeneralCommonOperations.Click

        Try
            If ComboBoxGeneralCommonOperations.SelectedItem = Nothing Then
                Return
            End If
            ' The operation name is stored in a global before the form is created, so it is
            ' already set when FormGeneralCommonOperations is constructed and shown. The form
            ' opens modelessly after focus moves to PictureBox5.
            globalFormGeneralComboBoxGeneralCommonOperationsOperation = ComboBoxGeneralCommonOperations.SelectedItem
            PictureBox5.Select()
            Dim FormOptions As Form = New FormGeneralCommonOperations
            FormOptions.Show()

        Catch ex As Exception

            ' On failure only focus is moved. Since no Excel settings were changed here, there is
            ' nothing to restore.
            PictureBox5.Select()
        End Try


    End Sub


#End Region

End Class
