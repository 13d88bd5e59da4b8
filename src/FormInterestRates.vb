''' <summary>Writes the report of an interest-rate model on a new sheet (cReportInterestRates).</summary>
Public Class FormInterestRates
    Inherits System.Windows.Forms.Form

    Friend ComboBoxModel As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend TextBoxP1, TextBoxP2, TextBoxP3, TextBoxTimeInterval As TextBox
    ''' <summary>
    ''' The label sits below the Time interval row and is two lines tall, so longer hints have room
    ''' to wrap.
    ''' </summary>
    Friend LabelInputs As New Label With {.Location = New System.Drawing.Point(12, 154), .Size = New Size(340, 30)}
    ''' <summary>
    ''' The keys are both the Model combo items and the model names sent to cReportInterestRates,
    ''' and the values are the hints for LabelInputs. Because every combo item is a key, the lookup
    ''' in the handler always finds an entry.
    ''' </summary>
    Private ReadOnly Inputs As New Dictionary(Of String, String) From {
        {"Vasicek", "Range 1: historical short rates; time interval between them."},
        {"CIR", "Range 1: historical short rates; time interval between them."},
        {"Svensson", "Range 1: instrument prices; 2: their cash flows; 3: the cash-flow times."},
        {"Nelson and Siegel", "Range 1: instrument prices; 2: their cash flows; 3: the cash-flow times."},
        {"HJM", "Range 1: historical forward curves (one a row); 2: tenors; time interval between curves."},
        {"Cubic spline", "Range 1: spot rates; 2: tenors."},
        {"Flat forward", "Range 1: spot rates; 2: tenors."}}

    Public Sub New()
        Text = "Interest rate models"
        ClientSize = New Size(364, 222)
        FormRefEdit.AddRow(Me, "Model", 12, ComboBoxModel).Items.AddRange(Inputs.Keys.ToArray())
        TextBoxP1 = FormRefEdit.AddRefEdit(Me, "Range 1", 40)
        TextBoxP2 = FormRefEdit.AddRefEdit(Me, "Range 2", 68)
        TextBoxP3 = FormRefEdit.AddRefEdit(Me, "Range 3", 96)
        ' The time interval defaults to one twelfth, written as the decimal text that CStr
        ' produces.
        TextBoxTimeInterval = FormRefEdit.AddRow(Me, "Time interval", 124, New TextBox With {.Text = CStr(1 / 12)})
        Controls.Add(LabelInputs)
        ' The handler is attached before SelectedIndex is set to 0. That assignment fires it and
        ' fills the hint for the first model; in the other order the label would stay empty until
        ' the user picks a model.
        AddHandler ComboBoxModel.SelectedIndexChanged, Sub() LabelInputs.Text = Inputs(CStr(ComboBoxModel.SelectedItem))
        ComboBoxModel.SelectedIndex = 0
        FormRefEdit.AddButton(Me, "Run", 188, AddressOf Run)
    End Sub

    Private Sub Run()
        ' All three ranges and the time interval are passed whatever the model, along with a fixed
        ' empty string and 0. The form closes after a single report.
        AddinModule.CurrentInstance.cReportInterestRates(CStr(ComboBoxModel.SelectedItem), FormCAPM.FullAddress(TextBoxP1.Text), FormCAPM.FullAddress(TextBoxP2.Text),
            FormCAPM.FullAddress(TextBoxP3.Text), "", FormCAPM.Num(TextBoxTimeInterval.Text), 0)
        Close()
    End Sub

End Class
