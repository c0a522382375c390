''' <summary>
''' Read-only record of one past search, holding an identifier, the searched text and when it ran,
''' all set by the constructor.
''' </summary>
Public Class IFormMainBarSearchHistoryItem

    Public ReadOnly Property ID() As Integer
    Public ReadOnly Property SearchText() As String
    Public ReadOnly Property DateOfSearch() As Date

    Sub New(ByVal ID As Integer, ByVal SearchText As String, ByVal DateOfSearch As Date)
        Me.ID = -1
        Me.SearchText = ""
        Me.ID = ID
        Me.SearchText = SearchText
        Me.DateOfSearch = DateOfSearch
    End Sub

End Class
