' Control panel of an MDI form as an extension sees it. The extension can show or hide the panel,
' reach its button list, and ask it to lay itself out again through Reposition. The panel raises
' ClickButton when one of its buttons is pressed.
Imports Infragistics.Win.UltraWinToolbars

Public Interface IMDIFormControlPanelExtensionSupport
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property Visible As Boolean

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    ReadOnly Property Buttons As IMDIFormMainPanelButtonList

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Sub Reposition()

    ''' <summary>
    ''' Cancel is passed by reference so that a handler can set it to True and report back that the
    ''' click should not go ahead.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Event ClickButton(Btn As IMDIFormMainPanelButton, ByRef Cancel As Boolean)
End Interface
