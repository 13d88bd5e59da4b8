''' <summary>Current quotes of a range of tickers, written at a destination cell (cReportHistoricalYahooSeriesRTD).</summary>
Public Class FormYahooRTD
    Inherits System.Windows.Forms.Form

    Friend TextBoxTickers, TextBoxDestination As TextBox
    ''' <summary>
    ''' DropDown style lets the user type a field that is not in the list. This is why Run reads
    ''' .Text rather than SelectedItem.
    ''' </summary>
    Friend ComboBoxField As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown}

    Public Sub New()
        Text = "Real-time quotes"
        ClientSize = New Size(364, 134)
        TextBoxTickers = FormRefEdit.AddRefEdit(Me, "Tickers", 12, AddinModule.CurrentInstance.cGetSelectedRangeAddress())
        ' The tickers start from the selection, while the destination must be picked.
        TextBoxDestination = FormRefEdit.AddRefEdit(Me, "Destination", 40)
        FormRefEdit.AddRow(Me, "Field", 68, ComboBoxField).Items.AddRange({"AskRealTime", "BidRealTime", "ChangeRealTime", "Currency", "LastTradePriceOnly"})
        ComboBoxField.SelectedIndex = 0
        FormRefEdit.AddButton(Me, "Run", 100, AddressOf Run)
    End Sub

    Private Sub Run()
        ' Whatever text is in the Field box is passed on, whether it was typed or chosen from the
        ' list.
        AddinModule.CurrentInstance.cReportHistoricalYahooSeriesRTD(TextBoxTickers.Text, TextBoxDestination.Text, ComboBoxField.Text)
        Close()
    End Sub

End Class
