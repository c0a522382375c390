' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinScrollBar): a scroll bar
' that shows a WinForms horizontal or vertical scroll bar by its Orientation, and the elements
' draw filters look for, written from the project's callers.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinScrollBar

    ''' <summary>
    ''' Hosts one docked WinForms scroll bar, swapped for the other kind when Orientation changes;
    ''' unlike the Infragistics UltraScrollBar, it exposes no Value, range or scroll events, so
    ''' callers cannot read or move it.
    ''' </summary>
    Public Class UltraScrollBar
        Inherits Control

        Private Bar As ScrollBar = New HScrollBar With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(Bar)
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(SystemInformation.VerticalScrollBarWidth, SystemInformation.HorizontalScrollBarHeight)
            End Get
        End Property

        Private _orientation As Orientation = Orientation.Horizontal
        Public Property Orientation As Orientation
            Get
                Return _orientation
            End Get
            Set(value As Orientation)
                If value = _orientation Then Return
                _orientation = value
                Dim old = Bar
                Bar = If(value = Orientation.Vertical, DirectCast(New VScrollBar, ScrollBar), New HScrollBar)
                Bar.Dock = DockStyle.Fill
                Controls.Remove(old)
                old.Dispose()
                Controls.Add(Bar)
            End Set
        End Property
    End Class

    Public Class ScrollArrowUIElement
        Inherits ButtonUIElementBase
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ScrollThumbUIElement
        Inherits ButtonUIElementBase
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ScrollTrackUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ScrollTrackSubAreaUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

End Namespace
