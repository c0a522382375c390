<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditSource
    Inherits IForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditSource))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Dim StateButtonTool1 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("K_WORDWRAP", "")
        Dim StateButtonTool2 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("K_SHOWFOLDING", "")
        Dim ButtonTool1 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("K_SEARCH")
        Dim ButtonTool2 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("K_REPLACE")
        Dim ButtonTool3 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("K_GOTODIALOG")
        Dim StateButtonTool3 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("K_WORDWRAP", "")
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim StateButtonTool4 As Infragistics.Win.UltraWinToolbars.StateButtonTool = New Infragistics.Win.UltraWinToolbars.StateButtonTool("K_SHOWFOLDING", "")
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool4 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("K_SEARCH")
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool5 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("K_GOTODIALOG")
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ButtonTool6 As Infragistics.Win.UltraWinToolbars.ButtonTool = New Infragistics.Win.UltraWinToolbars.ButtonTool("K_REPLACE")
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.IFormDialogPanel1 = New Core.UI.Controls.IFormDialogPanel()
        Me.txtSource = New Core.UI.Controls.IHLTextEditor()
        Me.lblLoading = New Core.UI.Controls.ILabel()
        Me.IToolbar1 = New Core.UI.Controls.IToolbar()
        Me._frmEditSource_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEditSource_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEditSource_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._frmEditSource_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        CType(Me.txtSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IToolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IFormDialogPanel1
        '
        Me.IFormDialogPanel1.AcceptButtonEnabled = True
        Me.IFormDialogPanel1.AcceptButtonText = "OK"
        Me.IFormDialogPanel1.AcceptButtonVisible = True
        Me.IFormDialogPanel1.CanceButtonText = "Cancel"
        Me.IFormDialogPanel1.CancelButtonEnabled = True
        Me.IFormDialogPanel1.CancelButtonVisible = True
        Me.IFormDialogPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.IFormDialogPanel1.Location = New System.Drawing.Point(0, 635)
        Me.IFormDialogPanel1.Name = "IFormDialogPanel1"
        Me.IFormDialogPanel1.Size = New System.Drawing.Size(1023, 38)
        Me.IFormDialogPanel1.TabIndex = 10000
        '
        'txtSource
        '
        Me.txtSource.AutoCompleteBracketsList = New Char() {Global.Microsoft.VisualBasic.ChrW(40), Global.Microsoft.VisualBasic.ChrW(41), Global.Microsoft.VisualBasic.ChrW(123), Global.Microsoft.VisualBasic.ChrW(125), Global.Microsoft.VisualBasic.ChrW(91), Global.Microsoft.VisualBasic.ChrW(93), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(34), Global.Microsoft.VisualBasic.ChrW(39), Global.Microsoft.VisualBasic.ChrW(39)}
        Me.txtSource.AutoScrollMinSize = New System.Drawing.Size(2, 14)
        Me.txtSource.BackBrush = Nothing
        Me.txtSource.CharHeight = 14
        Me.txtSource.CharWidth = 8
        Me.txtSource.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSource.DisabledColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.txtSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSource.Font = New System.Drawing.Font("Courier New", 9.75!)
        Me.txtSource.ICSCaptionControl = Nothing
        Me.txtSource.ICSEnabled = False
        Me.txtSource.ICSFieldDescription = ""
        Me.txtSource.IsReplaceMode = False
        Me.txtSource.Language = FastColoredTextBoxNS.Language.HTML
        Me.txtSource.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.txtSource.Location = New System.Drawing.Point(0, 54)
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Paddings = New System.Windows.Forms.Padding(0)
        Me.txtSource.SelectionColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtSource.ServiceColors = CType(resources.GetObject("txtSource.ServiceColors"), FastColoredTextBoxNS.ServiceColors)
        Me.txtSource.ShowFocus = True
        Me.txtSource.Size = New System.Drawing.Size(1023, 581)
        Me.txtSource.TabIndex = 10001
        Me.txtSource.Zoom = 100
        '
        'lblLoading
        '
        Appearance2.FontData.BoldAsString = "True"
        Appearance2.FontData.Name = "Arial"
        Appearance2.FontData.SizeInPoints = 10.0!
        Appearance2.ForeColor = System.Drawing.Color.DimGray
        Appearance2.TextHAlignAsString = "Center"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblLoading.Appearance = Appearance2
        Me.lblLoading.AutoTranslate = True
        Me.lblLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLoading.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblLoading.Location = New System.Drawing.Point(0, 54)
        Me.lblLoading.Name = "lblLoading"
        Me.lblLoading.Size = New System.Drawing.Size(1023, 581)
        Me.lblLoading.TabIndex = 10002
        Me.lblLoading.Text = "LOADING.."
        '
        'IToolbar1
        '
        Me.IToolbar1.AutoTranslate = True
        Me.IToolbar1.DesignerFlags = 1
        Me.IToolbar1.DockWithinContainer = Me
        Me.IToolbar1.DockWithinContainerBaseType = GetType(Core.UI.Controls.IForm)
        Me.IToolbar1.ShowFullMenusDelay = 500
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.NonInheritedTools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool1, StateButtonTool2, ButtonTool1, ButtonTool2, ButtonTool3})
        UltraToolbar1.Settings.AllowCustomize = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowFloating = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.AllowHiding = Infragistics.Win.DefaultableBoolean.[False]
        UltraToolbar1.Settings.FillEntireRow = Infragistics.Win.DefaultableBoolean.[True]
        UltraToolbar1.Settings.GrabHandleStyle = Infragistics.Win.UltraWinToolbars.GrabHandleStyle.OnHover
        UltraToolbar1.Text = "UltraToolbar1"
        Me.IToolbar1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.IToolbar1.ToolbarSettings.PaddingBottom = 3
        Me.IToolbar1.ToolbarSettings.PaddingLeft = 10
        Me.IToolbar1.ToolbarSettings.PaddingRight = 10
        Me.IToolbar1.ToolbarSettings.PaddingTop = 3
        Appearance1.Image = Global.Core.UI.Controls.My.Resources.Resources.wordwrap
        StateButtonTool3.SharedPropsInternal.AppearancesSmall.Appearance = Appearance1
        StateButtonTool3.SharedPropsInternal.Caption = "Zalamování"
        StateButtonTool3.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance3.Image = Global.Core.UI.Controls.My.Resources.Resources.FoldingLines
        StateButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance3
        StateButtonTool4.SharedPropsInternal.Caption = "Spojnice"
        StateButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance4.Image = Global.Core.UI.Controls.My.Resources.Resources.serach_field_16d
        ButtonTool4.SharedPropsInternal.AppearancesSmall.Appearance = Appearance4
        ButtonTool4.SharedPropsInternal.Caption = "Hledat"
        ButtonTool4.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance5.Image = Global.Core.UI.Controls.My.Resources.Resources.sipka_right
        ButtonTool5.SharedPropsInternal.AppearancesSmall.Appearance = Appearance5
        ButtonTool5.SharedPropsInternal.Caption = "Na řádek.."
        ButtonTool5.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Appearance6.Image = Global.Core.UI.Controls.My.Resources.Resources.replace
        ButtonTool6.SharedPropsInternal.AppearancesSmall.Appearance = Appearance6
        ButtonTool6.SharedPropsInternal.Caption = "Nahradit"
        ButtonTool6.SharedPropsInternal.DisplayStyle = Infragistics.Win.UltraWinToolbars.ToolDisplayStyle.ImageAndText
        Me.IToolbar1.Tools.AddRange(New Infragistics.Win.UltraWinToolbars.ToolBase() {StateButtonTool3, StateButtonTool4, ButtonTool4, ButtonTool5, ButtonTool6})
        Me.IToolbar1.ToolsLicenceLevel = "K_WORDWRAP;-1;StateButtonTool;Word wrap"
        '
        '_frmEditSource_Toolbars_Dock_Area_Left
        '
        Me._frmEditSource_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditSource_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._frmEditSource_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._frmEditSource_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditSource_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 54)
        Me._frmEditSource_Toolbars_Dock_Area_Left.Name = "_frmEditSource_Toolbars_Dock_Area_Left"
        Me._frmEditSource_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 581)
        Me._frmEditSource_Toolbars_Dock_Area_Left.ToolbarsManager = Me.IToolbar1
        '
        '_frmEditSource_Toolbars_Dock_Area_Right
        '
        Me._frmEditSource_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditSource_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._frmEditSource_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._frmEditSource_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditSource_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(1023, 54)
        Me._frmEditSource_Toolbars_Dock_Area_Right.Name = "_frmEditSource_Toolbars_Dock_Area_Right"
        Me._frmEditSource_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 581)
        Me._frmEditSource_Toolbars_Dock_Area_Right.ToolbarsManager = Me.IToolbar1
        '
        '_frmEditSource_Toolbars_Dock_Area_Top
        '
        Me._frmEditSource_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditSource_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._frmEditSource_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._frmEditSource_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditSource_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        Me._frmEditSource_Toolbars_Dock_Area_Top.Name = "_frmEditSource_Toolbars_Dock_Area_Top"
        Me._frmEditSource_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(1023, 54)
        Me._frmEditSource_Toolbars_Dock_Area_Top.ToolbarsManager = Me.IToolbar1
        '
        '_frmEditSource_Toolbars_Dock_Area_Bottom
        '
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 635)
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.Name = "_frmEditSource_Toolbars_Dock_Area_Bottom"
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(1023, 0)
        Me._frmEditSource_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.IToolbar1
        '
        'frmEditSource
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1023, 673)
        Me.Controls.Add(Me.lblLoading)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me._frmEditSource_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._frmEditSource_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._frmEditSource_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._frmEditSource_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me.IFormDialogPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MinimizeBox = False
        Me.Name = "frmEditSource"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Editovat HTML zdroj"
        CType(Me.txtSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IToolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IFormDialogPanel1 As Core.UI.Controls.IFormDialogPanel
    Friend WithEvents txtSource As Core.UI.Controls.IHLTextEditor
    Friend WithEvents lblLoading As Core.UI.Controls.ILabel
    Friend WithEvents IToolbar1 As Core.UI.Controls.IToolbar
    Friend WithEvents _frmEditSource_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEditSource_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEditSource_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _frmEditSource_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
End Class
