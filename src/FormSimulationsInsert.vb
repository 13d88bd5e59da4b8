''' <summary>Inserts a simulation template (category and item) at a chosen cell through cInsertSimulations.</summary>
Partial Public Class FormSimulationsInsert
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clause below attach to this combo. Without it, the item
    ''' list would never be refilled.
    ''' </summary>
    Friend WithEvents ComboBoxCategory As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ComboBoxItem As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend TextBoxDestination As TextBox

    ''' <summary>
    ''' The table is Shared, so every form instance uses the same one. Its keys are the categories
    ''' and its arrays are their items. Counter and Lagged variable have empty arrays, so for them
    ''' no item is selected when Insert runs.
    ''' </summary>
    Private Shared ReadOnly Items As New Dictionary(Of String, String()) From {
        {"Counter", {}}, {"Lagged variable", {}},
        {"Uniform random generator", {"Mersenne Twister", "Generalized Feedback Shift Register", "RanLux (high quality)", "RanLux (balanced)", "RanLux (fastest)",
            "Halton (pseudo-random)", "Faure (pseudo-random)", "Antithetic variates", "Correlated uniform random numbers"}},
        {"Random variable", {"Beta", "Binomial", "Burr", "Cauchy", "Chi Squared", "Discrete Uniform", "Discrete Weighted", "Erlang", "Exponential", "F", "Gamma",
            "Generalized Pareto", "Geometric", "Gumbel", "Hyperbolic", "Inverse Burr", "Inverse Gamma", "Inverse Gaussian", "Inverse Pareto", "Laplace", "Logarithmic",
            "Logistic", "Loglogistic", "Lognormal", "Maxwell", "Negative Binomial", "Normal", "Normal Inverse Gaussian", "Paralogistic", "Pareto", "Pert",
            "Piecewise Linear", "Poisson", "Rayleigh", "Standard Normal", "Transformed Beta", "Transformed Gamma", "Triangular", "TStudent", "TStudent Generalized",
            "TStudent Standardized", "Uniform", "Uniform Correlated", "Wald", "Weibull"}},
        {"Time series", {"Geometric Brownian motion", "Arithmetic mean reversion", "Geometric mean reversion", "Geometric curve reversion"}},
        {"Actuarial random variable", {"Life and dead binary vector", "Death age", "Population death ages", "Normal and disabled life binary vectors",
            "Death/become disabled ages", "Deaths of normal or disabled population", "Pension situation binary vectors", "Pension (cash flows)", "Pension (liability)"}}}

    Public Sub New()
        Text = "Insert simulation"
        ClientSize = New Size(364, 134)
        ' The categories are listed in the table's key order.
        FormRefEdit.AddRow(Me, "Category", 12, ComboBoxCategory).Items.AddRange(Items.Keys.ToArray())
        FormRefEdit.AddRow(Me, "Item", 40, ComboBoxItem)
        TextBoxDestination = FormRefEdit.AddRefEdit(Me, "Destination first cell", 68, AddinModule.CurrentInstance.cGetSelectedRangeAddress())
        FormRefEdit.AddButton(Me, "Insert", 100, AddressOf Insert)
        ' This picks the third category in the list. The change fires the handler, which fills the
        ' item list and selects its first entry.
        ComboBoxCategory.SelectedIndex = 2
    End Sub

    Private Sub ComboBoxCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCategory.SelectedIndexChanged
        ' The list is cleared first so that switching categories replaces the items instead of
        ' appending to them.
        ComboBoxItem.Items.Clear()
        ComboBoxItem.Items.AddRange(Items(CStr(ComboBoxCategory.SelectedItem)))
        ' This guard is needed because setting SelectedIndex to 0 on an empty list would throw,
        ' which would happen for the two categories without items.
        If ComboBoxItem.Items.Count > 0 Then ComboBoxItem.SelectedIndex = 0
    End Sub

    Private Sub Insert()
        Dim am = AddinModule.CurrentInstance
        Try
            ' Screen updating is switched off and calculation set to manual while the template is
            ' written.
            am.ExcelApp.ScreenUpdating = False
            am.SetExcelCalculationToManual()
            am.cInsertSimulations(CStr(ComboBoxCategory.SelectedItem), CStr(ComboBoxItem.SelectedItem), TextBoxDestination.Text)
        Finally
            ' This Finally block restores both settings even if cInsertSimulations throws, so
            ' Excel is not left frozen or in manual calculation. The form stays open for further
            ' inserts.
            am.SetExcelCalculationToPrevious()
            am.ExcelApp.ScreenUpdating = True
        End Try
    End Sub

End Class
