''' <summary>
''' Holds a shortcut name and its description, both defaulting to empty strings.
''' </summary>
Public Class ShortcutInfo
    Public Sub New(Name As String, description As String)
        Me.Name = Name
        Me.Description = description
    End Sub

    Public Property Name As String = ""
    Public Property Description As String = ""

End Class
