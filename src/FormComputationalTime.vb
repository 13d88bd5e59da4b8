''' <summary>Times the recalculation of a formula range through cComputationalTime.</summary>
Partial Public Class FormComputationalTime
    Inherits System.Windows.Forms.Form

    Friend TextBoxRange, TextBoxEvaluations As TextBox
    Friend ProgressBarComputationalTime As New ProgressBar With {.Location = New System.Drawing.Point(12, 70), .Size = New Size(340, 18)}
    Friend LabelResult As New Label With {.Location = New System.Drawing.Point(12, 96), .AutoSize = True}

    Public Sub New()
        Text = "Evaluation time"
        ClientSize = New Size(364, 152)
        ' The formula range starts as the current selection's address.
        TextBoxRange = FormRefEdit.AddRefEdit(Me, "Formula range", 12, AddinModule.CurrentInstance.cGetSelectedRangeAddress())
        TextBoxEvaluations = FormRefEdit.AddRow(Me, "Number of evaluations", 40, New TextBox With {.Text = "100"})
        Controls.AddRange({ProgressBarComputationalTime, LabelResult})
        FormRefEdit.AddButton(Me, "Run", 118, AddressOf Run)
    End Sub

    Private Sub Run()
        ' Val reads only a leading number, so "abc" gives 0 evaluations. The progress bar is
        ' passed so the timing routine can move it.
        Dim r As Object = AddinModule.CurrentInstance.cComputationalTime(TextBoxRange.Text, CInt(Val(TextBoxEvaluations.Text)), ProgressBarComputationalTime)
        ' A Double result is the average in milliseconds with up to three decimals, so 1.23456
        ' shows as "1.235". Any other result is shown as text, and the form stays open to show it.
        LabelResult.Text = If(TypeOf r Is Double, "Average time per evaluation: " & CDbl(r).ToString("0.###") & " ms", CStr(r))
    End Sub

End Class
