Namespace ICS

    ''' <summary>
    ''' A control whose value IForm tracks: ICSSaveValue takes the original, ICSValueNew reads the
    ''' live value, and the field is named by ICSCaptionControl's text or ICSFieldDescription.
    ''' </summary>
    Public Interface ICSControlled
        Property ICSEnabled As Boolean
        Property ICSFieldDescription As String
        Property ICSCaptionControl As Control
        Sub ICSSaveValue()
        ReadOnly Property ICSValueNew As Object
        ReadOnly Property ICSValueOriginal As Object
    End Interface

End Namespace
