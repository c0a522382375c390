<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IFormMainBarToolboxOptions
    Inherits IUserControl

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

    Private components As System.ComponentModel.IContainer

    ' IMPORTANT: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim ListViewItem1 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("dfg", Nothing, Nothing)
        Dim ListViewItem2 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("dfg", Nothing, Nothing)
        Dim ListViewItem3 As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem("hjkhjhjk", Nothing, Nothing)
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim optItem1 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim optItem2 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim optItem3 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim optItem4 As Infragistics.Win.ValueListItem = New Infragistics.Win.ValueListItem()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnSearch = New System.Windows.Forms.Panel()
        Me.lstSearch = New Core.UI.Controls.IListView()
        Me.optSearchMethod = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.ILabel1 = New Core.UI.Controls.ILabel()
        Me.pnDate = New System.Windows.Forms.Panel()
        Me.lstDate = New Core.UI.Controls.IListView()
        Me.ILabel2 = New Core.UI.Controls.ILabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.pnDateRange = New System.Windows.Forms.Panel()
        Me.cboLastPeriod = New Core.UI.Controls.IComboEditor()
        Me.lblDateRange = New Core.UI.Controls.ILabel()
        Me.IFormMainBarExtender1 = New Core.UI.Controls.IFormMainBarExtender()
        Me.btnSave = New Core.UI.Controls.IFormButton()
        Me.btnReset = New Core.UI.Controls.IFormButton()
        Me.pnSearch.SuspendLayout()
        CType(Me.lstSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.optSearchMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDate.SuspendLayout()
        CType(Me.lstDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDateRange.SuspendLayout()
        CType(Me.cboLastPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IFormMainBarExtender1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnSearch
        '
        Me.pnSearch.BackColor = System.Drawing.Color.White
        Me.pnSearch.Controls.Add(Me.lstSearch)
        Me.pnSearch.Controls.Add(Me.optSearchMethod)
        Me.pnSearch.Controls.Add(Me.ILabel1)
        Me.pnSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnSearch.Location = New System.Drawing.Point(1, 1)
        Me.pnSearch.Name = "pnSearch"
        Me.pnSearch.Size = New System.Drawing.Size(237, 301)
        Me.pnSearch.TabIndex = 0
        '
        'lstSearch
        '
        Appearance4.BorderColor = System.Drawing.Color.Silver
        Me.lstSearch.Appearance = Appearance4
        Me.lstSearch.AutoKeyboardSearch = False
        Me.lstSearch.AutoTranslate = False
        Me.lstSearch.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.lstSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSearch.GesturesEnabled = Infragistics.Win.DefaultableBoolean.[False]
        ListViewItem1.Key = "sdf"
        ListViewItem2.Key = "dfg"
        ListViewItem3.Key = "dfg45"
        Me.lstSearch.Items.AddRange(New Infragistics.Win.UltraWinListView.UltraListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3})
        Appearance12.FontData.SizeInPoints = 10.0!
        Me.lstSearch.ItemSettings.Appearance = Appearance12
        Me.lstSearch.ItemSettings.DefaultImage = My.Resources.Resources.ico_hist
        Me.lstSearch.ItemSettings.SelectionType = Infragistics.Win.UltraWinListView.SelectionType.[Single]
        Me.lstSearch.Location = New System.Drawing.Point(0, 23)
        Me.lstSearch.MainColumn.Text = "Sloupce pro vyhledávání"
        Me.lstSearch.Name = "lstSearch"
        Me.lstSearch.ShowGroups = False
        Me.lstSearch.Size = New System.Drawing.Size(237, 207)
        Me.lstSearch.TabIndex = 1
        Me.lstSearch.Text = "lstSearchColumns"
        Me.lstSearch.UseAppStyling = False
        Me.lstSearch.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.lstSearch.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.lstSearch.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.lstSearch.ViewSettingsDetails.AllowColumnMoving = False
        Me.lstSearch.ViewSettingsDetails.AllowColumnSizing = False
        Me.lstSearch.ViewSettingsDetails.AllowColumnSorting = False
        Me.lstSearch.ViewSettingsDetails.AutoFitColumns = Infragistics.Win.UltraWinListView.AutoFitColumns.ResizeAllColumns
        Me.lstSearch.ViewSettingsDetails.CheckBoxStyle = Infragistics.Win.UltraWinListView.CheckBoxStyle.CheckBox
        Appearance9.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance9.BorderColor = System.Drawing.Color.Transparent
        Appearance9.BorderColor2 = System.Drawing.Color.Transparent
        Appearance9.BorderColor3DBase = System.Drawing.Color.Transparent
        Me.lstSearch.ViewSettingsDetails.ColumnHeaderAppearance = Appearance9
        Me.lstSearch.ViewSettingsDetails.ColumnHeaderStyle = Infragistics.Win.HeaderStyle.Standard
        Me.lstSearch.ViewSettingsDetails.FullRowSelect = True
        Me.lstSearch.ViewSettingsList.CheckBoxStyle = Infragistics.Win.UltraWinListView.CheckBoxStyle.CheckBox
        Me.lstSearch.ViewSettingsList.MultiColumn = False
        '
        'optSearchMethod
        '
        Appearance18.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.optSearchMethod.Appearance = Appearance18
        Me.optSearchMethod.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.optSearchMethod.BackColorInternal = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.optSearchMethod.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.optSearchMethod.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.optSearchMethod.GlyphInfo = Infragistics.Win.UIElementDrawParams.Office2013RadioButtonGlyphInfo
        Me.optSearchMethod.ItemOrigin = New System.Drawing.Point(5, 5)
        optItem1.DataValue = "0"
        optItem1.DisplayText = "Začíná textem"
        optItem2.DataValue = "1"
        optItem2.DisplayText = "Končí textem"
        optItem3.DataValue = "2"
        optItem3.DisplayText = "Obsahuje text"
        optItem4.DataValue = "3"
        optItem4.DisplayText = "Přesně se shoduje"
        Me.optSearchMethod.Items.AddRange(New Infragistics.Win.ValueListItem() {optItem1, optItem2, optItem3, optItem4})
        Me.optSearchMethod.ItemSpacingHorizontal = 5
        Me.optSearchMethod.ItemSpacingVertical = 4
        Me.optSearchMethod.Location = New System.Drawing.Point(0, 230)
        Me.optSearchMethod.Name = "optSearchMethod"
        Me.optSearchMethod.Size = New System.Drawing.Size(237, 71)
        Me.optSearchMethod.TabIndex = 3
        Me.optSearchMethod.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'ILabel1
        '
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance1.TextVAlignAsString = "Middle"
        Me.ILabel1.Appearance = Appearance1
        Me.ILabel1.AutoTranslate = False
        Me.ILabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ILabel1.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel1.Location = New System.Drawing.Point(0, 0)
        Me.ILabel1.Name = "ILabel1"
        Me.ILabel1.Padding = New System.Drawing.Size(8, 0)
        Me.ILabel1.Size = New System.Drawing.Size(237, 23)
        Me.ILabel1.TabIndex = 2
        Me.ILabel1.Text = "Sloupce vyhledávání"
        '
        'pnDate
        '
        Me.pnDate.BackColor = System.Drawing.Color.White
        Me.pnDate.Controls.Add(Me.lstDate)
        Me.pnDate.Controls.Add(Me.ILabel2)
        Me.pnDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDate.Location = New System.Drawing.Point(239, 1)
        Me.pnDate.Name = "pnDate"
        Me.pnDate.Size = New System.Drawing.Size(232, 301)
        Me.pnDate.TabIndex = 1
        '
        'lstDate
        '
        Appearance2.BorderColor = System.Drawing.Color.Silver
        Me.lstDate.Appearance = Appearance2
        Me.lstDate.AutoKeyboardSearch = False
        Me.lstDate.AutoTranslate = False
        Me.lstDate.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.lstDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDate.GesturesEnabled = Infragistics.Win.DefaultableBoolean.[False]
        Appearance5.FontData.SizeInPoints = 10.0!
        Me.lstDate.ItemSettings.Appearance = Appearance5
        Me.lstDate.ItemSettings.DefaultImage = My.Resources.Resources.ico_hist
        Me.lstDate.ItemSettings.SelectionType = Infragistics.Win.UltraWinListView.SelectionType.[Single]
        Me.lstDate.Location = New System.Drawing.Point(0, 23)
        Me.lstDate.MainColumn.Key = "Sloupce pro výběr data"
        Me.lstDate.Name = "lstDate"
        Me.lstDate.ShowGroups = False
        Me.lstDate.Size = New System.Drawing.Size(232, 278)
        Me.lstDate.TabIndex = 2
        Me.lstDate.Text = "lstDateColumns"
        Me.lstDate.UseAppStyling = False
        Me.lstDate.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.lstDate.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.lstDate.View = Infragistics.Win.UltraWinListView.UltraListViewStyle.Details
        Me.lstDate.ViewSettingsDetails.AllowColumnMoving = False
        Me.lstDate.ViewSettingsDetails.AllowColumnSizing = False
        Me.lstDate.ViewSettingsDetails.AllowColumnSorting = False
        Me.lstDate.ViewSettingsDetails.AutoFitColumns = Infragistics.Win.UltraWinListView.AutoFitColumns.ResizeAllColumns
        Me.lstDate.ViewSettingsDetails.CheckBoxStyle = Infragistics.Win.UltraWinListView.CheckBoxStyle.CheckBox
        Appearance22.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance22.BorderColor = System.Drawing.Color.Transparent
        Appearance22.BorderColor2 = System.Drawing.Color.Transparent
        Appearance22.BorderColor3DBase = System.Drawing.Color.Transparent
        Me.lstDate.ViewSettingsDetails.ColumnHeaderAppearance = Appearance22
        Me.lstDate.ViewSettingsDetails.ColumnHeaderStyle = Infragistics.Win.HeaderStyle.Standard
        Me.lstDate.ViewSettingsDetails.FullRowSelect = True
        Me.lstDate.ViewSettingsList.CheckBoxStyle = Infragistics.Win.UltraWinListView.CheckBoxStyle.CheckBox
        Me.lstDate.ViewSettingsList.MultiColumn = False
        '
        'ILabel2
        '
        Appearance19.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Appearance19.TextVAlignAsString = "Middle"
        Me.ILabel2.Appearance = Appearance19
        Me.ILabel2.AutoTranslate = False
        Me.ILabel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ILabel2.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel2.Location = New System.Drawing.Point(0, 0)
        Me.ILabel2.Name = "ILabel2"
        Me.ILabel2.Padding = New System.Drawing.Size(8, 0)
        Me.ILabel2.Size = New System.Drawing.Size(232, 23)
        Me.ILabel2.TabIndex = 3
        Me.ILabel2.Text = "Sloupce pro výběr data"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(238, 1)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1, 301)
        Me.Panel3.TabIndex = 2
        '
        'pnDateRange
        '
        Me.pnDateRange.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.pnDateRange.Controls.Add(Me.cboLastPeriod)
        Me.pnDateRange.Controls.Add(Me.lblDateRange)
        Me.pnDateRange.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnDateRange.Location = New System.Drawing.Point(1, 302)
        Me.pnDateRange.Name = "pnDateRange"
        Me.pnDateRange.Padding = New System.Windows.Forms.Padding(5, 9, 10, 9)
        Me.pnDateRange.Size = New System.Drawing.Size(470, 39)
        Me.pnDateRange.TabIndex = 3
        '
        'cboLastPeriod
        '
        Me.cboLastPeriod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboLastPeriod.DropDownStyle = Infragistics.Win.DropDownStyle.DropDownList
        Me.cboLastPeriod.ICSCaptionControl = Nothing
        Me.cboLastPeriod.ICSEnabled = False
        Me.cboLastPeriod.ICSFieldDescription = ""
        Me.cboLastPeriod.Location = New System.Drawing.Point(132, 9)
        Me.cboLastPeriod.MaxDropDownItems = 20
        Me.cboLastPeriod.Name = "cboLastPeriod"
        Me.cboLastPeriod.Size = New System.Drawing.Size(328, 21)
        Me.cboLastPeriod.TabIndex = 0
        '
        'lblDateRange
        '
        Appearance20.BackColor = System.Drawing.Color.Transparent
        Appearance20.TextHAlignAsString = "Center"
        Appearance20.TextVAlignAsString = "Middle"
        Me.lblDateRange.Appearance = Appearance20
        Me.lblDateRange.AutoSize = True
        Me.lblDateRange.AutoTranslate = True
        Me.lblDateRange.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDateRange.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblDateRange.Location = New System.Drawing.Point(5, 9)
        Me.lblDateRange.Name = "lblDateRange"
        Me.lblDateRange.Padding = New System.Drawing.Size(5, 0)
        Me.lblDateRange.Size = New System.Drawing.Size(127, 21)
        Me.lblDateRange.TabIndex = 1
        Me.lblDateRange.Text = "Přednastavené období"
        '
        'IFormMainBarExtender1
        '
        Me.IFormMainBarExtender1.Controls.Add(Me.btnSave)
        Me.IFormMainBarExtender1.Controls.Add(Me.btnReset)
        Me.IFormMainBarExtender1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.IFormMainBarExtender1.Location = New System.Drawing.Point(1, 341)
        Me.IFormMainBarExtender1.Name = "IFormMainBarExtender1"
        Me.IFormMainBarExtender1.Padding = New System.Windows.Forms.Padding(10, 5, 10, 5)
        Me.IFormMainBarExtender1.Size = New System.Drawing.Size(470, 38)
        Me.IFormMainBarExtender1.TabIndex = 5
        '
        'btnSave
        '
        Me.btnSave.AutoTranslate = True
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.ButtonStyle = Core.UI.Controls.IFormButton.ButtonStyles.StandardButton
        Me.btnSave.ColorModel = Core.UI.Controls.IFormButton.ColorModels.SilverInBar
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnSave.Image = My.Resources.Resources.Save_16
        Me.btnSave.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnSave.Location = New System.Drawing.Point(10, 5)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(87, 28)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Uložit"
        '
        'btnReset
        '
        Me.btnReset.AutoTranslate = True
        Me.btnReset.BackColor = System.Drawing.Color.Transparent
        Me.btnReset.ButtonStyle = Core.UI.Controls.IFormButton.ButtonStyles.StandardButton
        Me.btnReset.ColorModel = Core.UI.Controls.IFormButton.ColorModels.SilverInBar
        Me.btnReset.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnReset.Image = Nothing
        Me.btnReset.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnReset.Location = New System.Drawing.Point(344, 5)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(116, 28)
        Me.btnReset.TabIndex = 2
        Me.btnReset.Text = "Obnovit výchozí"
        '
        'IFormMainBarToolboxOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.Controls.Add(Me.pnDate)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnSearch)
        Me.Controls.Add(Me.pnDateRange)
        Me.Controls.Add(Me.IFormMainBarExtender1)
        Me.Name = "IFormMainBarToolboxOptions"
        Me.Padding = New System.Windows.Forms.Padding(1)
        Me.Size = New System.Drawing.Size(472, 380)
        Me.pnSearch.ResumeLayout(False)
        CType(Me.lstSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.optSearchMethod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDate.ResumeLayout(False)
        CType(Me.lstDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDateRange.ResumeLayout(False)
        Me.pnDateRange.PerformLayout()
        CType(Me.cboLastPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IFormMainBarExtender1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnSearch As System.Windows.Forms.Panel
    Friend WithEvents pnDate As System.Windows.Forms.Panel
    Friend WithEvents lstSearch As IListView
    Friend WithEvents ILabel1 As ILabel
    Friend WithEvents lstDate As IListView
    Friend WithEvents ILabel2 As ILabel
    Friend WithEvents optSearchMethod As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnDateRange As System.Windows.Forms.Panel
    Friend WithEvents cboLastPeriod As IComboEditor
    Friend WithEvents lblDateRange As ILabel
    Friend WithEvents btnReset As IFormButton
    Friend WithEvents btnSave As IFormButton
    Friend WithEvents IFormMainBarExtender1 As IFormMainBarExtender
End Class
