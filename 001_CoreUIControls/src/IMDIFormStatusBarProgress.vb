''' <summary>
''' Progress area of the main window's status bar (docked left in IMDIFormStatusBar). Each
''' AddProgress gives an item that belongs to this area.
''' </summary>
Public Class IMDIFormStatusBarProgress
    Inherits Control

    Public Function AddProgress() As IMDIFormStatusBarProgressItem
        Return New IMDIFormStatusBarProgressItem(Me)
    End Function
End Class

Public Class IMDIFormStatusBarProgressItem
    Public Sub New(Owner As IMDIFormStatusBarProgress)
    End Sub
End Class
