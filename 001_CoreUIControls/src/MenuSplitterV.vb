''' <summary>
''' Vertical counterpart of MenuSplitterH: two panels supply the colors, equal minimum and maximum
''' widths hold the width at 2 pixels, and the height may grow to 10000. The top and bottom insets
''' are copied into Padding on every set. Unlike the horizontal splitter, this also happens in
''' design mode.
''' </summary>
Public Class MenuSplitterV

    Public Property PanelColor1() As Color
        Get
            Return pn1.BackColor
        End Get
        Set(value As Color)
            pn1.BackColor = value
        End Set
    End Property

    Public Property PanelColor2() As Color
        Get
            Return pn2.BackColor
        End Get
        Set(value As Color)
            pn2.BackColor = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MinimumSize = New Size(2, 2)
        Me.MaximumSize = New Size(2, 10000)

    End Sub
    Private iPaddingTop As Integer = 0
    Public Property PaddingTop() As Integer
        Get
            Return iPaddingTop
        End Get
        Set(value As Integer)
            iPaddingTop = value
            SetPadding()
        End Set
    End Property

    Private iPaddingBottom As Integer = 0
    Public Property PaddingBottom() As Integer
        Get
            Return iPaddingBottom
        End Get
        Set(value As Integer)
            iPaddingBottom = value
            SetPadding()
        End Set
    End Property

    Private Sub SetPadding()

        Me.Padding = New Padding(0, iPaddingTop, 0, iPaddingBottom)

    End Sub
End Class
