''' <summary>The mean-CVaR report with its efficient-frontier chart (cPortfolio_MeanCVaRFullReport).</summary>
Public Class FormCVaRFrontier
    Inherits System.Windows.Forms.Form

    Friend TextBoxAssetNames, TextBoxReturns, TextBoxSignificanceLevel, TextBoxRiskFree, TextBoxScale As TextBox
    Friend CheckBoxLongOnly As New CheckBox With {.Text = "Long only", .Checked = True}

    Public Sub New()
        Text = "Mean-CVaR efficient frontier"
        ClientSize = New Size(364, 218)
        TextBoxAssetNames = FormRefEdit.AddRefEdit(Me, "Asset names", 12)
        TextBoxReturns = FormRefEdit.AddRefEdit(Me, "Asset returns", 40)
        TextBoxSignificanceLevel = FormRefEdit.AddRow(Me, "Significance level", 68, New TextBox With {.Text = "0.05"})
        TextBoxRiskFree = FormRefEdit.AddRow(Me, "Risk-free rate", 96, New TextBox With {.Text = "0"})
        TextBoxScale = FormRefEdit.AddRow(Me, "Scale", 124, New TextBox With {.Text = "1"})
        FormRefEdit.AddRow(Me, "", 152, CheckBoxLongOnly)
        FormRefEdit.AddButton(Me, "Run", 184, AddressOf Run)
    End Sub

    Private Sub Run()
        ' Asset names are read into a string array here. Returns are passed as a sheet-qualified
        ' address for the routine to read. The level, rate and scale are parsed with Num, so a
        ' comma counts as a decimal point.
        AddinModule.CurrentInstance.cPortfolio_MeanCVaRFullReport(FormCAPM.RangeNames(TextBoxAssetNames.Text), FormCAPM.Num(TextBoxSignificanceLevel.Text),
            FormCAPM.FullAddress(TextBoxReturns.Text), FormCAPM.Num(TextBoxRiskFree.Text), CheckBoxLongOnly.Checked, FormCAPM.Num(TextBoxScale.Text))
        Close()
    End Sub

End Class
