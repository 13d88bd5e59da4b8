''' <summary>
''' A text box that takes a range picked through cRefEditOpenInputBox. The shared helpers lay out the
''' labelled rows of the other code-built forms.
''' </summary>
Partial Public Class FormRefEdit
    Inherits System.Windows.Forms.Form

    Friend TextBoxRefEdit As TextBox

    Public Sub New()
        Text = "Select a range"
        ClientSize = New Size(364, 44)
        TextBoxRefEdit = AddRefEdit(Me, "Range", 12, AddinModule.CurrentInstance.cGetSelectedRangeAddress())
    End Sub

    ''' <summary>A label at the left of row y and the given control at its right.</summary>
    Friend Shared Function AddRow(Of T As Control)(f As Form, caption As String, y As Integer, c As T) As T
        f.Controls.Add(New Label With {.Text = caption, .Location = New System.Drawing.Point(12, y + 3), .AutoSize = True})
        c.Location = New System.Drawing.Point(150, y)
        c.Width = 170
        f.Controls.Add(c)
        Return c
    End Function

    ''' <summary>A labelled text box with a "..." button that opens the add-in's range input box.</summary>
    Friend Shared Function AddRefEdit(f As Form, caption As String, y As Integer, Optional text As String = "") As TextBox
        Dim t = AddRow(f, caption, y, New TextBox With {.Text = text})
        Dim b As New Button With {.Text = "...", .Location = New System.Drawing.Point(324, y - 1), .Size = New Size(28, 22)}
        AddHandler b.Click, Sub() AddinModule.CurrentInstance.cRefEditOpenInputBox(f, t, True)
        f.Controls.Add(b)
        Return t
    End Function

    ''' <summary>A button at the bottom right of row y that runs the given action.</summary>
    Friend Shared Function AddButton(f As Form, caption As String, y As Integer, action As Action) As Button
        Dim b As New Button With {.Text = caption, .Location = New System.Drawing.Point(252, y), .Size = New Size(100, 26)}
        AddHandler b.Click, Sub() action()
        f.Controls.Add(b)
        Return b
    End Function

End Class
