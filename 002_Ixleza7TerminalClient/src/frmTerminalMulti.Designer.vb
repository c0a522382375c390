<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTerminalMulti
    Inherits Core.UI.Controls.IMDIForm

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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar10 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim lbStateInfo As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("StateInfo")
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim lbStateInfo3 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("StateInfo")
        Dim NewBT7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DeleteBT13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditBT14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ConnectBT16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim MenuLst17 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("lstMenu")
        Dim ConnectBT18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim AddBT19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim EditBT20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim DeleteBT21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ImportBT22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim MainMenuLst12 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Program")
        Dim ButtonToolEnd38 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Konec")
        Dim ButtonToolBack41 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Konec")
        Dim MainMenuLst7 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Nástroje")
        Dim MainMenuExport As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim MainMenuImport As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonToolExport11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonToolImport12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim MainMenuLst10 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim MainMenuLstOnline As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IxlezaOnline")
        Dim MainMenuAbout As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonToolAbout14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonToolOnLine15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IxlezaOnline")
        Dim ButtonToolResolutionOptimize32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OptimizeScreen")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTerminalMulti))
        Me.UltraTabbedMdiManager1 = New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager(Me.components)
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        Me.IFormSplitter1 = New Core.UI.Controls.IFormSplitter()
        Me.ImdiFormCaption1 = New Core.UI.Controls.IMDIFormCaption_Blue()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me._Panel1_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Panel1_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Panel1_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._Panel1_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.CtlConnections1 = New Global.Ixleza._7.TerminalClient.ctlConnections()
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImdiFormCaption1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraTabbedMdiManager1
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Appearance1.BorderColor = System.Drawing.Color.WhiteSmoke
        Appearance1.FontData.Name = "Tahoma"
        Appearance1.ForeColor = System.Drawing.Color.Black
        Me.UltraTabbedMdiManager1.Appearance = Appearance1
        Me.UltraTabbedMdiManager1.BorderStyle = CType(2, Infragistics.Win.UltraWinTabbedMdi.MdiClientBorderStyle)
        Me.UltraTabbedMdiManager1.MdiParent = Me
        Me.UltraTabbedMdiManager1.TabGroupSettings.ButtonStyle = CType(23, Infragistics.Win.UIElementButtonStyle)
        Me.UltraTabbedMdiManager1.TabGroupSettings.CloseButtonLocation = CType(3, Infragistics.Win.UltraWinTabs.TabCloseButtonLocation)
        Me.UltraTabbedMdiManager1.TabGroupSettings.MaxTabWidth = 280
        Me.UltraTabbedMdiManager1.TabGroupSettings.ShowButtonSeparators = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabbedMdiManager1.TabGroupSettings.ShowTabListButton = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraTabbedMdiManager1.TabGroupSettings.SpaceAfterTabs = New Infragistics.Win.DefaultableInteger(5)
        Me.UltraTabbedMdiManager1.TabGroupSettings.SpaceBeforeTabs = New Infragistics.Win.DefaultableInteger(10)
        Appearance2.BorderColor = System.Drawing.Color.WhiteSmoke
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabAreaAppearance = Appearance2
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabAreaMargins.Bottom = 0
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabAreaMargins.Right = 5
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabAreaMargins.Top = 4
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabButtonStyle = CType(23, Infragistics.Win.UIElementButtonStyle)
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabHeight = 30
        Me.UltraTabbedMdiManager1.TabGroupSettings.TabStyle = CType(5, Infragistics.Win.UltraWinTabs.TabStyle)
        Appearance3.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance3.BorderColor = System.Drawing.Color.Gainsboro
        Me.UltraTabbedMdiManager1.TabSettings.ActiveTabAppearance = Appearance3
        Me.UltraTabbedMdiManager1.TabSettings.CloseButtonVisibility = CType(1, Infragistics.Win.UltraWinTabs.TabCloseButtonVisibility)
        Me.UltraTabbedMdiManager1.TabSettings.DisplayFormIcon = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabbedMdiManager1.TabSettings.HotTrack = Infragistics.Win.DefaultableBoolean.[True]
        Appearance4.Cursor = System.Windows.Forms.Cursors.Hand
        Appearance4.FontData.UnderlineAsString = "True"
        Appearance4.ForeColor = System.Drawing.Color.RoyalBlue
        Me.UltraTabbedMdiManager1.TabSettings.HotTrackTabAppearance = Appearance4
        Appearance5.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance5.BorderColor = System.Drawing.Color.Gainsboro
        Appearance5.FontData.BoldAsString = "True"
        Appearance5.ForeColor = System.Drawing.Color.Black
        Me.UltraTabbedMdiManager1.TabSettings.SelectedTabAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance6.BorderColor = System.Drawing.Color.White
        Me.UltraTabbedMdiManager1.TabSettings.TabAppearance = Appearance6
        Me.UltraTabbedMdiManager1.UseAppStyling = False
        Me.UltraTabbedMdiManager1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraToolbarsManager1
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance7.ForeColor = System.Drawing.Color.White
        Me.UltraToolbarsManager1.Appearance = Appearance7
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.BackColor2 = System.Drawing.Color.Transparent
        Me.UltraToolbarsManager1.DockAreaAppearance = Appearance8
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.DockWithinContainerBaseType = GetType(Core.UI.Controls.IMDIForm)
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager1.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager1.Style = CType(3, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar10.DockedColumn = 0
        UltraToolbar10.DockedRow = 0
        lbStateInfo.InstanceProps.IsFirstInGroup = True
        lbStateInfo.InstanceProps.Width = 25
        UltraToolbar10.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {lbStateInfo})
        UltraToolbar10.Text = "UltraToolbar1"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar10})
        Me.UltraToolbarsManager1.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance10.BackColor = System.Drawing.Color.Transparent
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance10.BorderColor = System.Drawing.Color.Transparent
        Appearance10.ForeColor = System.Drawing.Color.White
        Me.UltraToolbarsManager1.ToolbarSettings.Appearance = Appearance10
        Me.UltraToolbarsManager1.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.None
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingBottom = 3
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingLeft = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingRight = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingTop = 3
        Appearance14.ForeColor = System.Drawing.Color.White
        Me.UltraToolbarsManager1.ToolbarSettings.ToolAppearance = Appearance14
        Me.UltraToolbarsManager1.ToolbarSettings.ToolSpacing = 2
        lbStateInfo3.SharedPropsInternal.MergeOrder = 10000
        lbStateInfo3.SharedPropsInternal.Spring = True
        Appearance34.Image = My.Resources.Resources.Document
        NewBT7.SharedPropsInternal.AppearancesSmall.Appearance = Appearance34
        NewBT7.SharedPropsInternal.Caption = "Nové připojení"
        NewBT7.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        NewBT7.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Appearance35.Image = My.Resources.Resources.close_16_c
        DeleteBT13.SharedPropsInternal.AppearancesSmall.Appearance = Appearance35
        DeleteBT13.SharedPropsInternal.Caption = "Odstranit"
        DeleteBT13.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance36.Image = My.Resources.Resources.Pen
        EditBT14.SharedPropsInternal.AppearancesSmall.Appearance = Appearance36
        EditBT14.SharedPropsInternal.Caption = "Upravit"
        EditBT14.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Appearance37.Image = My.Resources.Resources.Monitor_White_Move_Up
        ConnectBT16.SharedPropsInternal.AppearancesSmall.Appearance = Appearance37
        ConnectBT16.SharedPropsInternal.Caption = "Připojit"
        ConnectBT16.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        MenuLst17.SharedPropsInternal.Caption = "lstMenu"
        AddBT19.InstanceProps.IsFirstInGroup = True
        EditBT20.InstanceProps.IsFirstInGroup = True
        ImportBT22.InstanceProps.IsFirstInGroup = True
        MenuLst17.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ConnectBT18, AddBT19, EditBT20, DeleteBT21, ImportBT22})
        MainMenuLst12.SharedPropsInternal.Caption = "Program"
        MainMenuLst12.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        ButtonToolEnd38.InstanceProps.IsFirstInGroup = True
        MainMenuLst12.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonToolEnd38})
        ButtonToolBack41.SharedPropsInternal.Caption = "Konec"
        MainMenuLst7.SharedPropsInternal.Caption = "Nástroje"
        MainMenuLst7.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {MainMenuExport, MainMenuImport})
        Appearance40.Image = My.Resources.Resources.SaveDown_16
        ButtonToolExport11.SharedPropsInternal.AppearancesSmall.Appearance = Appearance40
        ButtonToolExport11.SharedPropsInternal.Caption = "Export nastavení"
        ButtonToolExport11.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance39.Image = My.Resources.Resources.SaveDown_16
        ButtonToolImport12.SharedPropsInternal.AppearancesSmall.Appearance = Appearance39
        ButtonToolImport12.SharedPropsInternal.Caption = "Import nastavení"
        ButtonToolImport12.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        MainMenuLst10.SharedPropsInternal.Caption = "Nápověda"
        MainMenuAbout.InstanceProps.IsFirstInGroup = True
        MainMenuLst10.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {MainMenuLstOnline, MainMenuAbout})
        ButtonToolAbout14.SharedPropsInternal.Caption = "O programu..."
        ButtonToolOnLine15.SharedPropsInternal.Caption = "Ixleza na internetu"
        Appearance41.Image = My.Resources.Resources.win_zoomout
        ButtonToolResolutionOptimize32.SharedPropsInternal.AppearancesSmall.Appearance = Appearance41
        ButtonToolResolutionOptimize32.SharedPropsInternal.Caption = "Optimalizovat rozlišení"
        ButtonToolResolutionOptimize32.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.TextOnlyAlways
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {lbStateInfo3, NewBT7, DeleteBT13, EditBT14, ConnectBT16, MenuLst17, MainMenuLst12, ButtonToolBack41, MainMenuLst7, ButtonToolExport11, ButtonToolImport12, MainMenuLst10, ButtonToolAbout14, ButtonToolOnLine15, ButtonToolResolutionOptimize32})
        Me.UltraToolbarsManager1.Visible = False
        '
        'IFormSplitter1
        '
        Me.IFormSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(211, Byte), Integer))
        Me.IFormSplitter1.LicenceLevel = CType(-1, Core.UI.Controls.Licencing.LicenceLevels)
        Me.IFormSplitter1.Location = New System.Drawing.Point(217, 30)
        Me.IFormSplitter1.Name = "IFormSplitter1"
        Me.IFormSplitter1.RestoreExtent = 0
        Me.IFormSplitter1.Size = New System.Drawing.Size(5, 459)
        Me.IFormSplitter1.TabIndex = 32
        Me.IFormSplitter1.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        '
        'ImdiFormCaption1
        '
        Me.ImdiFormCaption1.Caption = ""
        Me.ImdiFormCaption1.Controls.Add(Me.Panel1)
        Me.ImdiFormCaption1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImdiFormCaption1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImdiFormCaption1.Location = New System.Drawing.Point(0, 0)
        Me.ImdiFormCaption1.Name = "ImdiFormCaption1"
        Me.ImdiFormCaption1.Padding = New System.Windows.Forms.Padding(120, 0, 0, 0)
        Me.ImdiFormCaption1.Size = New System.Drawing.Size(891, 30)
        Me.ImdiFormCaption1.TabIndex = 26
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Left)
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Right)
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Bottom)
        Me.Panel1.Controls.Add(Me._Panel1_Toolbars_Dock_Area_Top)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(120, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(328, 30)
        Me.Panel1.TabIndex = 15
        '
        '_Panel1_Toolbars_Dock_Area_Left
        '
        Me._Panel1_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.Transparent
        Me._Panel1_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._Panel1_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.Color.White
        Me._Panel1_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 25)
        Me._Panel1_Toolbars_Dock_Area_Left.Name = "_Panel1_Toolbars_Dock_Area_Left"
        Me._Panel1_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 5)
        Me._Panel1_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Panel1_Toolbars_Dock_Area_Right
        '
        Me._Panel1_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.Transparent
        Me._Panel1_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._Panel1_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.Color.White
        Me._Panel1_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(328, 25)
        Me._Panel1_Toolbars_Dock_Area_Right.Name = "_Panel1_Toolbars_Dock_Area_Right"
        Me._Panel1_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 5)
        Me._Panel1_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Panel1_Toolbars_Dock_Area_Bottom
        '
        Me._Panel1_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.Transparent
        Me._Panel1_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._Panel1_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.Color.White
        Me._Panel1_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 30)
        Me._Panel1_Toolbars_Dock_Area_Bottom.Name = "_Panel1_Toolbars_Dock_Area_Bottom"
        Me._Panel1_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(328, 0)
        Me._Panel1_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_Panel1_Toolbars_Dock_Area_Top
        '
        Me._Panel1_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._Panel1_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.Transparent
        Me._Panel1_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._Panel1_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.Color.White
        Me._Panel1_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._Panel1_Toolbars_Dock_Area_Top.Name = "_Panel1_Toolbars_Dock_Area_Top"
        Me._Panel1_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(328, 25)
        Me._Panel1_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'CtlConnections1
        '
        Me.CtlConnections1.Dock = System.Windows.Forms.DockStyle.Left
        Me.CtlConnections1.Location = New System.Drawing.Point(0, 30)
        Me.CtlConnections1.MDIControl = Nothing
        Me.CtlConnections1.Name = "CtlConnections1"
        Me.CtlConnections1.Size = New System.Drawing.Size(217, 459)
        Me.CtlConnections1.TabIndex = 31
        '
        'frmTerminalMulti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 489)
        Me.Controls.Add(Me.IFormSplitter1)
        Me.Controls.Add(Me.CtlConnections1)
        Me.Controls.Add(Me.ImdiFormCaption1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Name = "frmTerminalMulti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ixleza.TerminalCleint"
        CType(Me.UltraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImdiFormCaption1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraTabbedMdiManager1 As Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents ImdiFormCaption1 As Core.UI.Controls.IMDIFormCaption_Blue
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents _Panel1_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Panel1_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Panel1_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _Panel1_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents CtlConnections1 As ctlConnections
    Friend WithEvents IFormSplitter1 As Core.UI.Controls.IFormSplitter
End Class
