''' <summary>The Black-Litterman report with its efficient-frontier chart (cPortfolio_BlackLittermanFullReport).</summary>
Public Class FormBlackLittermanFrontier
    Inherits System.Windows.Forms.Form

    Friend TextBoxAssetNames, TextBoxCovariance, TextBoxMarketWeights, TextBoxAbsoluteViews, TextBoxRelativeViews As TextBox
    Friend TextBoxRiskFree, TextBoxSampleSize, TextBoxTau, TextBoxRiskAversion, TextBoxYearFraction As TextBox
    Friend CheckBoxLongOnly As New CheckBox With {.Text = "Long only", .Checked = True}

    Public Sub New()
        Text = "Black-Litterman efficient frontier"
        ClientSize = New Size(364, 358)
        TextBoxAssetNames = FormRefEdit.AddRefEdit(Me, "Asset names", 12)
        TextBoxCovariance = FormRefEdit.AddRefEdit(Me, "Covariance matrix", 40)
        TextBoxMarketWeights = FormRefEdit.AddRefEdit(Me, "Market weights", 68)
        TextBoxAbsoluteViews = FormRefEdit.AddRefEdit(Me, "Absolute views", 96)
        TextBoxRelativeViews = FormRefEdit.AddRefEdit(Me, "Relative views", 124)
        TextBoxRiskFree = FormRefEdit.AddRow(Me, "Risk-free rate", 152, New TextBox With {.Text = "0"})
        TextBoxSampleSize = FormRefEdit.AddRow(Me, "Sample size", 180, New TextBox With {.Text = "60"})
        ' Tau, risk aversion and year fraction start as the text "default", which NumberOrText
        ' passes on as a string.
        TextBoxTau = FormRefEdit.AddRow(Me, "Tau", 208, New TextBox With {.Text = "default"})
        TextBoxRiskAversion = FormRefEdit.AddRow(Me, "Market risk aversion", 236, New TextBox With {.Text = "default"})
        TextBoxYearFraction = FormRefEdit.AddRow(Me, "Year fraction", 264, New TextBox With {.Text = "default"})
        FormRefEdit.AddRow(Me, "", 292, CheckBoxLongOnly)
        FormRefEdit.AddButton(Me, "Run", 324, AddressOf Run)
    End Sub

    ''' <summary>A number, or the text as typed (such as "default").</summary>
    Private Shared Function NumberOrText(s As String) As Object
        ' IsNumeric is tested on the comma-replaced text, so "0,025" is passed as the Double
        ' 0.025. Any other text, including "" and "default", is passed as the string itself.
        Return If(IsNumeric(s.Replace(",", ".")), CObj(FormCAPM.Num(s)), s)
    End Function

    Private Sub Run()
        ' RangeMatrix gives Nothing when the range yields no values, as with an empty box.
        Dim absoluteViews As Object = FormCAPM.RangeMatrix(TextBoxAbsoluteViews.Text), relativeViews As Object = FormCAPM.RangeMatrix(TextBoxRelativeViews.Text)
        ' Both empty view ranges are replaced by the same Long constant, so the report routine
        ' never receives Nothing for a view argument.
        If absoluteViews Is Nothing Then absoluteViews = 8348712389471288784L
        If relativeViews Is Nothing Then relativeViews = 8348712389471288784L
        ' Unlike the APT and CAPM forms, these ranges are read from the box text as typed, without
        ' FullAddress. Names come as strings, covariance as a zero-based matrix and weights as a
        ' flat list.
        AddinModule.CurrentInstance.cPortfolio_BlackLittermanFullReport(FormCAPM.RangeNames(TextBoxAssetNames.Text), FormCAPM.RangeMatrix(TextBoxCovariance.Text),
            FormCAPM.Num(TextBoxRiskFree.Text), CheckBoxLongOnly.Checked, FormCAPM.RangeList(TextBoxMarketWeights.Text), FormCAPM.Num(TextBoxSampleSize.Text),
            NumberOrText(TextBoxTau.Text), NumberOrText(TextBoxRiskAversion.Text), NumberOrText(TextBoxYearFraction.Text), absoluteViews, relativeViews)
        Close()
    End Sub

End Class
