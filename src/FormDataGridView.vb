''' <summary>A window with one grid, filled by its callers (chart values, zoomed task-pane tables).</summary>
Partial Public Class FormDataGridView
    Inherits System.Windows.Forms.Form

    Friend FormDataGridView_DataGrid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .ReadOnly = True}

    Public Sub New()
        Text = "Values"
        ClientSize = New Size(640, 400)
        Controls.Add(FormDataGridView_DataGrid)
    End Sub

End Class
