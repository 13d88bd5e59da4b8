''' <summary>
''' An enlarged copy of a task-pane chart (its callers load ChartZoom), with its titles, a copy to the
''' sheet and its values in a grid.
''' </summary>
Partial Public Class FormChartZoom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The chart fills the window and starts empty. Its series and titles come from the caller
    ''' before the form is shown.
    ''' </summary>
    Friend ChartZoom As New DataVisualization.Charting.Chart With {.Dock = DockStyle.Fill}
    Friend TextBoxTitle As New TextBox With {.Width = 140}
    Friend TextBoxAxisX As New TextBox With {.Width = 90}
    Friend TextBoxAxisY As New TextBox With {.Width = 90}

    Public Sub New()
        Text = "Chart"
        ClientSize = New Size(660, 440)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        ' Both copy buttons pass ChartZoom itself, so they act on this enlarged chart, including
        ' any titles set here.
        For Each c As Control In {New Label With {.Text = "Title"}, TextBoxTitle, New Label With {.Text = "X axis"}, TextBoxAxisX, New Label With {.Text = "Y axis"}, TextBoxAxisY,
                                  NewButton("Set titles", AddressOf SetTitles), NewButton("Copy to sheet", Sub() AddinModule.CurrentInstance.cCopyActiveChartToExcel(ChartZoom)),
                                  NewButton("Values to grid", Sub() AddinModule.CurrentInstance.cCopyActiveChartValuesToDataGridForm(ChartZoom))}
            ' Labels are lowered by a 7-pixel top margin so their text lines up with the boxes in
            ' the flow row.
            If TypeOf c Is Label Then c.Margin = New Padding(3, 7, 0, 0) : CType(c, Label).AutoSize = True
            bar.Controls.Add(c)
        Next
        ' The chart is added before the bar so the top-docked bar takes its strip first and the
        ' filled chart gets the rest. In the other order, the bar would cover the chart's top.
        Controls.Add(ChartZoom)
        Controls.Add(bar)
    End Sub

    Private Shared Function NewButton(caption As String, action As Action) As Button
        Dim b As New Button With {.Text = caption, .AutoSize = True}
        ' The lambda wraps the action so any parameterless routine can serve as a click handler.
        AddHandler b.Click, Sub() action()
        Return b
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' OnLoad runs after the caller has filled the chart, so the boxes show its current titles.
        ' Only the first title and the first chart area are read.
        If ChartZoom.Titles.Count > 0 Then TextBoxTitle.Text = ChartZoom.Titles(0).Text
        If ChartZoom.ChartAreas.Count > 0 Then TextBoxAxisX.Text = ChartZoom.ChartAreas(0).AxisX.Title : TextBoxAxisY.Text = ChartZoom.ChartAreas(0).AxisY.Title
    End Sub

    Private Sub SetTitles()
        ' The new titles and the confirmed flag are left in the globals for other code to read,
        ' then applied to this chart.
        globalFormChartZoomTitle = TextBoxTitle.Text
        globalFormChartZoomAxisX = TextBoxAxisX.Text
        globalFormChartZoomAxisY = TextBoxAxisY.Text
        globalFormChartZoomChangeConfirmed = True
        AddinModule.CurrentInstance.cSetActiveChartTitleandAxis(ChartZoom, TextBoxTitle.Text, TextBoxAxisX.Text, TextBoxAxisY.Text)
    End Sub

End Class
