''' <summary>
''' Lets an extension show or hide the left and right borders of an MDI form. Both properties are
''' hidden from the designer's property grid and are not serialized into designer code.
''' </summary>
Public Interface IMDIFormBordersExtensionSupport

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property VisibleRigt As Boolean

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property VisibleLeft As Boolean

End Interface
