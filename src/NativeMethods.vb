''' <summary>
''' The Windows calls the add-in makes (user32 GetCursorPos and LockWindowUpdate, kernel32
''' GetTickCount), done with managed code so they work without the Windows DLLs.
''' </summary>
Friend NotInheritable Class NativeMethods

    Private Shared lockedControl As Control

    ''' <summary>Screen position of the mouse cursor, in pixels.</summary>
    Public Shared Function GetCursorPos(ByRef lpPoint As Point) As Boolean
        Dim p As System.Drawing.Point = Cursor.Position
        lpPoint.x = p.X
        lpPoint.y = p.Y
        Return True
    End Function

    ''' <summary>Milliseconds since the system started.</summary>
    Public Shared Function GetTickCount() As UInteger
        Return CUInt(Environment.TickCount And Integer.MaxValue)
    End Function

    ''' <summary>
    ''' Stops the layout of the window hWndLock until it is called with IntPtr.Zero; only one window
    ''' is locked at a time, as with the Windows call.
    ''' </summary>
    Public Shared Function LockWindowUpdate(hWndLock As IntPtr) As Boolean
        If hWndLock = IntPtr.Zero Then
            If lockedControl Is Nothing Then Return False
            lockedControl.ResumeLayout(True)
            lockedControl = Nothing
            Return True
        End If
        If lockedControl IsNot Nothing Then Return False
        lockedControl = Control.FromHandle(hWndLock)
        If lockedControl Is Nothing Then Return False
        lockedControl.SuspendLayout()
        Return True
    End Function

End Class
