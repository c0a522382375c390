''' <summary>
''' Selection states of a button: base, being selected and selected.
''' </summary>
Public Enum ButtonSelectionStates
    _base
    selecting
    selected
End Enum
