<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NForm
    Inherits IForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NForm))
        Me.NFORMButtonPanel = New Core.UI.Controls.IPanelArea()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.NFORMButtonPanelContainer = New System.Windows.Forms.Panel()
        Me.btnSoubory = New Core.UI.Controls.NButton(Me.components)
        Me.btnArchiv = New Core.UI.Controls.NButton(Me.components)
        Me.btnArchivSeparator = New Core.UI.Controls.ILabel()
        Me.btnApprove = New Core.UI.Controls.NButton(Me.components)
        Me.btnApproveSeparator = New Core.UI.Controls.ILabel()
        Me.btnUctovani = New Core.UI.Controls.NButton(Me.components)
        Me.btnUctovaniSeparator = New Core.UI.Controls.ILabel()
        Me.btnUhrady = New Core.UI.Controls.NButton(Me.components)
        Me.btnUhradySeparator = New Core.UI.Controls.ILabel()
        Me.btnExport = New Core.UI.Controls.NButton(Me.components)
        Me.btnExportSeparator = New Core.UI.Controls.ILabel()
        Me.btnPrint = New Core.UI.Controls.NButton(Me.components)
        Me.btnPrintSeparator = New Core.UI.Controls.ILabel()
        Me.btnAccept = New Core.UI.Controls.NButton(Me.components)
        Me.btnOKSeparator = New Core.UI.Controls.ILabel()
        Me.btnCancel = New Core.UI.Controls.NButton(Me.components)
        Me.NFORMButtonPanel.SuspendLayout()
        Me.NFORMButtonPanelContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'NFORMButtonPanel
        '
        Me.NFORMButtonPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NFORMButtonPanel.Controls.Add(Me.Panel4)
        Me.NFORMButtonPanel.Controls.Add(Me.Panel5)
        Me.NFORMButtonPanel.Controls.Add(Me.NFORMButtonPanelContainer)
        Me.NFORMButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NFORMButtonPanel.Location = New System.Drawing.Point(0, 473)
        Me.NFORMButtonPanel.Name = "NFORMButtonPanel"
        Me.NFORMButtonPanel.Size = New System.Drawing.Size(1034, 44)
        Me.NFORMButtonPanel.TabIndex = 10002
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1034, 1)
        Me.Panel4.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Silver
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1034, 1)
        Me.Panel5.TabIndex = 6
        '
        'NFORMButtonPanelContainer
        '
        Me.NFORMButtonPanelContainer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnSoubory)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnArchiv)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnArchivSeparator)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnApprove)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnApproveSeparator)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnUctovani)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnUctovaniSeparator)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnUhrady)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnUhradySeparator)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnExport)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnExportSeparator)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnPrint)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnPrintSeparator)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnAccept)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnOKSeparator)
        Me.NFORMButtonPanelContainer.Controls.Add(Me.btnCancel)
        Me.NFORMButtonPanelContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NFORMButtonPanelContainer.Location = New System.Drawing.Point(0, 0)
        Me.NFORMButtonPanelContainer.Name = "NFORMButtonPanelContainer"
        Me.NFORMButtonPanelContainer.Padding = New System.Windows.Forms.Padding(5)
        Me.NFORMButtonPanelContainer.Size = New System.Drawing.Size(1034, 44)
        Me.NFORMButtonPanelContainer.TabIndex = 0
        '
        'btnSoubory
        '
        Me.btnSoubory.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance22.BackColor = System.Drawing.Color.LightGray
        Appearance22.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance22.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance22.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance22.BorderColor = System.Drawing.Color.DarkGray
        Appearance22.FontData.BoldAsString = "False"
        Appearance22.Image = My.Resources.Resources.attachment_24
        Appearance22.TextHAlignAsString = "Center"
        Appearance22.TextVAlignAsString = "Middle"
        Me.btnSoubory.Appearance = Appearance22
        Me.btnSoubory.AutoTranslate = True
        Me.btnSoubory.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnSoubory.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnSoubory.Checked = False
        Me.btnSoubory.Dock = System.Windows.Forms.DockStyle.Left
        Appearance24.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance24.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance24.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance24.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance24.ForeColor = System.Drawing.Color.White
        Me.btnSoubory.HotTrackAppearance = Appearance24
        Me.btnSoubory.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnSoubory.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnSoubory.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnSoubory.Location = New System.Drawing.Point(5, 5)
        Me.btnSoubory.Name = "btnSoubory"
        Me.btnSoubory.Size = New System.Drawing.Size(90, 34)
        Me.btnSoubory.TabIndex = 39
        Me.btnSoubory.Text = "Soubory"
        Me.btnSoubory.UseAppStyling = False
        Me.btnSoubory.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnSoubory.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnSoubory.Visible = False
        '
        'btnArchiv
        '
        Me.btnArchiv.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance18.BackColor = System.Drawing.Color.LightGray
        Appearance18.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance18.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance18.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance18.BorderColor = System.Drawing.Color.DarkGray
        Appearance18.FontData.BoldAsString = "False"
        Appearance18.Image = My.Resources.Resources.ChronoSyncGray_24
        Appearance18.TextHAlignAsString = "Center"
        Appearance18.TextVAlignAsString = "Middle"
        Me.btnArchiv.Appearance = Appearance18
        Me.btnArchiv.AutoTranslate = True
        Me.btnArchiv.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnArchiv.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnArchiv.Checked = False
        Me.btnArchiv.Dock = System.Windows.Forms.DockStyle.Right
        Appearance20.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance20.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance20.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance20.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance20.ForeColor = System.Drawing.Color.White
        Me.btnArchiv.HotTrackAppearance = Appearance20
        Me.btnArchiv.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnArchiv.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnArchiv.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnArchiv.Location = New System.Drawing.Point(281, 5)
        Me.btnArchiv.Name = "btnArchiv"
        Me.btnArchiv.Size = New System.Drawing.Size(90, 34)
        Me.btnArchiv.TabIndex = 32
        Me.btnArchiv.Text = "Archivace"
        Me.btnArchiv.UseAppStyling = False
        Me.btnArchiv.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnArchiv.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnArchiv.Visible = False
        '
        'btnArchivSeparator
        '
        Appearance12.BackColor = System.Drawing.Color.Transparent
        Me.btnArchivSeparator.Appearance = Appearance12
        Me.btnArchivSeparator.AutoTranslate = True
        Me.btnArchivSeparator.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnArchivSeparator.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnArchivSeparator.Location = New System.Drawing.Point(371, 5)
        Me.btnArchivSeparator.Name = "btnArchivSeparator"
        Me.btnArchivSeparator.Size = New System.Drawing.Size(4, 34)
        Me.btnArchivSeparator.TabIndex = 34
        Me.btnArchivSeparator.Visible = False
        '
        'btnApprove
        '
        Me.btnApprove.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance14.BackColor = System.Drawing.Color.LightGray
        Appearance14.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance14.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance14.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance14.BorderColor = System.Drawing.Color.DarkGray
        Appearance14.FontData.BoldAsString = "False"
        Appearance14.Image = My.Resources.Resources.Security_Check
        Appearance14.TextHAlignAsString = "Center"
        Appearance14.TextVAlignAsString = "Middle"
        Me.btnApprove.Appearance = Appearance14
        Me.btnApprove.AutoTranslate = True
        Me.btnApprove.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnApprove.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnApprove.Checked = False
        Me.btnApprove.Dock = System.Windows.Forms.DockStyle.Right
        Appearance9.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance9.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance9.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance9.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance9.ForeColor = System.Drawing.Color.White
        Me.btnApprove.HotTrackAppearance = Appearance9
        Me.btnApprove.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnApprove.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnApprove.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnApprove.Location = New System.Drawing.Point(375, 5)
        Me.btnApprove.Name = "btnApprove"
        Me.btnApprove.Size = New System.Drawing.Size(90, 34)
        Me.btnApprove.TabIndex = 31
        Me.btnApprove.Text = "Prověření"
        Me.btnApprove.UseAppStyling = False
        Me.btnApprove.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnApprove.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnApprove.Visible = False
        '
        'btnApproveSeparator
        '
        Appearance10.BackColor = System.Drawing.Color.Transparent
        Me.btnApproveSeparator.Appearance = Appearance10
        Me.btnApproveSeparator.AutoTranslate = True
        Me.btnApproveSeparator.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnApproveSeparator.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnApproveSeparator.Location = New System.Drawing.Point(465, 5)
        Me.btnApproveSeparator.Name = "btnApproveSeparator"
        Me.btnApproveSeparator.Size = New System.Drawing.Size(4, 34)
        Me.btnApproveSeparator.TabIndex = 33
        Me.btnApproveSeparator.Visible = False
        '
        'btnUctovani
        '
        Me.btnUctovani.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance6.BackColor = System.Drawing.Color.LightGray
        Appearance6.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance6.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance6.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance6.BorderColor = System.Drawing.Color.DarkGray
        Appearance6.FontData.BoldAsString = "False"
        Appearance6.Image = My.Resources.Resources.Book_Dictionary
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextVAlignAsString = "Middle"
        Me.btnUctovani.Appearance = Appearance6
        Me.btnUctovani.AutoTranslate = True
        Me.btnUctovani.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnUctovani.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnUctovani.Checked = False
        Me.btnUctovani.Dock = System.Windows.Forms.DockStyle.Right
        Appearance8.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance8.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance8.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance8.ForeColor = System.Drawing.Color.White
        Me.btnUctovani.HotTrackAppearance = Appearance8
        Me.btnUctovani.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnUctovani.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnUctovani.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnUctovani.Location = New System.Drawing.Point(469, 5)
        Me.btnUctovani.Name = "btnUctovani"
        Me.btnUctovani.Size = New System.Drawing.Size(90, 34)
        Me.btnUctovani.TabIndex = 37
        Me.btnUctovani.Text = "Účtování"
        Me.btnUctovani.UseAppStyling = False
        Me.btnUctovani.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnUctovani.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnUctovani.Visible = False
        '
        'btnUctovaniSeparator
        '
        Appearance16.BackColor = System.Drawing.Color.Transparent
        Me.btnUctovaniSeparator.Appearance = Appearance16
        Me.btnUctovaniSeparator.AutoTranslate = True
        Me.btnUctovaniSeparator.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnUctovaniSeparator.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnUctovaniSeparator.Location = New System.Drawing.Point(559, 5)
        Me.btnUctovaniSeparator.Name = "btnUctovaniSeparator"
        Me.btnUctovaniSeparator.Size = New System.Drawing.Size(4, 34)
        Me.btnUctovaniSeparator.TabIndex = 38
        Me.btnUctovaniSeparator.Visible = False
        '
        'btnUhrady
        '
        Me.btnUhrady.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance26.BackColor = System.Drawing.Color.LightGray
        Appearance26.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance26.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance26.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance26.BorderColor = System.Drawing.Color.DarkGray
        Appearance26.FontData.BoldAsString = "False"
        Appearance26.Image = My.Resources.Resources.Certificate
        Appearance26.TextHAlignAsString = "Center"
        Appearance26.TextVAlignAsString = "Middle"
        Me.btnUhrady.Appearance = Appearance26
        Me.btnUhrady.AutoTranslate = True
        Me.btnUhrady.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnUhrady.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnUhrady.Checked = False
        Me.btnUhrady.Dock = System.Windows.Forms.DockStyle.Right
        Appearance28.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance28.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance28.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance28.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance28.ForeColor = System.Drawing.Color.White
        Me.btnUhrady.HotTrackAppearance = Appearance28
        Me.btnUhrady.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnUhrady.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnUhrady.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnUhrady.Location = New System.Drawing.Point(563, 5)
        Me.btnUhrady.Name = "btnUhrady"
        Me.btnUhrady.Size = New System.Drawing.Size(90, 34)
        Me.btnUhrady.TabIndex = 35
        Me.btnUhrady.Text = "Úhrady"
        Me.btnUhrady.UseAppStyling = False
        Me.btnUhrady.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnUhrady.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnUhrady.Visible = False
        '
        'btnUhradySeparator
        '
        Appearance30.BackColor = System.Drawing.Color.Transparent
        Me.btnUhradySeparator.Appearance = Appearance30
        Me.btnUhradySeparator.AutoTranslate = True
        Me.btnUhradySeparator.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnUhradySeparator.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnUhradySeparator.Location = New System.Drawing.Point(653, 5)
        Me.btnUhradySeparator.Name = "btnUhradySeparator"
        Me.btnUhradySeparator.Size = New System.Drawing.Size(4, 34)
        Me.btnUhradySeparator.TabIndex = 36
        Me.btnUhradySeparator.Visible = False
        '
        'btnExport
        '
        Me.btnExport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance1.BackColor = System.Drawing.Color.LightGray
        Appearance1.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance1.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance1.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance1.BorderColor = System.Drawing.Color.DarkGray
        Appearance1.FontData.BoldAsString = "False"
        Appearance1.Image = My.Resources.Resources.Export_24
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.btnExport.Appearance = Appearance1
        Me.btnExport.AutoTranslate = True
        Me.btnExport.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnExport.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnExport.Checked = False
        Me.btnExport.Dock = System.Windows.Forms.DockStyle.Right
        Appearance2.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance2.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance2.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance2.ForeColor = System.Drawing.Color.White
        Me.btnExport.HotTrackAppearance = Appearance2
        Me.btnExport.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnExport.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnExport.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnExport.Location = New System.Drawing.Point(657, 5)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(90, 34)
        Me.btnExport.TabIndex = 29
        Me.btnExport.Text = "Export"
        Me.btnExport.UseAppStyling = False
        Me.btnExport.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnExport.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnExport.Visible = False
        '
        'btnExportSeparator
        '
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Me.btnExportSeparator.Appearance = Appearance3
        Me.btnExportSeparator.AutoTranslate = True
        Me.btnExportSeparator.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExportSeparator.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnExportSeparator.Location = New System.Drawing.Point(747, 5)
        Me.btnExportSeparator.Name = "btnExportSeparator"
        Me.btnExportSeparator.Size = New System.Drawing.Size(4, 34)
        Me.btnExportSeparator.TabIndex = 30
        Me.btnExportSeparator.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance4.BackColor = System.Drawing.Color.LightGray
        Appearance4.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance4.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance4.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance4.BorderColor = System.Drawing.Color.DarkGray
        Appearance4.FontData.BoldAsString = "False"
        Appearance4.Image = My.Resources.Resources.printer_24
        Appearance4.TextHAlignAsString = "Center"
        Appearance4.TextVAlignAsString = "Middle"
        Me.btnPrint.Appearance = Appearance4
        Me.btnPrint.AutoTranslate = True
        Me.btnPrint.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnPrint.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnPrint.Checked = False
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Right
        Appearance5.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance5.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance5.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance5.ForeColor = System.Drawing.Color.White
        Me.btnPrint.HotTrackAppearance = Appearance5
        Me.btnPrint.ImageSize = New System.Drawing.Size(24, 24)
        Me.btnPrint.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnPrint.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnPrint.Location = New System.Drawing.Point(751, 5)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 34)
        Me.btnPrint.TabIndex = 27
        Me.btnPrint.Text = "Tisk"
        Me.btnPrint.UseAppStyling = False
        Me.btnPrint.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnPrint.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.btnPrint.Visible = False
        '
        'btnPrintSeparator
        '
        Appearance7.BackColor = System.Drawing.Color.Transparent
        Me.btnPrintSeparator.Appearance = Appearance7
        Me.btnPrintSeparator.AutoTranslate = True
        Me.btnPrintSeparator.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPrintSeparator.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnPrintSeparator.Location = New System.Drawing.Point(841, 5)
        Me.btnPrintSeparator.Name = "btnPrintSeparator"
        Me.btnPrintSeparator.Size = New System.Drawing.Size(4, 34)
        Me.btnPrintSeparator.TabIndex = 28
        Me.btnPrintSeparator.Visible = False
        '
        'btnAccept
        '
        Me.btnAccept.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Appearance11.BackColor = System.Drawing.Color.LightGray
        Appearance11.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance11.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance11.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance11.BorderColor = System.Drawing.Color.DarkGray
        Appearance11.FontData.BoldAsString = "False"
        Appearance11.TextHAlignAsString = "Center"
        Appearance11.TextVAlignAsString = "Middle"
        Me.btnAccept.Appearance = Appearance11
        Me.btnAccept.AutoTranslate = True
        Me.btnAccept.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnAccept.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnAccept.Checked = False
        Me.btnAccept.Dock = System.Windows.Forms.DockStyle.Right
        Appearance13.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance13.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance13.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance13.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance13.ForeColor = System.Drawing.Color.White
        Me.btnAccept.HotTrackAppearance = Appearance13
        Me.btnAccept.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnAccept.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnAccept.Location = New System.Drawing.Point(845, 5)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(90, 34)
        Me.btnAccept.TabIndex = 0
        Me.btnAccept.Text = "Uložit (Ctrl+S)"
        Me.btnAccept.UseAppStyling = False
        Me.btnAccept.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnAccept.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOKSeparator
        '
        Appearance15.BackColor = System.Drawing.Color.Transparent
        Me.btnOKSeparator.Appearance = Appearance15
        Me.btnOKSeparator.AutoTranslate = True
        Me.btnOKSeparator.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnOKSeparator.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnOKSeparator.Location = New System.Drawing.Point(935, 5)
        Me.btnOKSeparator.Name = "btnOKSeparator"
        Me.btnOKSeparator.Size = New System.Drawing.Size(4, 34)
        Me.btnOKSeparator.TabIndex = 26
        '
        'btnCancel
        '
        Appearance17.BackColor = System.Drawing.Color.LightGray
        Appearance17.BackColor2 = System.Drawing.Color.Gainsboro
        Appearance17.BackColorAlpha = CType(2, Infragistics.Win.Alpha)
        Appearance17.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
        Appearance17.BorderColor = System.Drawing.Color.DarkGray
        Appearance17.FontData.BoldAsString = "False"
        Appearance17.TextHAlignAsString = "Center"
        Appearance17.TextVAlignAsString = "Middle"
        Me.btnCancel.Appearance = Appearance17
        Me.btnCancel.AutoTranslate = True
        Me.btnCancel.BorderStyleInner = CType(1, Infragistics.Win.UIElementBorderStyle)
        Me.btnCancel.BorderStyleOuter = CType(10, Infragistics.Win.UIElementBorderStyle)
        Me.btnCancel.Checked = False
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Right
        Appearance19.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance19.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance19.BackGradientStyle = CType(2, Infragistics.Win.GradientStyle)
        Appearance19.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Appearance19.ForeColor = System.Drawing.Color.White
        Me.btnCancel.HotTrackAppearance = Appearance19
        Me.btnCancel.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.btnCancel.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.btnCancel.Location = New System.Drawing.Point(939, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 34)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Storno"
        Me.btnCancel.UseAppStyling = False
        Me.btnCancel.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
        Me.btnCancel.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'NForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 517)
        Me.Controls.Add(Me.NFORMButtonPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "NForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.NFORMButtonPanel.ResumeLayout(False)
        Me.NFORMButtonPanelContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NFORMButtonPanel As Core.UI.Controls.IPanelArea
    Friend WithEvents NFORMButtonPanelContainer As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Private WithEvents btnAccept As Core.UI.Controls.NButton
    Private WithEvents btnCancel As Core.UI.Controls.NButton
    Private WithEvents btnOKSeparator As Core.UI.Controls.ILabel
    Private WithEvents btnExport As Core.UI.Controls.NButton
    Private WithEvents btnExportSeparator As Core.UI.Controls.ILabel
    Private WithEvents btnPrint As Core.UI.Controls.NButton
    Private WithEvents btnPrintSeparator As Core.UI.Controls.ILabel
    Private WithEvents btnArchiv As Core.UI.Controls.NButton
    Private WithEvents btnApprove As Core.UI.Controls.NButton
    Private WithEvents btnArchivSeparator As Core.UI.Controls.ILabel
    Private WithEvents btnApproveSeparator As Core.UI.Controls.ILabel
    Private WithEvents btnUctovani As Core.UI.Controls.NButton
    Private WithEvents btnUctovaniSeparator As Core.UI.Controls.ILabel
    Private WithEvents btnUhrady As Core.UI.Controls.NButton
    Private WithEvents btnUhradySeparator As Core.UI.Controls.ILabel
    Private WithEvents btnSoubory As Core.UI.Controls.NButton
End Class
