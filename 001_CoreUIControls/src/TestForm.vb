''' <summary>
''' Declares TestForm as a class with no members or behavior.
''' </summary>
Public Class TestForm

End Class
