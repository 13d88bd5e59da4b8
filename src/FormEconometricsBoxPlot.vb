''' <summary>Season length and first value of the econometrics box plot; OK redraws the active chart.</summary>
Partial Public Class FormEconometricsBoxPlot
    Inherits System.Windows.Forms.Form

    Friend TextBoxEconometricsSeasonLenght, TextBoxEconometricsSeasonFirstValue As TextBox

    Public Sub New()
        Text = "Seasonality"
        ClientSize = New Size(364, 106)
        TextBoxEconometricsSeasonLenght = FormRefEdit.AddRow(Me, "Season length", 12, New TextBox)
        TextBoxEconometricsSeasonFirstValue = FormRefEdit.AddRow(Me, "First value (season)", 40, New TextBox)
        FormRefEdit.AddButton(Me, "OK", 72, AddressOf Confirm)
    End Sub

    Private Sub Confirm()
        ' Both values are set in globals before the redraw, which takes only the chart. Val then
        ' CInt turn "12" into 12 and an empty box into 0.
        globalEconometricsBoxPlotSeasonLenght = CInt(Val(TextBoxEconometricsSeasonLenght.Text))
        globalEconometricsBoxPlotSeasonFirstValue = CInt(Val(TextBoxEconometricsSeasonFirstValue.Text))
        AddinModule.CurrentInstance.cPlotRunEconometricsQuickAnalysis_BoxPlot(globalEconometricsActiveChart)
        Close()
    End Sub

End Class
