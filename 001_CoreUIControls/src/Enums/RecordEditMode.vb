' Record edit modes with explicit values: Edit is 0, Created is 5 and Delete is 9.
Namespace Enums
Public Enum RecordEditMode
    Edit
    Created = 5
    Delete = 9
End Enum

End Namespace
