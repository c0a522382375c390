''' <summary>
''' Draws a horizontal menu separator from two designer panels, pn1 and pn2, whose back colors are
''' exposed as PanelColor1 and PanelColor2. The FixedHeight style and equal minimum and maximum
''' heights pin the height to 2 pixels, while the width can range from 30 to 10000. The left and
''' right insets are kept in fields and copied into the control's Padding through SetPadding.
''' </summary>
Public Class MenuSplitterH
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.FixedHeight Or ControlStyles.UserPaint, True)
        Me.MinimumSize = New Size(30, 2)
        Me.MaximumSize = New Size(10000, 2)

    End Sub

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

    Private iPaddingLeft As Integer = 0
    Public Property PaddingLeft() As Integer
        Get
            Return iPaddingLeft
        End Get
        Set(value As Integer)
            iPaddingLeft = value
            ' In design mode the value is only stored, so Padding stays as it was set there.
            If Not DesignMode Then
                SetPadding()
            End If
        End Set
    End Property
    Private iPaddingRight As Integer = 0
    Public Property PaddingRight() As Integer
        Get
            Return iPaddingRight
        End Get
        Set(value As Integer)
            iPaddingRight = value
            If Not DesignMode Then
                SetPadding()
            End If
        End Set
    End Property

    Private Sub SetPadding()
        Me.Padding = New Padding(PaddingLeft, 0, PaddingRight, 0)
    End Sub
End Class
