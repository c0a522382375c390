<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestForm))
        Dim UltraToolbar1 As Infragistics.Win.UltraWinToolbars.UltraToolbar = New Infragistics.Win.UltraWinToolbars.UltraToolbar("UltraToolbar1")
        Me.TestForm_Fill_Panel = New Infragistics.Win.Misc.UltraPanel()
        Me.IFormMainBar1 = New Core.UI.Controls.IFormHeaderWithSearch()
        Me.IToolbar1 = New Core.UI.Controls.IToolbar()
        Me._TestForm_Toolbars_Dock_Area_Left = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._TestForm_Toolbars_Dock_Area_Right = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._TestForm_Toolbars_Dock_Area_Top = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me._TestForm_Toolbars_Dock_Area_Bottom = New Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea()
        Me.TestForm_Fill_Panel.SuspendLayout()
        CType(Me.IToolbar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TestForm_Fill_Panel
        '
        Me.TestForm_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TestForm_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TestForm_Fill_Panel.Location = New System.Drawing.Point(0, 58)
        Me.TestForm_Fill_Panel.Name = "TestForm_Fill_Panel"
        Me.TestForm_Fill_Panel.Size = New System.Drawing.Size(664, 353)
        Me.TestForm_Fill_Panel.TabIndex = 1
        '
        'IFormMainBar1
        '
        Me.IFormMainBar1.AutoTranslate = True
        Me.IFormMainBar1.DateFrom = CType(New Date(2017, 2, 3, 19, 29, 55, 654), Object)
        Me.IFormMainBar1.DateTo = CType(New Date(2017, 2, 3, 19, 29, 55, 654), Object)
        Me.IFormMainBar1.DefaultSearchOptions = Core.UI.Controls.SearchOptions.StartWith
        Me.IFormMainBar1.Description = ""
        Me.IFormMainBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.IFormMainBar1.FilterDateFrom = True
        Me.IFormMainBar1.FilterDateTo = True
        Me.IFormMainBar1.Image = Nothing
        Me.IFormMainBar1.Location = New System.Drawing.Point(0, 0)
        Me.IFormMainBar1.MainToolbar = Nothing
        Me.IFormMainBar1.Name = "IFormMainBar1"
        Me.IFormMainBar1.Padding = New System.Windows.Forms.Padding(152, 0, 0, 0)
        Me.IFormMainBar1.PaintSeparator = False
        Me.IFormMainBar1.SearchText = ""
        Me.IFormMainBar1.Size = New System.Drawing.Size(664, 35)
        Me.IFormMainBar1.StartDateRange = Core.UI.Controls.Enums.StartDateRanges.LastDay
        Me.IFormMainBar1.TabIndex = 0
        Me.IFormMainBar1.Text = "IFormMainBar1"
        Me.IFormMainBar1.ViewDateSelectorFrom = False
        Me.IFormMainBar1.ViewDateSelectorTo = False
        Me.IFormMainBar1.ViewGridLayoutButton = False
        Me.IFormMainBar1.ViewSearchField = False
        Me.IFormMainBar1.ViewToolBox = False
        '
        'IToolbar1
        '
        Me.IToolbar1.AutoTranslate = True
        Me.IToolbar1.DesignerFlags = 1
        Me.IToolbar1.DockWithinContainer = Me
        Me.IToolbar1.DockWithinContainerBaseType = GetType(System.Windows.Forms.Form)
        UltraToolbar1.DockedColumn = 0
        UltraToolbar1.DockedRow = 0
        UltraToolbar1.Text = "UltraToolbar1"
        Me.IToolbar1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {UltraToolbar1})
        Me.IToolbar1.ToolsLicenceLevel = ""
        '
        '_TestForm_Toolbars_Dock_Area_Left
        '
        Me._TestForm_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestForm_Toolbars_Dock_Area_Left.BackColor = System.Drawing.SystemColors.Control
        Me._TestForm_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        Me._TestForm_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestForm_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 58)
        Me._TestForm_Toolbars_Dock_Area_Left.Name = "_TestForm_Toolbars_Dock_Area_Left"
        Me._TestForm_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(0, 353)
        Me._TestForm_Toolbars_Dock_Area_Left.ToolbarsManager = Me.IToolbar1
        '
        '_TestForm_Toolbars_Dock_Area_Right
        '
        Me._TestForm_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestForm_Toolbars_Dock_Area_Right.BackColor = System.Drawing.SystemColors.Control
        Me._TestForm_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        Me._TestForm_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestForm_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(664, 58)
        Me._TestForm_Toolbars_Dock_Area_Right.Name = "_TestForm_Toolbars_Dock_Area_Right"
        Me._TestForm_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(0, 353)
        Me._TestForm_Toolbars_Dock_Area_Right.ToolbarsManager = Me.IToolbar1
        '
        '_TestForm_Toolbars_Dock_Area_Top
        '
        Me._TestForm_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestForm_Toolbars_Dock_Area_Top.BackColor = System.Drawing.SystemColors.Control
        Me._TestForm_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        Me._TestForm_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestForm_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 35)
        Me._TestForm_Toolbars_Dock_Area_Top.Name = "_TestForm_Toolbars_Dock_Area_Top"
        Me._TestForm_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(664, 23)
        Me._TestForm_Toolbars_Dock_Area_Top.ToolbarsManager = Me.IToolbar1
        '
        '_TestForm_Toolbars_Dock_Area_Bottom
        '
        Me._TestForm_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        Me._TestForm_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.SystemColors.Control
        Me._TestForm_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        Me._TestForm_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me._TestForm_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 411)
        Me._TestForm_Toolbars_Dock_Area_Bottom.Name = "_TestForm_Toolbars_Dock_Area_Bottom"
        Me._TestForm_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(664, 0)
        Me._TestForm_Toolbars_Dock_Area_Bottom.ToolbarsManager = Me.IToolbar1
        '
        'TestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 411)
        Me.Controls.Add(Me.TestForm_Fill_Panel)
        Me.Controls.Add(Me._TestForm_Toolbars_Dock_Area_Left)
        Me.Controls.Add(Me._TestForm_Toolbars_Dock_Area_Right)
        Me.Controls.Add(Me._TestForm_Toolbars_Dock_Area_Bottom)
        Me.Controls.Add(Me._TestForm_Toolbars_Dock_Area_Top)
        Me.Controls.Add(Me.IFormMainBar1)
        Me.Name = "TestForm"
        Me.Text = "TestForm"
        Me.TestForm_Fill_Panel.ResumeLayout(False)
        CType(Me.IToolbar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents IFormMainBar1 As Core.UI.Controls.IFormHeaderWithSearch
    Friend WithEvents TestForm_Fill_Panel As Infragistics.Win.Misc.UltraPanel
#Region "Toolbars"
    Friend WithEvents IToolbar1 As Core.UI.Controls.IToolbar
    Friend WithEvents _TestForm_Toolbars_Dock_Area_Left As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _TestForm_Toolbars_Dock_Area_Right As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _TestForm_Toolbars_Dock_Area_Bottom As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
    Friend WithEvents _TestForm_Toolbars_Dock_Area_Top As Infragistics.Win.UltraWinToolbars.UltraToolbarsDockArea
#End Region
End Class
