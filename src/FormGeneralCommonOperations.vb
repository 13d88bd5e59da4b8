''' <summary>
''' Inputs of the matrix operation chosen in the task pane (globalFormGeneralComboBoxGeneralCommonOperationsOperation),
''' written at the output cell through cGeneralMatrixCommonOperations.
''' </summary>
Partial Public Class FormGeneralCommonOperations
    Inherits System.Windows.Forms.Form

    Friend TextBoxRefEditGeneralCommonOperations1, TextBoxRefEditCommonOperations2, TextBoxRefEditCommonOperationsOutput As TextBox
    Friend RadioButtonCommonOperationsFormulas As New RadioButton With {.Text = "Formulas", .Location = New System.Drawing.Point(150, 96), .AutoSize = True}
    Friend RadioButtonCommonOperationsValues As New RadioButton With {.Text = "Values", .Location = New System.Drawing.Point(240, 96), .AutoSize = True}

    Public Sub New()
        ' The caption is the operation name chosen in the task pane. Confirm passes the same
        ' string to the matrix routine.
        Text = globalFormGeneralComboBoxGeneralCommonOperationsOperation
        ClientSize = New Size(364, 156)
        Dim sel = AddinModule.CurrentInstance.cGetSelectedRangeAddress()
        ' Matrix A starts with the last text entered, or with the current selection when none is
        ' stored. B and the output start with their last entries.
        TextBoxRefEditGeneralCommonOperations1 = FormRefEdit.AddRefEdit(Me, "Matrix A", 12, If(globalFormGeneralTextBoxRefEditGeneralCommonOperations1 = "", sel, globalFormGeneralTextBoxRefEditGeneralCommonOperations1))
        TextBoxRefEditCommonOperations2 = FormRefEdit.AddRefEdit(Me, "Matrix B", 40, globalFormGeneralTextBoxRefEditCommonOperations2)
        TextBoxRefEditCommonOperationsOutput = FormRefEdit.AddRefEdit(Me, "Output first cell", 68, globalFormGeneralTextBoxRefEditCommonOperationsOutput)
        ' Both buttons are set from one stored flag, so exactly one of them starts checked.
        RadioButtonCommonOperationsFormulas.Checked = globalFormGeneralRadioButtonCommonOperationsFormulas
        RadioButtonCommonOperationsValues.Checked = Not globalFormGeneralRadioButtonCommonOperationsFormulas
        Controls.AddRange({RadioButtonCommonOperationsFormulas, RadioButtonCommonOperationsValues})
        FormRefEdit.AddButton(Me, "OK", 122, AddressOf Confirm)
    End Sub

    Private Sub Confirm()
        ' The inputs are stored before the operation runs, so the next opening shows them even if
        ' the operation fails.
        globalFormGeneralTextBoxRefEditGeneralCommonOperations1 = TextBoxRefEditGeneralCommonOperations1.Text
        globalFormGeneralTextBoxRefEditCommonOperations2 = TextBoxRefEditCommonOperations2.Text
        globalFormGeneralTextBoxRefEditCommonOperationsOutput = TextBoxRefEditCommonOperationsOutput.Text
        globalFormGeneralRadioButtonCommonOperationsFormulas = RadioButtonCommonOperationsFormulas.Checked
        globalFormGeneralRadioButtonCommonOperationsValues = RadioButtonCommonOperationsValues.Checked
        Dim am = AddinModule.CurrentInstance
        Try
            ' Screen updating and calculation are switched off for the write, and the Finally
            ' block restores them even when the operation throws.
            am.ExcelApp.ScreenUpdating = False
            am.SetExcelCalculationToManual()
            ' Passing True writes formulas and False writes values.
            am.cGeneralMatrixCommonOperations(globalFormGeneralComboBoxGeneralCommonOperationsOperation, TextBoxRefEditGeneralCommonOperations1.Text,
                TextBoxRefEditCommonOperations2.Text, RadioButtonCommonOperationsFormulas.Checked, TextBoxRefEditCommonOperationsOutput.Text)
        Finally
            am.SetExcelCalculationToPrevious()
            am.ExcelApp.ScreenUpdating = True
        End Try
        ' An exception from the operation leaves the Finally block before this line, so the form
        ' stays open after a failure.
        Close()
    End Sub

End Class
