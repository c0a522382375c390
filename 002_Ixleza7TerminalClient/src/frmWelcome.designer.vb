<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWelcome
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraListViewItem1 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("5565", New Infragistics.Win.UltraWinListView.UltraListViewSubItem(1) {}, Nothing)
        Dim UltraListViewItem2 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("dgdh", New Infragistics.Win.UltraWinListView.UltraListViewSubItem(1) {}, Nothing)
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraListViewSubItemColumn36 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("Server")
        Dim UltraListViewSubItemColumn37 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("State")
        Dim UltraToolbar6 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim PopupMenuTool7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Program")
        Dim PopupMenuTool8 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Nástroje")
        Dim PopupMenuTool9 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Odpojit")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool39 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisconnectAll")
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool4 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("StateInfo")
        Dim ButtonTool40 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool42 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool43 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("lstMenu")
        Dim ButtonTool44 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim ButtonTool45 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Odpojit")
        Dim ButtonTool46 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim ButtonTool47 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool48 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool49 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim PopupMenuTool11 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Program")
        Dim ButtonTool50 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim ButtonTool51 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool52 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool53 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Konec")
        Dim ButtonTool54 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Konec")
        Dim PopupMenuTool12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Nástroje")
        Dim ButtonTool55 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool56 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool57 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool58 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool13 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool59 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IxlezaOnline")
        Dim ButtonTool60 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool61 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool62 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IxlezaOnline")
        Dim ButtonTool63 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OptimizeScreen")
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("clear")
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lstConnections = New Infragistics.Win.UltraWinListView.UltraListView()
        Me._frmTerminal_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me._frmTerminal_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerminal_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerminal_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtSearch = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.frmWelcome_Fill_Panel = New Infragistics.Win.Misc.UltraPanel()
        CType(Me.lstConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmWelcome_Fill_Panel.ClientArea.SuspendLayout()
        Me.frmWelcome_Fill_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstConnections
        '
        Appearance45.BackColor = System.Drawing.Color.White
        Me.lstConnections.Appearance = Appearance45
        Me.lstConnections.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraToolbarsManager1.SetContextMenuUltra(Me.lstConnections, "lstMenu")
        Me.lstConnections.Dock = System.Windows.Forms.DockStyle.Fill
        Appearance46.FontData.SizeInPoints = 14.0!
        Appearance46.ForeColor = System.Drawing.Color.Orange
        Me.lstConnections.GroupAppearance = Appearance46
        UltraListViewItem1.Key = "1"
        UltraListViewItem2.Key = "2"
        Me.lstConnections.Items.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewItem() {UltraListViewItem1, UltraListViewItem2})
        Me.lstConnections.ItemSettings.HideSelection = False
        Me.lstConnections.ItemSettings.HotTracking = True
        Appearance51.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance51.ForeColor = System.Drawing.Color.Black
        Me.lstConnections.ItemSettings.SelectedAppearance = Appearance51
        Me.lstConnections.ItemSettings.SelectionType = Infragistics.Win.UltraWinListView.SelectionType.[Single]
        Me.lstConnections.Location = New System.Drawing.Point(0, 0)
        Me.lstConnections.MainColumn.Key = "Name"
        Me.lstConnections.MainColumn.Text = "Název připojení"
        Me.lstConnections.Name = "lstConnections"
        Me.lstConnections.Size = New System.Drawing.Size(519, 473)
        UltraListViewSubItemColumn36.Key = "Server"
        UltraListViewSubItemColumn36.NullText = "název serveru"
        UltraListViewSubItemColumn36.Text = "Server"
        UltraListViewSubItemColumn36.VisibleInTilesView = Infragistics.Win.DefaultableBoolean.[True]
        UltraListViewSubItemColumn37.Key = "State"
        UltraListViewSubItemColumn37.NullText = "Stav: odpojeno"
        UltraListViewSubItemColumn37.VisibleInTilesView = Infragistics.Win.DefaultableBoolean.[True]
        Me.lstConnections.SubItemColumns.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn() {UltraListViewSubItemColumn36, UltraListViewSubItemColumn37})
        Me.lstConnections.TabIndex = 1
        Me.lstConnections.TabStop = False
        Me.lstConnections.Text = "lstConnections"
        Me.lstConnections.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.lstConnections.ViewSettingsDetails.FullRowSelect = True
        Me.lstConnections.ViewSettingsTiles.Spacing = New System.Drawing.Size(15, 1)
        '
        '_frmTerminal_Toolbars_Dock_Area_Top
        '
        Me._frmTerminal_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerminal_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmTerminal_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmTerminal_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerminal_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmTerminal_Toolbars_Dock_Area_Top.Name = "_frmTerminal_Toolbars_Dock_Area_Top"
        Me._frmTerminal_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(845, 23)
        Me._frmTerminal_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager1.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager1.Style = Infragistics.Win.UltraWinToolbars.ToolbarStyle.Office2010
        UltraToolbar6.DockedColumn = 0
        UltraToolbar6.DockedRow = 0
        UltraToolbar6.IsMainMenuBar = True
        ButtonTool36.InstanceProps.IsFirstInGroup = True
        ButtonTool37.InstanceProps.IsFirstInGroup = True
        UltraToolbar6.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool7, PopupMenuTool8, PopupMenuTool9, ButtonTool36, ButtonTool37})
        UltraToolbar6.Text = "UltraToolbar1"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar6})
        Me.UltraToolbarsManager1.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance3.BorderColor = System.Drawing.Color.Transparent
        Me.UltraToolbarsManager1.ToolbarSettings.Appearance = Appearance3
        Me.UltraToolbarsManager1.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager1.ToolbarSettings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.None
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingBottom = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingLeft = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingRight = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingTop = 1
        Me.UltraToolbarsManager1.ToolbarSettings.ToolSpacing = 2
        Appearance4.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.Monitor_White_Stop
        ButtonTool38.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool38.SharedPropsInternal.Caption = "Odpojit"
        ButtonTool38.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool38.SharedPropsInternal.MergeOrder = 20
        Appearance13.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.Monitor_White_Stop
        ButtonTool39.SharedPropsInternal.AppearancesSmall.Appearance = Appearance13
        ButtonTool39.SharedPropsInternal.Caption = "Odpojit všechny"
        ButtonTool39.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool39.SharedPropsInternal.MergeOrder = 20
        LabelTool4.SharedPropsInternal.MergeOrder = 20
        LabelTool4.SharedPropsInternal.Spring = True
        Appearance14.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.Document
        ButtonTool40.SharedPropsInternal.AppearancesSmall.Appearance = Appearance14
        ButtonTool40.SharedPropsInternal.Caption = "Nové připojení"
        ButtonTool40.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool40.SharedPropsInternal.MergeOrder = 18
        ButtonTool40.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Appearance15.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.close_16_c
        ButtonTool41.SharedPropsInternal.AppearancesSmall.Appearance = Appearance15
        ButtonTool41.SharedPropsInternal.Caption = "Odstranit"
        ButtonTool41.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool41.SharedPropsInternal.MergeOrder = 20
        Appearance16.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.Pen
        ButtonTool42.SharedPropsInternal.AppearancesSmall.Appearance = Appearance16
        ButtonTool42.SharedPropsInternal.Caption = "Upravit"
        ButtonTool42.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool42.SharedPropsInternal.MergeOrder = 20
        Appearance17.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.Monitor_White_Move_Up
        ButtonTool43.SharedPropsInternal.AppearancesSmall.Appearance = Appearance17
        ButtonTool43.SharedPropsInternal.Caption = "Připojit"
        ButtonTool43.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        ButtonTool43.SharedPropsInternal.MergeOrder = 17
        PopupMenuTool10.SharedPropsInternal.Caption = "lstMenu"
        ButtonTool46.InstanceProps.IsFirstInGroup = True
        ButtonTool47.InstanceProps.IsFirstInGroup = True
        ButtonTool49.InstanceProps.IsFirstInGroup = True
        PopupMenuTool10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool44, ButtonTool45, ButtonTool46, ButtonTool47, ButtonTool48, ButtonTool49})
        PopupMenuTool11.SharedPropsInternal.Caption = "Program"
        PopupMenuTool11.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        ButtonTool51.InstanceProps.IsFirstInGroup = True
        ButtonTool53.InstanceProps.IsFirstInGroup = True
        PopupMenuTool11.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool50, ButtonTool51, ButtonTool52, ButtonTool53})
        ButtonTool54.SharedPropsInternal.Caption = "Konec"
        PopupMenuTool12.SharedPropsInternal.Caption = "Nástroje"
        PopupMenuTool12.SharedPropsInternal.MergeOrder = 20
        PopupMenuTool12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool55, ButtonTool56})
        Appearance18.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.Export_16
        ButtonTool57.SharedPropsInternal.AppearancesSmall.Appearance = Appearance18
        ButtonTool57.SharedPropsInternal.Caption = "Export nastavení"
        ButtonTool57.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance19.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.SaveDown_16
        ButtonTool58.SharedPropsInternal.AppearancesSmall.Appearance = Appearance19
        ButtonTool58.SharedPropsInternal.Caption = "Import nastavení"
        ButtonTool58.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        PopupMenuTool13.SharedPropsInternal.Caption = "Nápověda"
        ButtonTool60.InstanceProps.IsFirstInGroup = True
        PopupMenuTool13.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool59, ButtonTool60})
        ButtonTool61.SharedPropsInternal.Caption = "O programu..."
        ButtonTool62.SharedPropsInternal.Caption = "Ixleza na internetu"
        Appearance20.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.win_zoomout
        ButtonTool63.SharedPropsInternal.AppearancesSmall.Appearance = Appearance20
        ButtonTool63.SharedPropsInternal.Caption = "Optimalizovat rozlišení"
        ButtonTool63.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageOnlyOnToolbars
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool38, ButtonTool39, LabelTool4, ButtonTool40, ButtonTool41, ButtonTool42, ButtonTool43, PopupMenuTool10, PopupMenuTool11, ButtonTool54, PopupMenuTool12, ButtonTool57, ButtonTool58, PopupMenuTool13, ButtonTool61, ButtonTool62, ButtonTool63})
        '
        '_frmTerminal_Toolbars_Dock_Area_Bottom
        '
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 531)
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.Name = "_frmTerminal_Toolbars_Dock_Area_Bottom"
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(845, 0)
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmTerminal_Toolbars_Dock_Area_Left
        '
        Me._frmTerminal_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerminal_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmTerminal_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmTerminal_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerminal_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 23)
        Me._frmTerminal_Toolbars_Dock_Area_Left.Name = "_frmTerminal_Toolbars_Dock_Area_Left"
        Me._frmTerminal_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 508)
        Me._frmTerminal_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmTerminal_Toolbars_Dock_Area_Right
        '
        Me._frmTerminal_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerminal_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmTerminal_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmTerminal_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerminal_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(845, 23)
        Me._frmTerminal_Toolbars_Dock_Area_Right.Name = "_frmTerminal_Toolbars_Dock_Area_Right"
        Me._frmTerminal_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 508)
        Me._frmTerminal_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SplitContainer1)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(845, 508)
        Me.Panel1.TabIndex = 22
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 35)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstConnections)
        Me.SplitContainer1.Size = New System.Drawing.Size(845, 473)
        Me.SplitContainer1.SplitterDistance = 519
        Me.SplitContainer1.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Controls.Add(Me.txtSearch)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel4.Size = New System.Drawing.Size(845, 35)
        Me.Panel4.TabIndex = 2
        '
        'txtSearch
        '
        Appearance21.BorderColor = System.Drawing.Color.Gainsboro
        Me.txtSearch.Appearance = Appearance21
        Me.txtSearch.AutoSize = False
        Me.txtSearch.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1
        Appearance22.BackColor = System.Drawing.Color.White
        Appearance22.FontData.Name = "Webdings"
        Appearance22.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.ClearInputButton
        Appearance22.TextHAlignAsString = "Center"
        Appearance22.TextVAlignAsString = "Middle"
        EditorButton1.Appearance = Appearance22
        EditorButton1.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        EditorButton1.Key = "clear"
        EditorButton1.Text = ""
        EditorButton1.Visible = False
        Me.txtSearch.ButtonsRight.Add(EditorButton1)
        Me.txtSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearch.Location = New System.Drawing.Point(5, 5)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.NullText = "Zadejte hledaný text..."
        Appearance28.ForeColor = System.Drawing.Color.DarkGray
        Appearance28.Image = Global.Ixleza._7.TerminalClient.My.Resources.Resources.serach_field_16c
        Me.txtSearch.NullTextAppearance = Appearance28
        Me.txtSearch.Size = New System.Drawing.Size(835, 25)
        Me.txtSearch.TabIndex = 1
        Me.txtSearch.Tag = "main_menu_search"
        Me.txtSearch.TextRenderingMode = Infragistics.Win.TextRenderingMode.GDI
        Me.txtSearch.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'frmWelcome_Fill_Panel
        '
        '
        'frmWelcome_Fill_Panel.ClientArea
        '
        Me.frmWelcome_Fill_Panel.ClientArea.Controls.Add(Me.Panel1)
        Me.frmWelcome_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.frmWelcome_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frmWelcome_Fill_Panel.Location = New System.Drawing.Point(0, 23)
        Me.frmWelcome_Fill_Panel.Name = "frmWelcome_Fill_Panel"
        Me.frmWelcome_Fill_Panel.Size = New System.Drawing.Size(845, 508)
        Me.frmWelcome_Fill_Panel.TabIndex = 30
        '
        'frmWelcome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(845, 531)
        Me.Controls.Add(Me.frmWelcome_Fill_Panel)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Top)
        Me.Name = "frmWelcome"
        Me.Text = "Ixleza.Home"
        CType(Me.lstConnections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmWelcome_Fill_Panel.ClientArea.ResumeLayout(False)
        Me.frmWelcome_Fill_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents frmWelcome_Fill_Panel As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lstConnections As Infragistics.Win.UltraWinListView.UltraListView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
