''' <summary>Converts spot/forward rates, discount and accumulation factors into an array formula (cInterestRatesConvert).</summary>
Public Class FormConversion
    Inherits System.Windows.Forms.Form

    Friend ComboBoxConversion As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend TextBoxParameters, TextBoxTenor, TextBoxDestination As TextBox
    Friend CheckBoxContinuous As New CheckBox With {.Text = "Continuous compounding"}
    Friend CheckBoxColumn As New CheckBox With {.Text = "Output as a column", .Checked = True}

    Public Sub New()
        Text = "Interest rates conversion"
        ClientSize = New Size(364, 218)
        ' The conversion is passed to cInterestRatesConvert as the displayed text of the selected
        ' item.
        FormRefEdit.AddRow(Me, "Conversion", 12, ComboBoxConversion).Items.AddRange({"forward rates to spot rates", "spot rates to forward rates",
            "forward rates to discount factors", "spot rates to discount factors", "discount factors to spot rates", "discount factors to forward rates",
            "spot rates to accumulation factors", "forward rates to accumulation factors", "discount factors to accumulation factors",
            "accumulation factors to spot rates", "accumulation factors to forward rates", "accumulation factors to discount factors"})
        ComboBoxConversion.SelectedIndex = 0
        ' If() turns a missing selection into "", so FullAddress never calls Trim on Nothing.
        TextBoxParameters = FormRefEdit.AddRefEdit(Me, "Rates or factors", 40, FormCAPM.FullAddress(If(AddinModule.CurrentInstance.cGetSelectedRangeAddress(), "")))
        TextBoxTenor = FormRefEdit.AddRefEdit(Me, "Tenors", 68)
        FormRefEdit.AddRow(Me, "", 96, CheckBoxContinuous)
        TextBoxDestination = FormRefEdit.AddRefEdit(Me, "Output cell", 124)
        FormRefEdit.AddRow(Me, "", 152, CheckBoxColumn)
        FormRefEdit.AddButton(Me, "Run", 184, AddressOf Run)
    End Sub

    Private Sub Run()
        ' All three ranges are sheet-qualified. The two check boxes choose continuous compounding
        ' and a column or row output.
        AddinModule.CurrentInstance.cInterestRatesConvert(CStr(ComboBoxConversion.SelectedItem), FormCAPM.FullAddress(TextBoxParameters.Text),
            FormCAPM.FullAddress(TextBoxTenor.Text), CheckBoxContinuous.Checked, FormCAPM.FullAddress(TextBoxDestination.Text), CheckBoxColumn.Checked)
        Close()
    End Sub

End Class
