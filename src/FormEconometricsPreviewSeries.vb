''' <summary>Preview of the series ranges and sample sizes; cPreviewEconometricsSeriesRange fills it.</summary>
Partial Public Class FormEconometricsPreviewSeries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Anchored on all four sides, the grid grows with the form. It is read-only and offers no
    ''' new-row line.
    ''' </summary>
    Friend DataGridViewEconometricsPreview As New DataGridView With {.Location = New System.Drawing.Point(12, 96), .Size = New Size(560, 200), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right,
                                                                     .AllowUserToAddRows = False, .ReadOnly = True, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend TextBoxSampleObservations, TextBoxOutOfSampleObservations, TextBoxForecastObservations As TextBox

    Public Sub New()
        Text = "Series preview"
        ClientSize = New Size(584, 308)
        ' The three counts are read-only here. They are filled in along with the grid by the code
        ' that opens the form.
        TextBoxSampleObservations = FormRefEdit.AddRow(Me, "In-sample observations", 12, New TextBox With {.ReadOnly = True})
        TextBoxOutOfSampleObservations = FormRefEdit.AddRow(Me, "Out-of-sample observations", 40, New TextBox With {.ReadOnly = True})
        TextBoxForecastObservations = FormRefEdit.AddRow(Me, "Forecast observations", 68, New TextBox With {.ReadOnly = True})
        ' ColumnCount creates the four unnamed columns, and the loop gives column j the j-th
        ' header.
        DataGridViewEconometricsPreview.ColumnCount = 4
        For j = 0 To 3
            DataGridViewEconometricsPreview.Columns(j).HeaderText = {"Series", "Variable", "In sample", "Out of sample"}(j)
        Next
        Controls.Add(DataGridViewEconometricsPreview)
    End Sub

End Class
