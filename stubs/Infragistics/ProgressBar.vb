' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinProgressBar and
' Infragistics.Win.UltraActivityIndicator): a progress bar and an activity indicator on the
' WinForms ProgressBar, written from the project's callers. Appearances keep their values.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinProgressBar

    Public Enum ProgressBarStyle
        [Default] = 0
        Continuous = 1
        Segmented = 2
    End Enum

    ''' <summary>Shows Value between Minimum and Maximum.</summary>
    Public Class UltraProgressBar
        Inherits System.Windows.Forms.ProgressBar

        Public Property Appearance As Appearance = New Appearance
        Public Property FillAppearance As Appearance = New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property TextVisible As Boolean = True
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean

        Private _style As ProgressBarStyle
        Public Shadows Property Style As ProgressBarStyle
            Get
                Return _style
            End Get
            Set(value As ProgressBarStyle)
                _style = value
                MyBase.Style = If(value = ProgressBarStyle.Segmented, Windows.Forms.ProgressBarStyle.Blocks, Windows.Forms.ProgressBarStyle.Continuous)
            End Set
        End Property

        ''' <summary>A value outside Minimum..Maximum shows as the nearer end.</summary>
        Public Shadows Property Value As Integer
            Get
                Return MyBase.Value
            End Get
            Set(value As Integer)
                MyBase.Value = Math.Max(Minimum, Math.Min(Maximum, value))
            End Set
        End Property
    End Class

End Namespace

Namespace Infragistics.Win.UltraActivityIndicator

    ''' <summary>A marquee bar that moves between Start and Stop.</summary>
    Public Class UltraActivityIndicator
        Inherits System.Windows.Forms.ProgressBar

        Public Property Appearance As Appearance = New Appearance
        Public Property MarqueeFillAppearance As Appearance = New Appearance
        Public Property BorderStyle As UIElementBorderStyle
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean
        Public Property MarqueeMarkerWidth As Integer
        ''' <summary>Milliseconds between the marker's steps.</summary>
        Public Property AnimationSpeed As Integer = 100

        Public Sub Start()
            MarqueeAnimationSpeed = AnimationSpeed
            Style = Windows.Forms.ProgressBarStyle.Marquee
        End Sub

        Public Sub [Stop]()
            Style = Windows.Forms.ProgressBarStyle.Blocks
        End Sub
    End Class

End Namespace
