' Handles the task pane's button, mouse and timer events for its general, simulation and actuarial
' tabs, forwarding each to a method on AddinModule.CurrentInstance, often with the pane control
' that method reads or fills. Most handlers end by selecting a picture box so focus leaves the
' pressed button. The actuarial output buttons share one sequence: clear a hidden text box, let
' the user pick a destination cell through an input box that writes its address into that text
' box, read the address, and call the output method with the combo box choice and the address.
' Around that work they switch off screen updating and set calculation to manual, restoring both
' in the Catch as well. Holding the test simulation button drives a timer that recalculates Excel
' on every tick.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane


#Region "General_Tab"

#Region "General_Buttons"

    ''' <summary>
    ''' Exceptions from the formatting call are swallowed, and the Catch still selects PictureBox5,
    ''' so focus leaves the button whether or not the plot area changed.
    ''' </summary>
    Private Sub ButtonGeneralGraphGray_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonGeneralGraphGray.Click
        Try
            Call AddinModule.CurrentInstance.cFormatGraphPlotAreaGrey()
            PictureBox5.Select()
        Catch ex As Exception
            PictureBox5.Select()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the grey button, calling the white plot area formatter instead.
    ''' </summary>
    Private Sub ButtonGeneralGraphWhite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonGeneralGraphWhite.Click
        Try
            Call AddinModule.CurrentInstance.cFormatGraphPlotAreaWhite()
            PictureBox5.Select()
        Catch ex As Exception
            PictureBox5.Select()
        End Try
    End Sub

#End Region

#Region "General_Sensitivity_Analysis"

#Region "General_Sensitivity_Analysis_Buttons"

    Private Sub ButtonGeneralSensitivityJacobian_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonGeneralSensitivityJacobian.Click
        Try
            ' Focuses the tab control and switches to its second tab (index 1) before the analysis
            ' writes into DataGridViewGenericJacobian.
            TabControlGeneralSensitivity.Select()
            TabControlGeneralSensitivity.SelectTab(1)
            Call AddinModule.CurrentInstance.cGeneralSensitivityAnalisysJacobian(DataGridViewGenericJacobian)
            PictureBox5.Select()
        Catch ex As Exception
            PictureBox5.Select()
        End Try
    End Sub

#End Region

#End Region

#End Region

#Region "Risk_Button_Test"

    ''' <summary>
    ''' MouseDown starts the timer, and MouseUp or a change of mouse capture stops it, so
    ''' recalculation repeats only while the button is held down.
    ''' </summary>
    Private Sub BtnTestSimulation_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnTestSimulation.MouseDown
        TimerBtnTestSimulation.Enabled = True
        TimerBtnTestSimulation.Start()
    End Sub

    Private Sub BtnTestSimulation_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnTestSimulation.MouseUp
        TimerBtnTestSimulation.Stop()
    End Sub


    ''' <summary>
    ''' Stops the timer when the button loses mouse capture, which can happen without a MouseUp
    ''' reaching this button; without it the timer would keep recalculating.
    ''' </summary>
    Private Sub BtnTestSimulation_MouseCaptureChanged(sender As Object, e As EventArgs) Handles BtnTestSimulation.MouseCaptureChanged
        TimerBtnTestSimulation.Stop()
    End Sub

    ''' <summary>
    ''' Runs once per timer interval while the button is held; errors are ignored, so no exception
    ''' escapes a tick and the timer keeps running until released.
    ''' </summary>
    Private Sub TimerBtnTestSimulation_Tick(sender As Object, e As EventArgs) Handles TimerBtnTestSimulation.Tick
        Try
            Call AddinModule.CurrentInstance.cExcelappCalculate()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Simulation_Tab"

#Region "Simulations_Buttons"

    ''' <summary>
    ''' Passes the tree view so the add-in can act on its selected simulation; failures are
    ''' swallowed silently, and PictureBox1 is selected only when the call succeeds.
    ''' </summary>
    Private Sub BtnExcludeSimulation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExcludeSimulation.Click
        Try
            Call AddinModule.CurrentInstance.cRunSimulationsClearSelectedSim(TreeViewSimulations)
            PictureBox1.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BtnFreezeSimulation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnFreezeSimulation.Click
        Try
            Call AddinModule.CurrentInstance.cRunSimulationsFreezeSelectedSim(TreeViewSimulations)
            PictureBox1.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BtnClearMemorySimulation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnClearMemorySimulation.Click
        Try
            Call AddinModule.CurrentInstance.cClearMemory()
            PictureBox1.Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Show opens the form without blocking, so this handler returns at once and the pane stays
    ''' usable; each click creates a new form instance.
    ''' </summary>
    Private Sub BtnInsertSimulation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnInsertSimulation.Click
        Try
            Dim FormSimulationsInsert As New FormSimulationsInsert
            FormSimulationsInsert.Show()
            PictureBox1.Select()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#End Region

#Region "Actuarial_Tab"

#Region "ActuarialTableList_Button"

    Private Sub ButtonActuarialRefreshTables_Click(sender As Object, e As EventArgs) Handles ButtonActuarialRefreshTables.Click

        Dim ValueCategory As String = Nothing
        Dim ValueToFind As String = Nothing
        ' Declared As Object, so every member call on it is late-bound and resolved at run time; a
        ' misnamed member shows up only as an exception, which the Catch below reports in a
        ' message box.
        Dim AddinInstance As Object

        Try
            AddinInstance = AddinModule.CurrentInstance
            ' CStr of SelectedItem yields Nothing when the combo box has no selection.
            ValueCategory = CStr(ComboBoxActuarialFilterCategory.SelectedItem)
            ValueToFind = TextBoxActuarialFilterValue.Text
            ' In Visual Basic, = against Nothing is also true for an empty string, so both no
            ' selection and an empty item become "None".
            If ValueCategory = Nothing Then ValueCategory = "None"
            Call AddinInstance.cActuarialRefreshTableList(ComboBoxTablesList, ValueCategory, ValueToFind)

        Catch ex As Exception
            ' Unlike most other handlers here, a failure is reported to the user rather than
            ' swallowed.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

#End Region

#Region "Actuarial_main_Buttons"

    Private Sub ButtonActuarialTable_Click(sender As Object, e As EventArgs) Handles ButtonActuarialTable.Click

        Dim AddinInstance As Object = Nothing
        Dim ArgumentB As String
        Dim ArgumentC As String

        Try
            ' Cleared first so that, if the input box leaves the text box untouched, the address
            ' read afterwards is empty rather than the one left from the previous click.
            TextboxActuarialTableInvisible.Text = ""
            AddinInstance = AddinModule.CurrentInstance
            ArgumentB = CStr(ComboBoxActuarialTable.SelectedItem)
            ' The input box puts the chosen cell's address into the hidden text box, which is how
            ' the destination reaches ArgumentC on the next line.
            Call AddinInstance.cRefEditOpenInputBox(Me, TextboxActuarialTableInvisible, False, "Select the destination first cell", "Destination range")
            ArgumentC = TextboxActuarialTableInvisible.Text
            Call AddinInstance.cActuarialTable(ArgumentB, ArgumentC)
            AddinInstance.ExcelApp.ScreenUpdating = False
            AddinInstance.SetExcelCalculationToManual()
            PictureBox2.Select()
            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True


        Catch ex As Exception
            ' Restores calculation mode and screen updating when any step fails, so Excel is not
            ' left with updating off or calculation on manual.
            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True
            PictureBox2.Select()

        End Try

    End Sub


    Private Sub ButtonActuarialCommonOperations_Click(sender As Object, e As EventArgs) Handles ButtonActuarialCommonOperations.Click

        Dim AddinInstance As Object = Nothing

        Dim ArgumentB As String
        Dim ArgumentC As String

        Try
            ' Cleared so a stale destination address from an earlier click is not reused.
            TextboxActuarialCommonOperationsInvisible.Text = ""
            AddinInstance = AddinModule.CurrentInstance
            ArgumentB = CStr(ComboBoxActuarialCommonOperations.SelectedItem)
            Call AddinInstance.cRefEditOpenInputBox(Me, TextboxActuarialCommonOperationsInvisible, False, "Select the destination first cell", "Destination range")
            ArgumentC = TextboxActuarialCommonOperationsInvisible.Text
            ' Screen updating is switched off and calculation set to manual before the output
            ' method runs; both are set back after it on the normal path and in the Catch on
            ' failure.
            AddinInstance.ExcelApp.ScreenUpdating = False
            AddinInstance.SetExcelCalculationToManual()
            Call AddinInstance.cActuarialCommonOperations(ArgumentB, ArgumentC)
            PictureBox2.Select()
            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True


        Catch ex As Exception

            ' Undoes the ScreenUpdating and calculation changes when the input box, the output
            ' method or the restore itself throws.
            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True
            PictureBox2.Select()

        End Try

    End Sub

    Private Sub ButtonActuarialFinancial_Click(sender As Object, e As EventArgs) Handles ButtonActuarialFinancial.Click

        Dim AddinInstance As Object = Nothing

        Dim ArgumentB As String
        Dim ArgumentC As String

        Try
            TextboxActuarialFinancialInvisible.Text = ""
            AddinInstance = AddinModule.CurrentInstance
            ArgumentB = CStr(ComboBoxActuarialFinancial.SelectedItem)
            Call AddinInstance.cRefEditOpenInputBox(Me, TextboxActuarialFinancialInvisible, False, "Select the destination first cell", "Destination range")
            ArgumentC = TextboxActuarialFinancialInvisible.Text
            ' Same sequence as the common operations button, calling the financial output method
            ' with the chosen item and destination address.
            AddinInstance.ExcelApp.ScreenUpdating = False
            AddinInstance.SetExcelCalculationToManual()
            Call AddinInstance.cActuarialFinancial(ArgumentB, ArgumentC)
            PictureBox2.Select()
            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True


        Catch ex As Exception

            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True
            PictureBox2.Select()

        End Try

    End Sub

    Private Sub ButtonActuarialProducts_Click(sender As Object, e As EventArgs) Handles ButtonActuarialProducts.Click

        Dim AddinInstance As Object = Nothing

        Dim ArgumentB As String
        Dim ArgumentC As String

        Try
            TextboxActuarialProductsInvisible.Text = ""
            AddinInstance = AddinModule.CurrentInstance
            ArgumentB = CStr(ComboBoxActuarialProducts.SelectedItem)
            Call AddinInstance.cRefEditOpenInputBox(Me, TextboxActuarialProductsInvisible, False, "Select the destination first cell", "Destination range")
            ArgumentC = TextboxActuarialProductsInvisible.Text
            ' Same sequence again for the products output method; here PictureBox2 is selected
            ' only in the Catch.
            AddinInstance.ExcelApp.ScreenUpdating = False
            AddinInstance.SetExcelCalculationToManual()
            Call AddinInstance.cActuarialProducts(ArgumentB, ArgumentC)
            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True

        Catch ex As Exception

            AddinInstance.SetExcelCalculationToPrevious()
            AddinInstance.ExcelApp.ScreenUpdating = True
            PictureBox2.Select()

        End Try

    End Sub

#End Region

#End Region
End Class
