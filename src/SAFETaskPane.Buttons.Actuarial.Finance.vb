' Handles the task pane's actuarial, finance, econometrics and general buttons and combo boxes,
' either inserting content into the worksheet through the add-in module or opening a tool form.
' The insert handlers share one sequence: clear a hidden text box, let cRefEditOpenInputBox put
' the chosen destination address into it, read that text back, turn off screen updating and switch
' calculation to manual, call an AddinModule insert method, then restore both. The actuarial
' handlers pull the table number out of combo text shaped like "Table(n)" and store it, with a
' new-or-view flag, in shared globals before opening FormActuarialTable. After each action, focus
' moves to one of the picture boxes. AddinModuleObject is typed Object, so its member calls are
' resolved at run time.
Imports Microsoft.Office.Core
Imports System.Threading
Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

    Private Sub ButtonActuarialSimulation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonActuarialSimulation.Click
        Dim AddinModuleObject As Object = Nothing
        Try
            ' Clearing the hidden box first means an address left over from an earlier run cannot
            ' be read back as this run's destination.
            TextBoxActuarialSimulationInvisible.Text = ""
            AddinModuleObject = AddinModule.CurrentInstance
            Dim strRandomNumberType As String = CStr(ComboBoxActuarialSimulation.SelectedItem)

            ' The destination address comes back only through the Text of the invisible text box
            ' passed here, which the next line reads.
            AddinModuleObject.cRefEditOpenInputBox(Me, TextBoxActuarialSimulationInvisible, False, "Select the destination first cell", "Destination range")
            Dim strSourceROperations As String = TextBoxActuarialSimulationInvisible.Text

            ' Screen updating is turned off and calculation set to manual before the insert, so
            ' the sheet is not repainted or recalculated during it. The previous calculation mode
            ' is restored after the insert.
            AddinModuleObject.ExcelApp.ScreenUpdating = False
            AddinModuleObject.SetExcelCalculationToManual()
            AddinModuleObject.cInsertSimulations_ActuarialRandomVariable(strRandomNumberType, strSourceROperations)
            ' Focus moves off the button to a picture box after the action.
            PictureBox2.Select()
            AddinModuleObject.SetExcelCalculationToPrevious()
            AddinModuleObject.ExcelApp.ScreenUpdating = True
        Catch ex As Exception
            ' On any exception, calculation and screen updating are restored here, so a failed
            ' insert does not leave Excel with updating off.
            AddinModuleObject.SetExcelCalculationToPrevious()
            AddinModuleObject.ExcelApp.ScreenUpdating = True
            PictureBox2.Select()
        End Try
    End Sub

    Private Sub ComboBoxTablesList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTablesList.SelectedIndexChanged
        Try
            ' Example: "Table(1)" gives IndexOf("(") = 5 and IndexOf(")") = 7, so Substring(6, 7 -
            ' 5 - 1) = Substring(6, 1) = "1". If ")" is missing or comes before "(", the length is
            ' negative, Substring throws, and the catch falls back to table 1.
            Dim strComboBoxTablesList As String = ComboBoxTablesList.Text Rem "Table(1)"
            Dim intIndex1 As Int32 = strComboBoxTablesList.IndexOf("(")
            Dim intIndex2 As Int32 = strComboBoxTablesList.IndexOf(")")
            globalActuarialSelectedTableNumber = strComboBoxTablesList.Substring(intIndex1 + 1, (intIndex2 - intIndex1 - 1))
        Catch ex As Exception
            globalActuarialSelectedTableNumber = 1
        End Try
    End Sub
    Private Sub ButtonActuarialView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonActuarialView.Click
        ' The defaults are set before parsing. If parsing fails, the form opens in view mode (flag
        ' False) on table 1.
        globalActuarialSelectedTableNumber = 1 'Default Table 1
        globalActuarialFormActuarialTableNewTrueViewFalse = False
        Try
            Dim strComboBoxTablesList As String = ComboBoxTablesList.Text
            Dim intIndex1 As Int32 = strComboBoxTablesList.IndexOf("(")
            Dim intIndex2 As Int32 = strComboBoxTablesList.IndexOf(")")
            globalActuarialSelectedTableNumber = strComboBoxTablesList.Substring(intIndex1 + 1, (intIndex2 - intIndex1 - 1))
            PictureBox2.Select()
        Catch ex As Exception
            PictureBox2.Select()
        End Try
        ' FormActuarialTable is created after both globals are set, so it sees the table number
        ' and mode chosen above.
        Dim FormActuarialTableObject As New FormActuarialTable
        FormActuarialTableObject.Show()
    End Sub
    Private Sub ButtonActuarialNewTable_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonActuarialNewTable.Click
        ' True marks new-table mode. The selected table number is not touched, so it keeps
        ' whatever value was last set.
        globalActuarialFormActuarialTableNewTrueViewFalse = True
        Dim FormActuarialTableObject As New FormActuarialTable
        FormActuarialTableObject.Show()
        PictureBox2.Select()
    End Sub
    Private Sub ButtonActuarialExcludeTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Uses the same "Table(n)" parse as the view handler. Here a parse failure is swallowed
        ' silently, and the default table 1 set above stays.
        globalActuarialSelectedTableNumber = 1 'Default Table 1
        globalActuarialFormActuarialTableNewTrueViewFalse = False
        Try
            Dim strComboBoxTablesList As String = ComboBoxTablesList.Text
            Dim intIndex1 As Int32 = strComboBoxTablesList.IndexOf("(")
            Dim intIndex2 As Int32 = strComboBoxTablesList.IndexOf(")")
            globalActuarialSelectedTableNumber = strComboBoxTablesList.Substring(intIndex1 + 1, (intIndex2 - intIndex1 - 1))
        Catch ex As Exception
        End Try
        Dim FormActuarialTableObject As New FormActuarialTable
        FormActuarialTableObject.Show()
        PictureBox2.Select()
    End Sub


    Private Sub ButtonFinanceCalendarFunction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFinanceCalendarFunction.Click
        Dim AddinModuleObject As Object = Nothing
        Try
            TextBoxFinanceCalendarInvisible.Text = ""
            ' With nothing selected, the handler leaves before any Excel setting is changed, so
            ' the catch block is never reached.
            If ComboBoxFinanceCalendarFunctions.SelectedItem = Nothing Then Exit Sub
            Dim strCalendarFunctionsName As String = CStr(ComboBoxFinanceCalendarFunctions.SelectedItem)
            AddinModuleObject = AddinModule.CurrentInstance

            AddinModuleObject.cRefEditOpenInputBox(Me, TextBoxFinanceCalendarInvisible, False, "Select the destination first cell", "Destination range")
            Dim strSourceROperations As String = TextBoxFinanceCalendarInvisible.Text
            ' The calendar function is inserted before screen updating is turned off and
            ' calculation is set to manual. The insert therefore runs with Excel's current
            ' settings, and the toggle that follows only brackets the focus change.
            AddinModuleObject.cInsertCalendarFunction(strCalendarFunctionsName, strSourceROperations)
            AddinModuleObject.ExcelApp.ScreenUpdating = False
            AddinModuleObject.SetExcelCalculationToManual()
            PictureBox3.Select()
            AddinModuleObject.SetExcelCalculationToPrevious()
            AddinModuleObject.ExcelApp.ScreenUpdating = True
        Catch ex As Exception
            AddinModuleObject.SetExcelCalculationToPrevious()
            AddinModuleObject.ExcelApp.ScreenUpdating = True
            PictureBox3.Select()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the instrument list each time the category changes. The arrays are fixed, with
    ''' upper bounds 50, 4 and 12, so the list gets 51 options, 5 bonds or 13 futures entries. The
    ''' selected text itself is later passed on as the instrument name, so editing a string here
    ''' changes what gets passed.
    ''' </summary>
    Private Sub ComboBoxFinanceInstrumentCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFinanceInstrumentCategory.SelectedIndexChanged
        Dim arrOptions(50) As String
        arrOptions(0) = "Stock options: Black and Scholes (1973)"
        arrOptions(1) = "Options on stock indices: Merton (1973)"
        arrOptions(2) = "Options on futures/forwards: Black (1977)"
        arrOptions(3) = "Currency options: Garman and Kohlhagen (1983)"
        arrOptions(4) = "Stock options: Generalized Black and Scholes"
        arrOptions(5) = "Options (trading day volatility): French (1984)"
        arrOptions(6) = "Stock options (jump diffusion): Merton (1977)"
        arrOptions(7) = "Commodity options: Miltersen Schwartz (1997)"
        arrOptions(8) = "Stock options (American Calls): Roll-Geske-Whaley"
        arrOptions(9) = "Stock options (American approx.): Barone-Adesi and Whaley (1987)"
        arrOptions(10) = "Stock options (American approx.): Bjerksund and Stensland (1993)"
        arrOptions(11) = "Stock options: Executive"
        arrOptions(12) = "Stock options: Forward start options"
        arrOptions(13) = "Stock options: Time switch options (discrete)"
        arrOptions(14) = "Stock options: Simple chooser options"
        arrOptions(15) = "Stock options: Complex chooser options"
        arrOptions(16) = "Options on options"
        arrOptions(17) = "Stock options: Writer extendible options"
        arrOptions(18) = "Stock options: Two correlated assets"
        arrOptions(19) = "Stock options: European option to exchange one asset for another"
        arrOptions(20) = "Stock options: American option to exchange one asset for another"
        arrOptions(21) = "Stock options: Exchange options on exchange options"
        arrOptions(22) = "Options on the maximum or minimum of two risky assets"
        arrOptions(23) = "Spread option approximation"
        arrOptions(24) = "Floating strike lookback options"
        arrOptions(25) = "Fixed strike lookback options"
        arrOptions(26) = "Partial-time floating strike lookback options"
        arrOptions(27) = "Partial-time fixed strike lookback options"
        arrOptions(28) = "Extreme spread options"
        arrOptions(29) = "Standard barrier options"
        arrOptions(30) = "Double barrier options"
        arrOptions(31) = "Partial-time single asset barrier options"
        arrOptions(32) = "Two assets barrier options"
        arrOptions(33) = "Partial-time two assets barrier options"
        arrOptions(34) = "Look-barrier options"
        arrOptions(35) = "Soft barrier options"
        arrOptions(36) = "Gap options"
        arrOptions(37) = "Cash-or-nothing options"
        arrOptions(38) = "Two assets cash-or-nothing options"
        arrOptions(39) = "Asset-or-nothing options"
        arrOptions(40) = "Supershare options"
        arrOptions(41) = "Binary barrier options"
        arrOptions(42) = "Geometric average rate option"
        arrOptions(43) = "Arithmetic average rate option: Turnbull and Wakeman Asian"
        arrOptions(44) = "Arithmetic average rate option: Levy Asian"
        arrOptions(45) = "Foreign equity option struck in domestic currency"
        arrOptions(46) = "Fixed exchange rate foreign equity options: Quantos"
        arrOptions(47) = "Equity linked foreign exchange option"
        arrOptions(48) = "Takeover foreign exchange options"
        arrOptions(49) = "European swaption: Black (1976)"
        arrOptions(50) = "Options on zero coupon bonds: Vasicek"

        Dim arrBonds(4) As String
        arrBonds(0) = "Standard coupon bond"
        arrBonds(1) = "Inflation-indexed notes"
        arrBonds(2) = "Floating rate notes"
        arrBonds(3) = "Inverse floater"
        arrBonds(4) = "Perpetual bonds (Consols)"

        Dim arrFutures(12) As String
        arrFutures(0) = "Simulated future contract balance sheet"
        arrFutures(1) = "Forward price: No income on the asset"
        arrFutures(2) = "Forward price: Known income"
        arrFutures(3) = "Forward price: Known yield"
        arrFutures(4) = "Outstanding forward contract: No income on the asset"
        arrFutures(5) = "Forward price: Currency (discrete interest rates)"
        arrFutures(6) = "Outstanding forward contract: Known yield"
        arrFutures(7) = "Outstanding forward contract: Agreed vs Current"
        arrFutures(8) = "Outstanding forward contract: Known income"
        arrFutures(9) = "Forward rate agreement (FRA)"
        arrFutures(10) = "Eurodolar futures (P&L)"
        arrFutures(11) = "Treasuary bond futures price approx. (T-Bond Future)"
        arrFutures(12) = "Outstanding Treasuary bond futures approx. (T-Bond Future)"

        Dim ComboBoxSelectedCategory As String = CStr(ComboBoxFinanceInstrumentCategory.SelectedItem)
        ' Assigning Nothing to an Int32 gives 0. Every branch below overwrites it before use.
        Dim UBoundArr As Int32 = Nothing
        ' The list is cleared before refilling, so entries from one category never mix with
        ' another. A category other than the three cases leaves the list empty.
        ComboBoxFinanceInstrument.Items.Clear()
        Select Case ComboBoxSelectedCategory
            Case "Options"
                UBoundArr = UBound(arrOptions)
                ' UBound returns the last index, so the loop runs inclusive from 0 and adds every
                ' element.
                For i As Int32 = 0 To UBoundArr
                    ComboBoxFinanceInstrument.Items.Add(arrOptions(i))
                Next
            Case "Futures"
                UBoundArr = UBound(arrFutures)
                For i As Int32 = 0 To UBoundArr
                    ComboBoxFinanceInstrument.Items.Add(arrFutures(i))
                Next
            Case "Bonds"
                UBoundArr = UBound(arrBonds)
                For i As Int32 = 0 To UBoundArr
                    ComboBoxFinanceInstrument.Items.Add(arrBonds(i))
                Next
        End Select
    End Sub

    Private Sub ButtonFinanceInstrument_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFinanceInstrument.Click
        Dim AddinModuleObject As Object = Nothing
        Try
            If ComboBoxFinanceInstrument.SelectedItem = Nothing Then Exit Sub
            Dim strInstrumentName As String = CStr(ComboBoxFinanceInstrument.SelectedItem)
            Dim strSourceROperations As String = ""
            AddinModuleObject = AddinModule.CurrentInstance

            ' The balance-sheet instrument skips the destination prompt. For it,
            ' strSourceROperations stays an empty string when passed to cInsertInstrument.
            If strInstrumentName <> "Simulated future contract balance sheet" Then
                TextBoxFinanceInstrumentInvisible.Text = ""
                AddinModuleObject.cRefEditOpenInputBox(Me, TextBoxFinanceInstrumentInvisible, False, "Select the destination first cell", "Destination range")
                strSourceROperations = TextBoxFinanceInstrumentInvisible.Text
            End If

            AddinModuleObject.ExcelApp.ScreenUpdating = False
            AddinModuleObject.SetExcelCalculationToManual()

            ' The insert runs between the manual-calculation and restore calls, matching the
            ' simulation handler's order.
            AddinModuleObject.cInsertInstrument(strInstrumentName, strSourceROperations)
            PictureBox3.Select()
            AddinModuleObject.SetExcelCalculationToPrevious()
            AddinModuleObject.ExcelApp.ScreenUpdating = True

        Catch ex As Exception
            ' Restores Excel's calculation and screen updating after a failed insert, the same way
            ' as the other insert handlers.
            AddinModuleObject.SetExcelCalculationToPrevious()
            AddinModuleObject.ExcelApp.ScreenUpdating = True
            PictureBox3.Select()
        End Try
    End Sub


    Private Sub BtnFinanceMarket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFinanceMarket.Click
        Try
            If ComboBoxFinanceMarket.SelectedItem = Nothing Then Exit Sub
            Dim strCompleteProjectName As String = CStr(ComboBoxFinanceMarket.SelectedItem)
            Dim strSourceROperations As String = ""
            Dim AddinModuleObject As Object = AddinModule.CurrentInstance

            ' Only these three item texts open a form. Any other selected text falls through and
            ' just moves focus.
            Select Case strCompleteProjectName
                Case "CAPM (all assets)"
                    Dim FormCAPMObject As New FormCAPM
                    FormCAPMObject.Show()
                Case "APT (all assets)"
                    Dim FormAPTObject As New FormAPT
                    FormAPTObject.Show()
                Case "Interest rate models"
                    Dim FormInterestRatesObject As New FormInterestRates
                    FormInterestRatesObject.Show()
            End Select
            PictureBox3.Select()
        Catch ex As Exception
            PictureBox3.Select()
        End Try
    End Sub

    Private Sub BtnFinanceConversion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFinanceConversion.Click
        ' Opens the conversion form without reading any pane state.
        Dim FormCAPMObject As New FormConversion
        FormCAPMObject.Show()
        PictureBox3.Select()
    End Sub
    Private Sub BtnFitDistribution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFitDistribution.Click
        ' The variable shares the form class's name. Only one instance is created and shown per
        ' click.
        Dim FormDistributionFit As New FormDistributionFit
        FormDistributionFit.Show()
        PictureBox1.Select()
    End Sub
    Private Sub BtnEconometricsRunSeriesPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnEconometricsRunSeriesPreview.Click
        ' Index 0 holds the minimum in-sample percentage, 1 the maximum and 2 the forecast
        ' percentage, in the order the preview call receives them.
        Dim NumericalValues(2) As Double
        Try
            ' Commas are replaced with dots and the text is parsed with the invariant culture, so
            ' "12,5" and "12.5" both give 12.5. Any unparsable box sends control to the catch, and
            ' no form is shown.
            NumericalValues(0) = Double.Parse(TextBoxEconometricsInSampleMinPercentual.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)
            NumericalValues(1) = Double.Parse(TextBoxEconometricsInSampleMaxPercentual.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)
            NumericalValues(2) = Double.Parse(TextBoxEconometricsInSampleForecastPercentual.Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)
            Dim FormEconometricsPreviewSeries As New FormEconometricsPreviewSeries
            Dim AddinModuleObject As Object = AddinModule.CurrentInstance
            ' The form's grid and three text boxes are passed into the add-in module, which works
            ' on them before the form is shown.
            AddinModuleObject.cPreviewEconometricsSeriesRange(FormEconometricsPreviewSeries.DataGridViewEconometricsPreview, FormEconometricsPreviewSeries.TextBoxSampleObservations, FormEconometricsPreviewSeries.TextBoxOutOfSampleObservations, FormEconometricsPreviewSeries.TextBoxForecastObservations, NumericalValues)
            FormEconometricsPreviewSeries.Show()
            PictureBox4.Select()
        Catch ex As Exception
            PictureBox4.Select()
        End Try
    End Sub

    Private Sub ButtonGeneralIntegral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGeneralIntegral.Click
        TabControlGeneralSensitivity.Select()
        ' SelectTab(2) selects the third tab by zero-based index. The control is selected first so
        ' the tab change happens with the tab control focused.
        TabControlGeneralSensitivity.SelectTab(2)
        ' The integral grid is stored in the shared global before the form is created, so anything
        ' reading that global from then on gets this grid.
        globalGeneralActiveDataGrid = Me.DataGridViewGeneralIntegral
        Dim FormGeneralIntegralObject As New FormGeneralIntegral
        FormGeneralIntegralObject.Show()
        PictureBox5.Select()
    End Sub

End Class
