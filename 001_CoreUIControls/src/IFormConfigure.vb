''' <summary>
''' Declares an empty public class with no members, state or behavior.
''' </summary>
Public Class IFormConfigure

End Class
