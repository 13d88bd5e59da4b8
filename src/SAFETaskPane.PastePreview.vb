Partial Public Class SAFETaskPane

    ''' <summary>
    ''' Elapsed handler of aTimer while a left press on a paste button is held: each tick refreshes
    ''' the preview of the target block under the mouse.
    ''' </summary>
    Private Sub HandlePastePreviewTimer(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        OnTimedEventPastePreview()
    End Sub

End Class
