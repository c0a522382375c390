' Modes for opening a form; numbering starts at 1, so 0 matches neither mode.
Namespace Enums
Public Enum OpenModeList
    _New = 1
    _Edit = 2
End Enum


End Namespace
