''' <summary>
''' Contract for an MDI main window that lets an extension set the workspace layout from an
''' IMDIWorkplaceOptions value. It also gives the extension the menu, tab controller, control panel,
''' caption, status bar and borders, each through its own interface.
''' </summary>
Public Interface IMDIExtensionSupport

    Sub SetWorklpace(Options As IMDIWorkplaceOptions)

    ReadOnly Property MainMenu As IMDIFormMainMenuExtensionSupport
    ReadOnly Property TabController As IMDIFormTabControllerExtensionSupport
    ReadOnly Property ControlPanel As IMDIFormControlPanelExtensionSupport
    ReadOnly Property Caption As IMDIFormCaptionExtensionSupport
    ReadOnly Property StatusBar As IMDIFormStatusBarExtensionSupport
    ReadOnly Property Borders As IMDIFormBordersExtensionSupport

End Interface
