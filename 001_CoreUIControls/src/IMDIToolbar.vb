' A toolbar fixed to the MDI-form purpose at construction, with a designer-serialized list of
' special button strings.
Imports System.ComponentModel
Imports System.Drawing.Design
Public Class IMDIToolbar
    Inherits IToolbar
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> Public ReadOnly Property SpecialButtons As New List(Of String)
    Public Sub New()
        MyBase.new
        MyBase.ToolbarPurpose = IToolbar.ToolbarPurposes._mdiform
    End Sub
    ''' <summary>
    ''' The getter-only shadow hides the base setter from callers using this type and from the
    ''' designer.
    ''' </summary>
    <Browsable(False), DebuggerBrowsable(DebuggerBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> Public Shadows ReadOnly Property ToolbarPurpose As IToolbar.ToolbarPurposes
        Get
            Return MyBase.ToolbarPurpose
        End Get
    End Property
End Class
