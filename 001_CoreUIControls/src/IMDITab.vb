''' <summary>
''' Returns fixed tab colours; none of them follow IMDIStyle.ColorStyle or react to StyleChanged.
''' </summary>
Public Class IMDITab

    Public Shared ReadOnly Property StyleColorBase1() As Color
        Get
            Return Color.FromArgb(46, 63, 71)
        End Get
    End Property

    Public Shared ReadOnly Property StyleColorCustom() As Color
        Get
            Return Color.FromArgb(227, 65, 32)
        End Get
    End Property

    Public Shared ReadOnly Property TabColorBase() As Color
        Get
            Return Color.FromArgb(203, 203, 203)
        End Get
    End Property

    ''' <summary>
    ''' Hover and split line share (179, 179, 179).
    ''' </summary>
    Public Shared ReadOnly Property TabColorHover() As Color
        Get
            Return Color.FromArgb(179, 179, 179)
        End Get
    End Property

    Public Shared ReadOnly Property TabColorSplitLine() As Color
        Get
            Return Color.FromArgb(179, 179, 179)
        End Get
    End Property

    Public Shared ReadOnly Property TabColorActive() As Color
        Get
            ' Returns StyleColorCustom, the same (227, 65, 32) that IMDIStyle gives for Orange, so
            ' the active tab keeps that colour under every scheme.
            Return StyleColorCustom
        End Get
    End Property

End Class
