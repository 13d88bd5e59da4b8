''' <summary>Historical prices of a range of tickers on a new sheet (cReportHistoricalYahooSeries).</summary>
Public Class FormYahoo
    Inherits System.Windows.Forms.Form

    Friend TextBoxTickers As TextBox
    ''' <summary>
    ''' The start date defaults to one year before today, and the end date to today.
    ''' </summary>
    Friend DateTimePickerStart As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Value = Date.Today.AddYears(-1)}
    Friend DateTimePickerEnd As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Value = Date.Today}
    Friend ComboBoxFrequency As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ComboBoxField As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}

    Public Sub New()
        Text = "Historical quotes"
        ClientSize = New Size(364, 190)
        TextBoxTickers = FormRefEdit.AddRefEdit(Me, "Tickers", 12, AddinModule.CurrentInstance.cGetSelectedRangeAddress())
        FormRefEdit.AddRow(Me, "Start date", 40, DateTimePickerStart)
        FormRefEdit.AddRow(Me, "End date", 68, DateTimePickerEnd)
        FormRefEdit.AddRow(Me, "Frequency", 96, ComboBoxFrequency).Items.AddRange({"Day", "Week", "Month"})
        FormRefEdit.AddRow(Me, "Field", 124, ComboBoxField).Items.AddRange({"Open", "High", "Low", "Close", "Volume", "Adj Close"})
        ' Daily frequency is the default.
        ComboBoxFrequency.SelectedIndex = 0
        ' Index 5 selects "Adj Close" as the default field.
        ComboBoxField.SelectedIndex = 5
        FormRefEdit.AddButton(Me, "Run", 156, AddressOf Run)
    End Sub

    Private Sub Run()
        ' Each date is sent as a whole-day OLE Automation serial: .Date drops the time, ToOADate
        ' gives the day count as a Double, and CInt turns it into an Integer. The frequency and
        ' field are passed as their displayed text.
        AddinModule.CurrentInstance.cReportHistoricalYahooSeries(TextBoxTickers.Text, CInt(DateTimePickerStart.Value.Date.ToOADate()),
            CInt(DateTimePickerEnd.Value.Date.ToOADate()), CStr(ComboBoxFrequency.SelectedItem), CStr(ComboBoxField.SelectedItem))
        ' The form closes after one request.
        Close()
    End Sub

End Class
