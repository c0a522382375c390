''' <summary>
''' A control that lists its keyboard shortcuts for the F1 overview (IFormShortcutOverview).
''' </summary>
Public Interface IKeyboardShortcutInterface
    ReadOnly Property PriorityLevel As Integer
    ReadOnly Property ControlName As String
    ReadOnly Property ShortcutList As List(Of ShortcutInfo)
End Interface
