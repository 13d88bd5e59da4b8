''' <summary>Integrates a formula f(x) over [min, max] into the task-pane grid through cGeneralIntegral.</summary>
Partial Public Class FormGeneralIntegral
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each box is created and placed by the FormRefEdit helpers in the constructor, and Run reads
    ''' them back.
    ''' </summary>
    Friend TextBoxfx, TextBoxx, TextBoxMinimum, TextBoxMaximum, TextBoxNumberOfPoints As TextBox
    Friend ComboBoxAlgorithm As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend CheckBoxChebyshev As New CheckBox With {.Text = "Chebyshev nodes"}

    Public Sub New()
        Text = "Integrate"
        ClientSize = New Size(364, 218)
        Dim sel = AddinModule.CurrentInstance.cGetSelectedRangeAddress()
        ' The formula box shows the current selection's address only while the remembered address
        ' is empty. So the first opening picks up the selection, and later openings restore the
        ' last entry.
        TextBoxfx = FormRefEdit.AddRefEdit(Me, "f(x): formula cell", 12, If(globalFormGeneralIntegralfxaddress = "", sel, globalFormGeneralIntegralfxaddress))
        TextBoxx = FormRefEdit.AddRefEdit(Me, "x: input cell", 40, globalFormGeneralIntegralxaddress)
        TextBoxMinimum = FormRefEdit.AddRow(Me, "Minimum", 68, New TextBox With {.Text = CStr(globalFormGeneralIntegralMinimum)})
        TextBoxMaximum = FormRefEdit.AddRow(Me, "Maximum", 96, New TextBox With {.Text = CStr(globalFormGeneralIntegralMaximum)})
        TextBoxNumberOfPoints = FormRefEdit.AddRow(Me, "Number of points", 124, New TextBox With {.Text = CStr(globalFormGeneralIntegralNumberOfPoints)})
        ' AddRow returns the combo, which lets the items be added in the same statement. The
        ' chosen item's text is passed to cGeneralIntegral as the algorithm, so renaming an entry
        ' changes what is sent.
        FormRefEdit.AddRow(Me, "Algorithm", 152, ComboBoxAlgorithm).Items.AddRange({"Trapezoidal rule", "Rectangle rule"})
        ' The algorithm always starts on the trapezoidal rule, because unlike the other inputs it
        ' is not kept in a global.
        ComboBoxAlgorithm.SelectedIndex = 0
        FormRefEdit.AddRow(Me, "", 180, CheckBoxChebyshev).Checked = globalFormGeneralIntegralChesbyshev
        ' Setting Left to 12 moves the Run button from AddButton's right-hand position (x 252) to
        ' the left margin.
        FormRefEdit.AddButton(Me, "Run", 184, AddressOf Run).Left = 12
    End Sub

    Private Sub Run()
        ' Every input is saved to its global before the calculation runs. The next instance of the
        ' form therefore reopens with these values, even if the call fails.
        globalFormGeneralIntegralfxaddress = TextBoxfx.Text
        globalFormGeneralIntegralxaddress = TextBoxx.Text
        globalFormGeneralIntegralMinimum = FormCAPM.Num(TextBoxMinimum.Text)
        globalFormGeneralIntegralMaximum = FormCAPM.Num(TextBoxMaximum.Text)
        ' Val reads the leading number of the text and gives 0 when there is none, and CInt rounds
        ' it. For example, "12.7" becomes 13 and "abc" becomes 0.
        globalFormGeneralIntegralNumberOfPoints = CInt(Val(TextBoxNumberOfPoints.Text))
        globalFormGeneralIntegralChesbyshev = CheckBoxChebyshev.Checked
        ' The results go to the shared active grid, and the 1, 0 and 0 are fixed for every run.
        ' Run does not close the form, so it can be run again with other inputs.
        AddinModule.CurrentInstance.cGeneralIntegral(globalGeneralActiveDataGrid, TextBoxfx.Text, TextBoxx.Text, CheckBoxChebyshev.Checked, globalFormGeneralIntegralNumberOfPoints, 1,
            globalFormGeneralIntegralMinimum, globalFormGeneralIntegralMaximum, 0, 0, CStr(ComboBoxAlgorithm.SelectedItem))
    End Sub

End Class
