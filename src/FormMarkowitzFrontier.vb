''' <summary>The Markowitz mean-variance report with its efficient-frontier chart (cPortfolio_MeanVarianceFullReport).</summary>
Public Class FormMarkowitzFrontier
    Inherits System.Windows.Forms.Form

    Friend TextBoxAssetNames, TextBoxMeans, TextBoxCovariance, TextBoxRiskFree As TextBox
    ''' <summary>
    ''' Long-only portfolios are the default.
    ''' </summary>
    Friend CheckBoxLongOnly As New CheckBox With {.Text = "Long only", .Checked = True}

    Public Sub New()
        Text = "Markowitz efficient frontier"
        ClientSize = New Size(364, 190)
        TextBoxAssetNames = FormRefEdit.AddRefEdit(Me, "Asset names", 12)
        TextBoxMeans = FormRefEdit.AddRefEdit(Me, "Expected returns", 40)
        TextBoxCovariance = FormRefEdit.AddRefEdit(Me, "Covariance matrix", 68)
        TextBoxRiskFree = FormRefEdit.AddRow(Me, "Risk-free rate", 96, New TextBox With {.Text = "0"})
        FormRefEdit.AddRow(Me, "", 124, CheckBoxLongOnly)
        FormRefEdit.AddButton(Me, "Run", 156, AddressOf Run)
    End Sub

    Private Sub Run()
        ' The means come back as a flat list and are copied into a one-row array. For example,
        ' three means fill meanRow(0,0) to meanRow(0,2).
        Dim means = FormCAPM.RangeList(TextBoxMeans.Text), meanRow(0, means.Length - 1) As Object
        For j = 0 To means.Length - 1 : meanRow(0, j) = means(j) : Next
        AddinModule.CurrentInstance.cPortfolio_MeanVarianceFullReport(FormCAPM.RangeNames(TextBoxAssetNames.Text), meanRow,
            FormCAPM.RangeMatrix(TextBoxCovariance.Text), FormCAPM.Num(TextBoxRiskFree.Text), CheckBoxLongOnly.Checked)
        ' The form closes once the report is written.
        Close()
    End Sub

End Class
