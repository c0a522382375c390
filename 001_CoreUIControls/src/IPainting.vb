''' <summary>
''' Painting stops and restarts a control's repainting by sending the Windows WM_SETREDRAW message
''' to its handle, so a batch of changes appears in one paint instead of flickering. SuspendDrawing
''' is meant to be followed by ResumeDrawing on the same control. On non-NT platforms only the
''' Refresh in ResumeDrawing has any effect. IPainting has no members.
''' </summary>
Public Class IPainting

End Class
Public Module Painting
    Private Const WM_SETREDRAW As Integer = 11
    Public Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Sub ResumeDrawing(ByVal Target As Control, Redraw As Boolean)

        If Environment.OSVersion.Platform = PlatformID.Win32NT Then SendMessage(CInt(Target.Handle), WM_SETREDRAW, 1, 0)
        If Redraw Then
            Target.Refresh()
        End If
    End Sub

    Sub SuspendDrawing(ByVal Target As Control)
        If Target.Visible Then
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then SendMessage(CInt(Target.Handle), WM_SETREDRAW, 0, 0)
        End If
    End Sub
    Sub ResumeDrawing(ByVal Target As Control)
        If Target.Visible Then
            ResumeDrawing(Target, True)
        End If
    End Sub
    ''' <summary>
    ''' Repaints the control through the thread that owns its handle, as the caption buttons' blink
    ''' threads need.
    ''' </summary>
    Sub InvalidateFromBlink(ByVal Target As Control)
        Try
            ' BeginInvoke needs a live handle, and the catch covers a handle that is torn down
            ' between this check and the call.
            If Target.IsHandleCreated AndAlso Not Target.IsDisposed Then
                Target.BeginInvoke(New MethodInvoker(AddressOf Target.Invalidate))
            End If
        Catch ex As InvalidOperationException
        End Try
    End Sub
End Module
