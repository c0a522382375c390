''' <summary>
''' Marks the controls that take part in keyboard navigation.
''' </summary>
Public Interface IKeyboardNavigationSupport
End Interface
