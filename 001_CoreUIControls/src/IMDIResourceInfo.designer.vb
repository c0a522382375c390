<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IMDIResourceInfo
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IMDIResourceInfo))
        Me.ILabel1 = New Core.UI.Controls.ILabel()
        Me.lblGDI = New Core.UI.Controls.ILabel()
        Me.lblUser = New Core.UI.Controls.ILabel()
        Me.ILabel3 = New Core.UI.Controls.ILabel()
        Me.lblHandles = New Core.UI.Controls.ILabel()
        Me.ILabel5 = New Core.UI.Controls.ILabel()
        Me.lblMemory = New Core.UI.Controls.ILabel()
        Me.ILabel7 = New Core.UI.Controls.ILabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UltraProgressBar4 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.UltraProgressBar3 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.UltraProgressBar2 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.UltraProgressBar1 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.btnCollect = New Core.UI.Controls.IFormButton()
        Me.IFormMainBar1 = New Core.UI.Controls.IFormHeaderWithSearch()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ILabel1
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.ILabel1.Appearance = Appearance1
        Me.ILabel1.AutoTranslate = True
        Me.ILabel1.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel1.Location = New System.Drawing.Point(11, 21)
        Me.ILabel1.Name = "ILabel1"
        Me.ILabel1.Size = New System.Drawing.Size(138, 19)
        Me.ILabel1.TabIndex = 0
        Me.ILabel1.Text = "GDI objects"
        '
        'lblGDI
        '
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblGDI.Appearance = Appearance2
        Me.lblGDI.AutoTranslate = True
        Me.lblGDI.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblGDI.Location = New System.Drawing.Point(155, 21)
        Me.lblGDI.Name = "lblGDI"
        Me.lblGDI.Size = New System.Drawing.Size(100, 19)
        Me.lblGDI.TabIndex = 1
        Me.lblGDI.Text = "..."
        '
        'lblUser
        '
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblUser.Appearance = Appearance3
        Me.lblUser.AutoTranslate = True
        Me.lblUser.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblUser.Location = New System.Drawing.Point(155, 46)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(100, 19)
        Me.lblUser.TabIndex = 3
        Me.lblUser.Text = "..."
        '
        'ILabel3
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.ILabel3.Appearance = Appearance4
        Me.ILabel3.AutoTranslate = True
        Me.ILabel3.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel3.Location = New System.Drawing.Point(11, 46)
        Me.ILabel3.Name = "ILabel3"
        Me.ILabel3.Size = New System.Drawing.Size(138, 19)
        Me.ILabel3.TabIndex = 2
        Me.ILabel3.Text = "User objects"
        '
        'lblHandles
        '
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblHandles.Appearance = Appearance5
        Me.lblHandles.AutoTranslate = True
        Me.lblHandles.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblHandles.Location = New System.Drawing.Point(155, 71)
        Me.lblHandles.Name = "lblHandles"
        Me.lblHandles.Size = New System.Drawing.Size(100, 19)
        Me.lblHandles.TabIndex = 5
        Me.lblHandles.Text = "..."
        '
        'ILabel5
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.ILabel5.Appearance = Appearance7
        Me.ILabel5.AutoTranslate = True
        Me.ILabel5.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel5.Location = New System.Drawing.Point(11, 71)
        Me.ILabel5.Name = "ILabel5"
        Me.ILabel5.Size = New System.Drawing.Size(138, 19)
        Me.ILabel5.TabIndex = 4
        Me.ILabel5.Text = "Handles"
        '
        'lblMemory
        '
        Appearance10.TextHAlignAsString = "Left"
        Appearance10.TextVAlignAsString = "Middle"
        Me.lblMemory.Appearance = Appearance10
        Me.lblMemory.AutoTranslate = True
        Me.lblMemory.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblMemory.Location = New System.Drawing.Point(155, 96)
        Me.lblMemory.Name = "lblMemory"
        Me.lblMemory.Size = New System.Drawing.Size(100, 19)
        Me.lblMemory.TabIndex = 7
        Me.lblMemory.Text = "..."
        '
        'ILabel7
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.ILabel7.Appearance = Appearance11
        Me.ILabel7.AutoTranslate = True
        Me.ILabel7.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel7.Location = New System.Drawing.Point(11, 96)
        Me.ILabel7.Name = "ILabel7"
        Me.ILabel7.Size = New System.Drawing.Size(138, 19)
        Me.ILabel7.TabIndex = 6
        Me.ILabel7.Text = "Memory"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.UltraProgressBar4)
        Me.Panel1.Controls.Add(Me.UltraProgressBar3)
        Me.Panel1.Controls.Add(Me.UltraProgressBar2)
        Me.Panel1.Controls.Add(Me.UltraProgressBar1)
        Me.Panel1.Controls.Add(Me.lblMemory)
        Me.Panel1.Controls.Add(Me.ILabel7)
        Me.Panel1.Controls.Add(Me.btnCollect)
        Me.Panel1.Controls.Add(Me.lblHandles)
        Me.Panel1.Controls.Add(Me.ILabel5)
        Me.Panel1.Controls.Add(Me.lblUser)
        Me.Panel1.Controls.Add(Me.ILabel3)
        Me.Panel1.Controls.Add(Me.lblGDI)
        Me.Panel1.Controls.Add(Me.ILabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(378, 180)
        Me.Panel1.TabIndex = 9
        '
        'UltraProgressBar4
        '
        Appearance8.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Me.UltraProgressBar4.Appearance = Appearance8
        Me.UltraProgressBar4.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance9.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.UltraProgressBar4.FillAppearance = Appearance9
        Me.UltraProgressBar4.Location = New System.Drawing.Point(261, 96)
        Me.UltraProgressBar4.Name = "UltraProgressBar4"
        Me.UltraProgressBar4.Size = New System.Drawing.Size(99, 19)
        Me.UltraProgressBar4.TabIndex = 12
        Me.UltraProgressBar4.Text = "[Formatted]"
        Me.UltraProgressBar4.UseAppStyling = False
        Me.UltraProgressBar4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraProgressBar4.Value = 70
        '
        'UltraProgressBar3
        '
        Appearance13.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Me.UltraProgressBar3.Appearance = Appearance13
        Me.UltraProgressBar3.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance18.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.UltraProgressBar3.FillAppearance = Appearance18
        Me.UltraProgressBar3.Location = New System.Drawing.Point(261, 71)
        Me.UltraProgressBar3.Name = "UltraProgressBar3"
        Me.UltraProgressBar3.Size = New System.Drawing.Size(99, 19)
        Me.UltraProgressBar3.TabIndex = 11
        Me.UltraProgressBar3.Text = "[Formatted]"
        Me.UltraProgressBar3.UseAppStyling = False
        Me.UltraProgressBar3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraProgressBar3.Value = 70
        '
        'UltraProgressBar2
        '
        Appearance19.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance19.BorderColor = System.Drawing.Color.Silver
        Me.UltraProgressBar2.Appearance = Appearance19
        Me.UltraProgressBar2.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance20.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.UltraProgressBar2.FillAppearance = Appearance20
        Me.UltraProgressBar2.Location = New System.Drawing.Point(261, 46)
        Me.UltraProgressBar2.Name = "UltraProgressBar2"
        Me.UltraProgressBar2.Size = New System.Drawing.Size(99, 19)
        Me.UltraProgressBar2.TabIndex = 10
        Me.UltraProgressBar2.Text = "[Formatted]"
        Me.UltraProgressBar2.UseAppStyling = False
        Me.UltraProgressBar2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraProgressBar2.Value = 70
        '
        'UltraProgressBar1
        '
        Appearance16.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Me.UltraProgressBar1.Appearance = Appearance16
        Me.UltraProgressBar1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance17.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.UltraProgressBar1.FillAppearance = Appearance17
        Me.UltraProgressBar1.Location = New System.Drawing.Point(261, 21)
        Me.UltraProgressBar1.Name = "UltraProgressBar1"
        Me.UltraProgressBar1.Size = New System.Drawing.Size(99, 19)
        Me.UltraProgressBar1.TabIndex = 9
        Me.UltraProgressBar1.Text = "[Formatted]"
        Me.UltraProgressBar1.UseAppStyling = False
        Me.UltraProgressBar1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraProgressBar1.Value = 70
        '
        'btnCollect
        '
        Me.btnCollect.AutoTranslate = True
        Me.btnCollect.BackColor = System.Drawing.Color.Transparent
        Me.btnCollect.ButtonStyle = Core.UI.Controls.IFormButton.ButtonStyles.StandardButton
        Me.btnCollect.ColorModel = Core.UI.Controls.IFormButton.ColorModels.SilverInBar
        Me.btnCollect.Image = My.Resources.Resources.ToBasket
        Me.btnCollect.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnCollect.Location = New System.Drawing.Point(226, 135)
        Me.btnCollect.Name = "btnCollect"
        Me.btnCollect.Size = New System.Drawing.Size(134, 28)
        Me.btnCollect.TabIndex = 8
        Me.btnCollect.TabStop = False
        Me.btnCollect.Text = "Run collector"
        '
        'IFormMainBar1
        '
        Me.IFormMainBar1.AutoTranslate = True
        Me.IFormMainBar1.DateFrom = New Date(2020, 4, 29, 16, 21, 39, 686)
        Me.IFormMainBar1.DateTo = New Date(2020, 4, 29, 16, 21, 39, 686)
        Me.IFormMainBar1.DefaultSearchOptions = Core.UI.Controls.SearchOptions.StartWith
        Me.IFormMainBar1.Description = ""
        Me.IFormMainBar1.Description2 = ""
        Me.IFormMainBar1.FilterDateFrom = False
        Me.IFormMainBar1.FilterDateTo = False
        Me.IFormMainBar1.FormConfigureButton = False
        Me.IFormMainBar1.FormController = True
        Me.IFormMainBar1.Image = My.Resources.Resources.utilities_system_monitor
        Me.IFormMainBar1.ImageSize = New System.Drawing.Size(24, 24)
        Me.IFormMainBar1.Location = New System.Drawing.Point(0, 0)
        Me.IFormMainBar1.MainToolbar = Nothing
        Me.IFormMainBar1.Name = "IFormMainBar1"
        Me.IFormMainBar1.Padding = New System.Windows.Forms.Padding(209, 0, 0, 0)
        Me.IFormMainBar1.PaintSeparator = False
        Me.IFormMainBar1.SearchText = ""
        Me.IFormMainBar1.Size = New System.Drawing.Size(378, 35)
        Me.IFormMainBar1.StartDateRange = Core.UI.Controls.Enums.StartDateRanges.LastDay
        Me.IFormMainBar1.TabIndex = 10
        Me.IFormMainBar1.Text = "Využití prostředků"
        Me.IFormMainBar1.ViewDateSelectorFrom = False
        Me.IFormMainBar1.ViewDateSelectorTo = False
        Me.IFormMainBar1.ViewGridLayoutButton = False
        Me.IFormMainBar1.ViewSearchField = True
        Me.IFormMainBar1.ViewToolBox = False
        '
        'IMDIResourceInfo
        '
        Me.AllowSaveUserConfiguration = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(378, 215)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.IFormMainBar1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MaximizeBox = False
        Me.Name = "IMDIResourceInfo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Využití prostředků"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ILabel1 As Core.UI.Controls.ILabel
    Friend WithEvents lblGDI As Core.UI.Controls.ILabel
    Friend WithEvents lblUser As Core.UI.Controls.ILabel
    Friend WithEvents ILabel3 As Core.UI.Controls.ILabel
    Friend WithEvents lblHandles As Core.UI.Controls.ILabel
    Friend WithEvents ILabel5 As Core.UI.Controls.ILabel
    Friend WithEvents lblMemory As Core.UI.Controls.ILabel
    Friend WithEvents ILabel7 As Core.UI.Controls.ILabel
    Friend WithEvents btnCollect As Core.UI.Controls.IFormButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UltraProgressBar1 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents UltraProgressBar4 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents UltraProgressBar3 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents UltraProgressBar2 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents IFormMainBar1 As IFormHeaderWithSearch
End Class
