''' <summary>The APT report on all assets (cReportAPT).</summary>
Public Class FormAPT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These boxes hold range references. Run turns each one into a sheet-qualified address, so the
    ''' report routine reads the cells the user picked even though it writes its output elsewhere.
    ''' </summary>
    Friend TextBoxAssetNames, TextBoxAssetReturns, TextBoxIndexNames, TextBoxIndexReturns, TextBoxRiskFreeRate, TextBoxPercentualExplained As TextBox

    Public Sub New()
        Text = "APT (all assets)"
        ClientSize = New Size(364, 218)
        TextBoxAssetNames = FormRefEdit.AddRefEdit(Me, "Asset names", 12)
        TextBoxAssetReturns = FormRefEdit.AddRefEdit(Me, "Asset returns", 40)
        TextBoxIndexNames = FormRefEdit.AddRefEdit(Me, "Index names", 68)
        TextBoxIndexReturns = FormRefEdit.AddRefEdit(Me, "Index returns", 96)
        TextBoxRiskFreeRate = FormRefEdit.AddRow(Me, "Risk-free rate", 124, New TextBox With {.Text = "0"})
        TextBoxPercentualExplained = FormRefEdit.AddRow(Me, "Share explained (0-1)", 152, New TextBox With {.Text = "0.9"})
        FormRefEdit.AddButton(Me, "Run", 184, AddressOf Run)
    End Sub

    Private Sub Run()
        ' FullAddress leaves blank or unresolvable text unchanged. Num swaps a comma for a point
        ' before Val, so "0,9" gives 0.9 and text that isn't a number gives 0.
        AddinModule.CurrentInstance.cReportAPT(FormCAPM.FullAddress(TextBoxAssetNames.Text), FormCAPM.FullAddress(TextBoxAssetReturns.Text),
            FormCAPM.FullAddress(TextBoxIndexNames.Text), FormCAPM.FullAddress(TextBoxIndexReturns.Text),
            FormCAPM.Num(TextBoxRiskFreeRate.Text), FormCAPM.Num(TextBoxPercentualExplained.Text))
        ' The form closes only after cReportAPT returns. If the call throws, the form stays open.
        Close()
    End Sub

End Class
