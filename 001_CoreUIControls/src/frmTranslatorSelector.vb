''' <summary>
''' Form class with no members or behaviour of its own.
''' </summary>
Public Class frmTranslatorSelector

End Class
