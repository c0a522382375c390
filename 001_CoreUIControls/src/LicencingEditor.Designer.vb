<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicencingEditor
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraListViewSubItemColumn1 As Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn = New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn("LicenceID")
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("MainTools")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("All")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("None")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Independent", "")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("All")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("None")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("Independent", "")
        Me.LicencingEditor_Fill_Panel = New Infragistics.Win.Misc.UltraPanel()
        Me.lstLicences = New Core.UI.Controls.IListView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSave = New Core.UI.Controls.IFormButton()
        Me._LicencingEditor_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.IToolbar1 = New Core.UI.Controls.IToolbar()
        Me._LicencingEditor_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._LicencingEditor_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.LicencingEditor_Fill_Panel.ClientArea.SuspendLayout()
        Me.LicencingEditor_Fill_Panel.SuspendLayout()
        CType(Me.lstLicences, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.IToolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LicencingEditor_Fill_Panel
        '
        '
        'LicencingEditor_Fill_Panel.ClientArea
        '
        Me.LicencingEditor_Fill_Panel.ClientArea.Controls.Add(Me.lstLicences)
        Me.LicencingEditor_Fill_Panel.ClientArea.Controls.Add(Me.Panel1)
        Me.LicencingEditor_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LicencingEditor_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LicencingEditor_Fill_Panel.Location = New System.Drawing.Point(1, 34)
        Me.LicencingEditor_Fill_Panel.Name = "LicencingEditor_Fill_Panel"
        Me.LicencingEditor_Fill_Panel.Size = New System.Drawing.Size(206, 181)
        Me.LicencingEditor_Fill_Panel.TabIndex = 0
        '
        'lstLicences
        '
        Me.lstLicences.AutoTranslate = True
        Me.lstLicences.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.lstLicences.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLicences.Location = New System.Drawing.Point(0, 0)
        Appearance1.TextHAlignAsString = "Left"
        Me.lstLicences.MainColumn.HeaderAppearance = Appearance1
        Me.lstLicences.MainColumn.Text = "Licence"
        Me.lstLicences.Name = "lstLicences"
        Me.lstLicences.Size = New System.Drawing.Size(206, 145)
        Appearance2.TextHAlignAsString = "Right"
        UltraListViewSubItemColumn1.HeaderAppearance = Appearance2
        UltraListViewSubItemColumn1.Key = "LicenceID"
        Appearance5.TextHAlignAsString = "Right"
        UltraListViewSubItemColumn1.SubItemAppearance = Appearance5
        UltraListViewSubItemColumn1.Text = "ID"
        UltraListViewSubItemColumn1.Width = 50
        Me.lstLicences.SubItemColumns.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewSubItemColumn() {UltraListViewSubItemColumn1})
        Me.lstLicences.TabIndex = 0
        Me.lstLicences.Text = "IListView1"
        Me.lstLicences.UseAppStyling = False
        Me.lstLicences.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.lstLicences.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.lstLicences.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.lstLicences.ViewSettingsDetails.AutoFitColumns = Infragistics.Win.UltraWinListView.AutoFitColumns.ResizeAllColumns
        Appearance57.BorderColor = System.Drawing.Color.Transparent
        Appearance57.ForeColor = System.Drawing.Color.Gray
        Appearance57.TextHAlignAsString = "Center"
        Me.lstLicences.ViewSettingsDetails.ColumnHeaderAppearance = Appearance57
        Me.lstLicences.ViewSettingsDetails.ColumnHeaderStyle = Infragistics.Win.HeaderStyle.Standard
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 145)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5, 5, 0, 5)
        Me.Panel1.Size = New System.Drawing.Size(206, 36)
        Me.Panel1.TabIndex = 2
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.AutoTranslate = True
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ButtonStyle = Core.UI.Controls.IFormButton.ButtonStyles.StandardButton
        Me.btnSave.ColorModel = Core.UI.Controls.IFormButton.ColorModels.Silver
        Me.btnSave.Image = Nothing
        Me.btnSave.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnSave.Location = New System.Drawing.Point(138, 4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(62, 28)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        '
        '_LicencingEditor_Toolbars_Dock_Area_Left
        '
        Me._LicencingEditor_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._LicencingEditor_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.Silver
        Me._LicencingEditor_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._LicencingEditor_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LicencingEditor_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(1, 34)
        Me._LicencingEditor_Toolbars_Dock_Area_Left.Name = "_LicencingEditor_Toolbars_Dock_Area_Left"
        Me._LicencingEditor_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 181)
        Me._LicencingEditor_Toolbars_Dock_Area_Left.ToolbarsManager = Me.IToolbar1
        '
        'IToolbar1
        '
        Me.IToolbar1.AutoTranslate = True
        Me.IToolbar1.DesignerFlags = 1
        Me.IToolbar1.DockWithinContainer = Me
        Me.IToolbar1.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        StateButtonTool1.InstanceProps.IsFirstInGroup = True
        StateButtonTool1.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool1.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool1, ButtonTool2, StateButtonTool1})
        UltraToolbar1.Text = "MainTools"
        Me.IToolbar1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.IToolbar1.ToolbarSettings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        Me.IToolbar1.ToolbarSettings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        Me.IToolbar1.ToolbarSettings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        Me.IToolbar1.ToolbarSettings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        Me.IToolbar1.ToolbarSettings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.Hidden
        Me.IToolbar1.ToolbarSettings.PaddingBottom = 3
        Me.IToolbar1.ToolbarSettings.PaddingLeft = 10
        Me.IToolbar1.ToolbarSettings.PaddingRight = 10
        Me.IToolbar1.ToolbarSettings.PaddingTop = 3
        Appearance3.Image = My.Resources.Resources.tool_expand
        ButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        ButtonTool3.SharedPropsInternal.Caption = "All"
        Appearance4.Image = My.Resources.Resources.tool_collapse
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool4.SharedPropsInternal.Caption = "None"
        StateButtonTool2.MenuDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonMenuDisplayStyle.DisplayToolImage
        StateButtonTool2.SharedPropsInternal.Caption = "Independent"
        StateButtonTool2.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        StateButtonTool2.ToolbarDisplayStyle = Infragistics.Win.UltraWinToolbars.StateButtonToolbarDisplayStyle.Glyph
        Me.IToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {ButtonTool3, ButtonTool4, StateButtonTool2})
        Me.IToolbar1.ToolsLicenceLevel = "All;-1;ButtonTool;All│None;-1;ButtonTool;None│Independent;-1;StateButtonTool;Ind" &
    "ependent"
        '
        '_LicencingEditor_Toolbars_Dock_Area_Right
        '
        Me._LicencingEditor_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._LicencingEditor_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.Silver
        Me._LicencingEditor_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._LicencingEditor_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LicencingEditor_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(207, 34)
        Me._LicencingEditor_Toolbars_Dock_Area_Right.Name = "_LicencingEditor_Toolbars_Dock_Area_Right"
        Me._LicencingEditor_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 181)
        Me._LicencingEditor_Toolbars_Dock_Area_Right.ToolbarsManager = Me.IToolbar1
        '
        '_LicencingEditor_Toolbars_Dock_Area_Bottom
        '
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.Silver
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(1, 215)
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.Name = "_LicencingEditor_Toolbars_Dock_Area_Bottom"
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(206, 0)
        Me._LicencingEditor_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.IToolbar1
        '
        '_LicencingEditor_Toolbars_Dock_Area_Top
        '
        Me._LicencingEditor_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._LicencingEditor_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.Silver
        Me._LicencingEditor_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._LicencingEditor_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._LicencingEditor_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(1, 1)
        Me._LicencingEditor_Toolbars_Dock_Area_Top.Name = "_LicencingEditor_Toolbars_Dock_Area_Top"
        Me._LicencingEditor_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(206, 33)
        Me._LicencingEditor_Toolbars_Dock_Area_Top.ToolbarsManager = Me.IToolbar1
        '
        'LicencingEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.LicencingEditor_Fill_Panel)
        Me.Controls.Add(Me._LicencingEditor_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._LicencingEditor_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._LicencingEditor_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._LicencingEditor_Toolbars_Dock_Area_Top)
        Me.Name = "LicencingEditor"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(208, 216)
        Me.LicencingEditor_Fill_Panel.ClientArea.ResumeLayout(False)
        Me.LicencingEditor_Fill_Panel.ResumeLayout(False)
        CType(Me.lstLicences, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.IToolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstLicences As IListView
    Friend WithEvents IToolbar1 As IToolbar
    Friend WithEvents LicencingEditor_Fill_Panel As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents _LicencingEditor_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _LicencingEditor_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _LicencingEditor_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _LicencingEditor_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnSave As IFormButton

End Class
