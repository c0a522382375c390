Public Enum IMDIWorkplaceOptions
    ''' <summary>
    ''' _default is zero, the value of an unset variable of this type.
    ''' </summary>
    _default

    ''' <summary>
    ''' Maximalizovaný panel
    ''' </summary>
    maximized

    ''' <summary>
    ''' Pouze okrajové panely na vrchu a naspodu
    ''' </summary>
    bordersonly
End Enum
