''' <summary>
''' Text matching modes for a search; _notset means that no mode was chosen.
''' </summary>
Public Enum SearchOptions
    StartWith
    EndsWith
    Contains
    Exact
    _notset
End Enum
