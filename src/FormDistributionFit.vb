''' <summary>
''' Fits the checked distributions to a data range and writes the ranked table
''' (=sRankDistributions(data,{names})) from a chosen cell.
''' </summary>
Partial Public Class FormDistributionFit
    Inherits System.Windows.Forms.Form

    Friend TextBoxData, TextBoxOutput As TextBox
    Friend CheckedListBoxDistributions As New CheckedListBox With {.Location = New System.Drawing.Point(12, 70), .Size = New Size(340, 200), .CheckOnClick = True}

    Public Sub New()
        Text = "Fit distribution"
        ClientSize = New Size(364, 312)
        TextBoxData = FormRefEdit.AddRefEdit(Me, "Data range", 12, AddinModule.CurrentInstance.cGetSelectedRangeAddress())
        TextBoxOutput = FormRefEdit.AddRefEdit(Me, "Output first cell", 40)
        For Each d In {"Standard Normal", "Uniform", "Beta", "Binomial", "Burr", "Cauchy", "Chi Squared", "Erlang", "Exponential", "F", "Gamma", "Generalized Pareto",
                       "Geometric", "Gumbel", "Hyperbolic", "Inverse Burr", "Inverse Gamma", "Inverse Gaussian", "Inverse Pareto", "Laplace", "Logarithmic", "Logistic",
                       "Loglogistic", "Lognormal", "Maxwell", "Negative Binomial", "Normal", "Normal Inverse Gaussian", "Paralogistic", "Pareto", "Pert", "Poisson",
                       "Rayleigh", "Transformed Beta", "Transformed Gamma", "Triangular", "TStudent", "TStudent Generalized", "TStudent Standardized", "Wald", "Weibull"}
            ' Every distribution starts checked.
            CheckedListBoxDistributions.Items.Add(d, True)
        Next
        Controls.Add(CheckedListBoxDistributions)
        FormRefEdit.AddButton(Me, "Fit", 278, AddressOf Fit)
    End Sub

    Private Sub Fit()
        Dim am = AddinModule.CurrentInstance
        Try
            ' Each checked name is quoted and comma-joined, so checking Normal and Gamma gives
            ' "Normal","Gamma" inside the array braces.
            Dim names = String.Join(",", CheckedListBoxDistributions.CheckedItems.Cast(Of String).Select(Function(s) """" & s & """"))
            ' The output text is resolved to a range, and the top-left cell of the array it
            ' belongs to becomes the formula's anchor.
            Dim cell = AddinModule.cGetArrayTopLeftCell(am.cGetRangeFullAddress(TextBoxOutput.Text))
            ' The data box text goes into the formula as typed, without FullAddress, so Excel
            ' reads it relative to the output cell's sheet.
            cell.FormulaArray = "=sRankDistributions(" & TextBoxData.Text & ",{" & names & "})"
            cell.Calculate()
            ' The cell is recalculated and selected before cMultipleValuesFormula is called, and
            ' that call takes no argument.
            cell.Select()
            am.cMultipleValuesFormula()
        Catch ex As Exception
            ' Any failure is shown under the form's caption, and the form stays open so the inputs
            ' can be changed.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub

End Class
