<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlConnections
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim ListViewItem1 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("5565", New Infragistics.Win.UltraWinListView.UltraListViewSubItem(1) {}, Nothing)
        Dim ListViewItem2 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("dgdh", New Infragistics.Win.UltraWinListView.UltraListViewSubItem(1) {}, Nothing)
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraListViewSubItemColumn1 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("Server")
        Dim UltraListViewSubItemColumn2 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("State")
        Dim Appearance84 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("clear")
        Dim Appearance95 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance86 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim PopupMenuTool1 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Program")
        Dim ButtonTool11 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim ButtonTool12 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim ButtonTool13 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AnyDesk")
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Odpojit")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("DisconnectAll")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim LabelTool1 As Infragistics.Win.UltraWinToolbars.LabelTool = New Infragistics.Win.UltraWinToolbars.LabelTool("StateInfo")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool2 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("lstMenu")
        Dim ButtonTool7 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Connect")
        Dim ButtonTool8 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Odpojit")
        Dim ButtonTool9 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fullscreen")
        Dim ButtonTool14 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim ButtonTool15 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim ButtonTool10 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool16 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool17 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool18 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AnyDesk")
        Dim PopupMenuTool4 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Program")
        Dim ButtonTool19 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Add")
        Dim ButtonTool20 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Edit")
        Dim ButtonTool21 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Delete")
        Dim ButtonTool22 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool23 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool24 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Konec")
        Dim ButtonTool25 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Konec")
        Dim PopupMenuTool3 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Nástroje")
        Dim ButtonTool26 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim ButtonTool27 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim ButtonTool28 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Export")
        Dim Appearance89 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool29 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Import")
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim PopupMenuTool5 As Infragistics.Win.UltraWinToolbars.PopupMenuTool = New Infragistics.Win.UltraWinToolbars.PopupMenuTool("Help")
        Dim ButtonTool30 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IxlezaOnline")
        Dim ButtonTool31 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool32 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("About")
        Dim ButtonTool33 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("IxlezaOnline")
        Dim ButtonTool34 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("OptimizeScreen")
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool35 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Fullscreen")
        Dim Appearance92 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance93 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool36 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("Copy")
        Dim Appearance94 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance96 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool37 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("AnyDesk")
        Dim Appearance97 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lstConnections = New Infragistics.Win.UltraWinListView.UltraListView()
        Me._frmTerminal_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerminal_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerminal_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmTerminal_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtSearch = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraToolbarsManager1 = New Infragistics.Win.UltraWinToolbars.UltraToolbarsManager(Me.components)
        CType(Me.lstConnections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstConnections
        '
        Appearance1.BackColor = System.Drawing.Color.White
        Me.lstConnections.Appearance = Appearance1
        Me.lstConnections.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraToolbarsManager1.SetContextMenuUltra(Me.lstConnections, "lstMenu")
        Me.lstConnections.Dock = System.Windows.Forms.DockStyle.Fill
        Appearance2.FontData.SizeInPoints = 14.0!
        Appearance2.ForeColor = System.Drawing.Color.Orange
        Me.lstConnections.GroupAppearance = Appearance2
        ListViewItem1.Key = "1"
        ListViewItem2.Key = "2"
        Me.lstConnections.Items.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewItem() {ListViewItem1, ListViewItem2})
        Me.lstConnections.ItemSettings.HideSelection = False
        Me.lstConnections.ItemSettings.HotTracking = True
        Appearance6.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance6.ForeColor = System.Drawing.Color.Black
        Me.lstConnections.ItemSettings.SelectedAppearance = Appearance6
        Me.lstConnections.ItemSettings.SelectionType = Infragistics.Win.UltraWinListView.SelectionType.[Single]
        Me.lstConnections.Location = New System.Drawing.Point(0, 85)
        Me.lstConnections.MainColumn.Key = "Name"
        Me.lstConnections.MainColumn.Text = "Název připojení"
        Me.lstConnections.Name = "lstConnections"
        Me.lstConnections.Size = New System.Drawing.Size(583, 357)
        UltraListViewSubItemColumn1.Key = "Server"
        UltraListViewSubItemColumn1.NullText = "název serveru"
        UltraListViewSubItemColumn1.Text = "Server"
        UltraListViewSubItemColumn1.VisibleInTilesView = Infragistics.Win.DefaultableBoolean.[True]
        UltraListViewSubItemColumn2.Key = "State"
        UltraListViewSubItemColumn2.NullText = "Stav: odpojeno"
        UltraListViewSubItemColumn2.VisibleInTilesView = Infragistics.Win.DefaultableBoolean.[True]
        Me.lstConnections.SubItemColumns.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn() {UltraListViewSubItemColumn1, UltraListViewSubItemColumn2})
        Me.lstConnections.TabIndex = 2
        Me.lstConnections.TabStop = False
        Me.lstConnections.Text = "lstConnections"
        Me.lstConnections.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Tiles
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
        Me._frmTerminal_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(583, 50)
        Me._frmTerminal_Toolbars_Dock_Area_Top.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmTerminal_Toolbars_Dock_Area_Bottom
        '
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 442)
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.Name = "_frmTerminal_Toolbars_Dock_Area_Bottom"
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(583, 0)
        Me._frmTerminal_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmTerminal_Toolbars_Dock_Area_Left
        '
        Me._frmTerminal_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerminal_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmTerminal_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmTerminal_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerminal_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 50)
        Me._frmTerminal_Toolbars_Dock_Area_Left.Name = "_frmTerminal_Toolbars_Dock_Area_Left"
        Me._frmTerminal_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 392)
        Me._frmTerminal_Toolbars_Dock_Area_Left.ToolbarsManager = Me.UltraToolbarsManager1
        '
        '_frmTerminal_Toolbars_Dock_Area_Right
        '
        Me._frmTerminal_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmTerminal_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(245, Byte), Integer))
        Me._frmTerminal_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmTerminal_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmTerminal_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(583, 50)
        Me._frmTerminal_Toolbars_Dock_Area_Right.Name = "_frmTerminal_Toolbars_Dock_Area_Right"
        Me._frmTerminal_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 392)
        Me._frmTerminal_Toolbars_Dock_Area_Right.ToolbarsManager = Me.UltraToolbarsManager1
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.Controls.Add(Me.txtSearch)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 50)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel4.Size = New System.Drawing.Size(583, 35)
        Me.Panel4.TabIndex = 11
        '
        'txtSearch
        '
        Appearance84.BorderColor = System.Drawing.Color.Gainsboro
        Me.txtSearch.Appearance = Appearance84
        Me.txtSearch.AutoSize = False
        Me.txtSearch.BorderStyle = CType(10, Infragistics.Win.UIElementBorderStyle)
        Appearance95.BackColor = System.Drawing.Color.White
        Appearance95.FontData.Name = "Webdings"
        Appearance95.Image = My.Resources.Resources.ClearInputButton
        Appearance95.TextHAlignAsString = "Center"
        Appearance95.TextVAlignAsString = "Middle"
        EditorButton1.Appearance = Appearance95
        EditorButton1.ButtonStyle = CType(4, Infragistics.Win.UIElementButtonStyle)
        EditorButton1.Key = "clear"
        EditorButton1.Text = ""
        EditorButton1.Visible = False
        Me.txtSearch.ButtonsRight.Add(EditorButton1)
        Me.txtSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearch.Location = New System.Drawing.Point(5, 5)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.NullText = "Zadejte hledaný text..."
        Appearance86.ForeColor = System.Drawing.Color.DarkGray
        Appearance86.Image = My.Resources.Resources.serach_field_16c
        Me.txtSearch.NullTextAppearance = Appearance86
        Me.txtSearch.Size = New System.Drawing.Size(573, 25)
        Me.txtSearch.TabIndex = 1
        Me.txtSearch.Tag = "main_menu_search"
        Me.txtSearch.TextRenderingMode = CType(1, Infragistics.Win.TextRenderingMode)
        Me.txtSearch.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraToolbarsManager1
        '
        Me.UltraToolbarsManager1.DesignerFlags = 1
        Me.UltraToolbarsManager1.DockWithinContainer = Me
        Me.UltraToolbarsManager1.ShowFullMenusDelay = 500
        Me.UltraToolbarsManager1.ShowQuickCustomizeButton = False
        Me.UltraToolbarsManager1.Style = CType(7, Infragistics.Win.UltraWinToolbars.ToolbarStyle)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.IsMainMenuBar = True
        ButtonTool11.InstanceProps.IsFirstInGroup = True
        ButtonTool12.InstanceProps.IsFirstInGroup = True
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {PopupMenuTool1, ButtonTool11, ButtonTool12, ButtonTool13})
        UltraToolbar1.Text = "UltraToolbar1"
        Me.UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.UltraToolbarsManager1.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowDockBottom = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraToolbarsManager1.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Appearance87.BackColor = System.Drawing.Color.White
        Appearance87.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance87.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance87.BorderColor = System.Drawing.Color.Transparent
        Me.UltraToolbarsManager1.ToolbarSettings.Appearance = Appearance87
        Me.UltraToolbarsManager1.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraToolbarsManager1.ToolbarSettings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.None
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingBottom = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingLeft = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingRight = 1
        Me.UltraToolbarsManager1.ToolbarSettings.PaddingTop = 1
        Me.UltraToolbarsManager1.ToolbarSettings.ToolSpacing = 2
        Appearance4.Image = My.Resources.Resources.Monitor_White_Stop
        ButtonTool1.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool1.SharedPropsInternal.Caption = "Odpojit"
        ButtonTool1.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool1.SharedPropsInternal.MergeOrder = 20
        Appearance3.Image = My.Resources.Resources.Monitor_White_Stop
        ButtonTool2.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool2.SharedPropsInternal.Caption = "Odpojit všechny"
        ButtonTool2.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool2.SharedPropsInternal.MergeOrder = 20
        LabelTool1.SharedPropsInternal.MergeOrder = 20
        LabelTool1.SharedPropsInternal.Spring = True
        Appearance5.Image = My.Resources.Resources.Document
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool3.SharedPropsInternal.Caption = "Nové připojení"
        ButtonTool3.SharedPropsInternal.DisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool3.SharedPropsInternal.MergeOrder = 18
        ButtonTool3.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Appearance9.Image = My.Resources.Resources.close_16_c
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance9
        ButtonTool4.SharedPropsInternal.Caption = "Odstranit"
        ButtonTool4.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool4.SharedPropsInternal.MergeOrder = 20
        Appearance8.Image = My.Resources.Resources.Pen
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance8
        ButtonTool6.SharedPropsInternal.Caption = "Upravit"
        ButtonTool6.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool6.SharedPropsInternal.MergeOrder = 20
        Appearance7.Image = My.Resources.Resources.Monitor_White_Move_Up
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance7
        ButtonTool5.SharedPropsInternal.Caption = "Připojit"
        ButtonTool5.SharedPropsInternal.DisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool5.SharedPropsInternal.MergeOrder = 17
        PopupMenuTool2.SharedPropsInternal.Caption = "lstMenu"
        ButtonTool14.InstanceProps.IsFirstInGroup = True
        ButtonTool10.InstanceProps.IsFirstInGroup = True
        ButtonTool17.InstanceProps.IsFirstInGroup = True
        ButtonTool18.InstanceProps.IsFirstInGroup = True
        PopupMenuTool2.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool7, ButtonTool8, ButtonTool9, ButtonTool14, ButtonTool15, ButtonTool10, ButtonTool16, ButtonTool17, ButtonTool18})
        PopupMenuTool4.SharedPropsInternal.Caption = "Možnosti"
        PopupMenuTool4.SharedPropsInternal.DisplayStyle = CType(1, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        ButtonTool20.InstanceProps.IsFirstInGroup = True
        ButtonTool22.InstanceProps.IsFirstInGroup = True
        ButtonTool24.InstanceProps.IsFirstInGroup = True
        PopupMenuTool4.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool19, ButtonTool20, ButtonTool21, ButtonTool22, ButtonTool23, ButtonTool24})
        ButtonTool25.SharedPropsInternal.Caption = "Konec"
        PopupMenuTool3.SharedPropsInternal.Caption = "Nástroje"
        PopupMenuTool3.SharedPropsInternal.MergeOrder = 20
        PopupMenuTool3.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool26, ButtonTool27})
        Appearance89.Image = My.Resources.Resources.Export_16
        ButtonTool28.SharedPropsInternal.AppearancesSmall.Appearance = Appearance89
        ButtonTool28.SharedPropsInternal.Caption = "Export nastavení"
        ButtonTool28.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlE
        Appearance90.Image = My.Resources.Resources.SaveDown_16
        ButtonTool29.SharedPropsInternal.AppearancesSmall.Appearance = Appearance90
        ButtonTool29.SharedPropsInternal.Caption = "Import nastavení"
        ButtonTool29.SharedPropsInternal.Shortcut = System.Windows.Forms.Shortcut.CtrlI
        PopupMenuTool5.SharedPropsInternal.Caption = "Nápověda"
        ButtonTool31.InstanceProps.IsFirstInGroup = True
        PopupMenuTool5.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool30, ButtonTool31})
        ButtonTool32.SharedPropsInternal.Caption = "O programu..."
        ButtonTool33.SharedPropsInternal.Caption = "Ixleza na internetu"
        Appearance91.Image = My.Resources.Resources.win_zoomout
        ButtonTool34.SharedPropsInternal.AppearancesSmall.Appearance = Appearance91
        ButtonTool34.SharedPropsInternal.Caption = "Optimalizovat rozlišení"
        ButtonTool34.SharedPropsInternal.DisplayStyle = CType(4, Infragistics.Win.UltraWinToolbars.ToolDisplayStyle)
        Appearance92.Image = My.Resources.Resources.win_zoomout
        ButtonTool35.SharedPropsInternal.AppearancesLarge.Appearance = Appearance92
        Appearance93.Image = My.Resources.Resources.win_zoomout
        ButtonTool35.SharedPropsInternal.AppearancesSmall.Appearance = Appearance93
        ButtonTool35.SharedPropsInternal.Caption = "Full Screen"
        Appearance94.Image = My.Resources.Resources.online_16
        ButtonTool36.SharedPropsInternal.AppearancesLarge.Appearance = Appearance94
        Appearance96.Image = My.Resources.Resources.SaveDown_16
        ButtonTool36.SharedPropsInternal.AppearancesSmall.Appearance = Appearance96
        ButtonTool36.SharedPropsInternal.Caption = "Kopírovat nastavení"
        Appearance97.Image = My.Resources.Resources.icons8_anydesk_48
        ButtonTool37.SharedPropsInternal.AppearancesSmall.Appearance = Appearance97
        ButtonTool37.SharedPropsInternal.Caption = "AnyDesk"
        Me.UltraToolbarsManager1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, LabelTool1, ButtonTool3, ButtonTool4, ButtonTool6, ButtonTool5, PopupMenuTool2, PopupMenuTool4, ButtonTool25, PopupMenuTool3, ButtonTool28, ButtonTool29, PopupMenuTool5, ButtonTool32, ButtonTool33, ButtonTool34, ButtonTool35, ButtonTool36, ButtonTool37})
        '
        'ctlConnections
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstConnections)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmTerminal_Toolbars_Dock_Area_Top)
        Me.Name = "ctlConnections"
        Me.Size = New System.Drawing.Size(583, 442)
        CType(Me.lstConnections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        CType(Me.txtSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstConnections As Infragistics.Win.UltraWinListView.UltraListView
    Friend WithEvents UltraToolbarsManager1 As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmTerminal_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
