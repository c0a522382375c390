''' <summary>
''' Lets an extension show or hide an MDI form's status bar, outside designer serialization.
''' </summary>
Public Interface IMDIFormStatusBarExtensionSupport

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property Visible As Boolean

End Interface
