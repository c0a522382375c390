Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' Combo editor built like ITextEditor with a value snapshot for change tracking. Item texts are
''' translated by the code that adds them.
''' </summary>
Public Class IComboEditor
    Inherits UltraComboEditor
    Implements ICS.ICSControlled

#Region "ICS"
    Public Property ICSEnabled As Boolean Implements ICS.ICSControlled.ICSEnabled
    Public Property ICSFieldDescription As String = "" Implements ICS.ICSControlled.ICSFieldDescription
    Public Property ICSCaptionControl As Control Implements ICS.ICSControlled.ICSCaptionControl
    Public ReadOnly Property ICSValueOriginal As Object Implements ICS.ICSControlled.ICSValueOriginal

    ''' <summary>
    ''' Snapshot of the selected value for change tracking; the original is Nothing until then.
    ''' </summary>
    Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
        _ICSValueOriginal = Value
    End Sub

    Public ReadOnly Property ICSValueNew As Object Implements ICS.ICSControlled.ICSValueNew
        Get
            Return Value
        End Get
    End Property
#End Region

End Class
