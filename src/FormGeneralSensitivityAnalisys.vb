''' <summary>Plots a formula f(x) over [min, max] in the task-pane chart through cGeneralSensitivityAnalisys.</summary>
Partial Public Class FormGeneralSensitivityAnalisys
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each box is filled in the constructor and read back in Run.
    ''' </summary>
    Friend TextBoxfx, TextBoxx, TextBoxMinimum, TextBoxMaximum, TextBoxNumberOfPoints As TextBox
    Friend CheckBoxChebyshev As New CheckBox With {.Text = "Chebyshev nodes"}

    Public Sub New()
        Text = "Level curve"
        ClientSize = New Size(364, 190)
        Dim sel = AddinModule.CurrentInstance.cGetSelectedRangeAddress()
        ' The formula box shows the current selection only while no formula address has been
        ' remembered yet.
        TextBoxfx = FormRefEdit.AddRefEdit(Me, "f(x): formula cell", 12, If(globalFormGeneralSensitivityAnalisysfxaddress = "", sel, globalFormGeneralSensitivityAnalisysfxaddress))
        TextBoxx = FormRefEdit.AddRefEdit(Me, "x: input cell", 40, globalFormGeneralSensitivityAnalisysxaddress)
        TextBoxMinimum = FormRefEdit.AddRow(Me, "Minimum", 68, New TextBox With {.Text = CStr(globalFormGeneralSensitivityAnalisysMinimum)})
        TextBoxMaximum = FormRefEdit.AddRow(Me, "Maximum", 96, New TextBox With {.Text = CStr(globalFormGeneralSensitivityAnalisysMaximum)})
        TextBoxNumberOfPoints = FormRefEdit.AddRow(Me, "Number of points", 124, New TextBox With {.Text = CStr(globalFormGeneralSensitivityAnalisysNumberOfPoints)})
        ' The Chebyshev choice is restored from its global, and Run saves it back.
        FormRefEdit.AddRow(Me, "", 150, CheckBoxChebyshev).Checked = globalFormGeneralSensitivityAnalisysChesbyshev
        ' Setting Left to 12 moves the Run button from AddButton's right-hand position to the left
        ' margin.
        FormRefEdit.AddButton(Me, "Run", 156, AddressOf Run).Left = 12
    End Sub

    Private Sub Run()
        ' The inputs are stored in globals before the call, so the next instance of the form
        ' restores them even if the chart call fails.
        globalFormGeneralSensitivityAnalisysfxaddress = TextBoxfx.Text
        globalFormGeneralSensitivityAnalisysxaddress = TextBoxx.Text
        globalFormGeneralSensitivityAnalisysMinimum = FormCAPM.Num(TextBoxMinimum.Text)
        globalFormGeneralSensitivityAnalisysMaximum = FormCAPM.Num(TextBoxMaximum.Text)
        ' Val gives 0 for text with no leading number, and CInt rounds the rest. For example,
        ' "50.4" becomes 50.
        globalFormGeneralSensitivityAnalisysNumberOfPoints = CInt(Val(TextBoxNumberOfPoints.Text))
        globalFormGeneralSensitivityAnalisysChesbyshev = CheckBoxChebyshev.Checked
        ' The curve is drawn on the shared active chart, with 1, 0 and 0 fixed. The form stays
        ' open so the curve can be redrawn with other inputs.
        AddinModule.CurrentInstance.cGeneralSensitivityAnalisys(globalGeneralActiveChart, TextBoxfx.Text, TextBoxx.Text, CheckBoxChebyshev.Checked,
            globalFormGeneralSensitivityAnalisysNumberOfPoints, 1, globalFormGeneralSensitivityAnalisysMinimum, globalFormGeneralSensitivityAnalisysMaximum, 0, 0)
    End Sub

End Class
