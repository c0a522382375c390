''' <summary>
''' Double-buffered panel holding a DrawFocus flag; setting the flag invalidates the panel so it
''' repaints.
''' </summary>
Public Class IFormMainBarPanel
    Inherits System.Windows.Forms.Panel

    'Custom Draw Focus.
    Private iDrawFocus As Boolean = False

    Public Sub New()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Public Property DrawFocus() As Boolean
        Get
            Return iDrawFocus
        End Get
        Set(value As Boolean)
            iDrawFocus = value
            Me.Invalidate()
        End Set
    End Property

End Class
