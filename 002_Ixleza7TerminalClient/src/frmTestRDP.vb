''' <summary>
''' Declares the class with no fields, methods or event handlers of its own.
''' </summary>
Public Class frmTestRDP

End Class
