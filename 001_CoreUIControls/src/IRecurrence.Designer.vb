<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IRecurrence
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim Switch1 As Core.UI.Controls.Switch = New Core.UI.Controls.Switch()
        Dim Switch2 As Core.UI.Controls.Switch = New Core.UI.Controls.Switch()
        Dim Switch3 As Core.UI.Controls.Switch = New Core.UI.Controls.Switch()
        Dim Switch4 As Core.UI.Controls.Switch = New Core.UI.Controls.Switch()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.IFormButtonSwitch1 = New Core.UI.Controls.IFormButtonSwitch()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.ILabel6 = New Core.UI.Controls.ILabel()
        Me.chkD_NE = New Core.UI.Controls.IStandardCheckBox()
        Me.chkD_SO = New Core.UI.Controls.IStandardCheckBox()
        Me.chkD_PA = New Core.UI.Controls.IStandardCheckBox()
        Me.chkD_CT = New Core.UI.Controls.IStandardCheckBox()
        Me.chkD_ST = New Core.UI.Controls.IStandardCheckBox()
        Me.Label16 = New Core.UI.Controls.ILabel()
        Me.chkD_UT = New Core.UI.Controls.IStandardCheckBox()
        Me.chkD_PO = New Core.UI.Controls.IStandardCheckBox()
        Me.Label9 = New Core.UI.Controls.ILabel()
        Me.nm_Den_H = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.nm_Den_M = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.Label2 = New Core.UI.Controls.ILabel()
        Me.Label15 = New Core.UI.Controls.ILabel()
        Me.Label10 = New Core.UI.Controls.ILabel()
        Me.Label8 = New Core.UI.Controls.ILabel()
        Me.CboDnyVTydnu = New Core.UI.Controls.IComboEditor()
        Me.nm_Tyden_H = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.nm_Tyden_M = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.Label3 = New Core.UI.Controls.ILabel()
        Me.CboMonthType = New Core.UI.Controls.IComboEditor()
        Me.Label14 = New Core.UI.Controls.ILabel()
        Me.Label11 = New Core.UI.Controls.ILabel()
        Me.nm_Mesic_Den = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.Label4 = New Core.UI.Controls.ILabel()
        Me.nm_Mesic_H = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.nm_Mesic_M = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.Label1 = New Core.UI.Controls.ILabel()
        Me.chkTyden_ostatni = New Core.UI.Controls.IStandardCheckBox()
        Me.chkTyden_vse = New Core.UI.Controls.IStandardCheckBox()
        Me.chkTyden_1 = New Core.UI.Controls.IStandardCheckBox()
        Me.Label13 = New Core.UI.Controls.ILabel()
        Me.Label12 = New Core.UI.Controls.ILabel()
        Me.Label7 = New Core.UI.Controls.ILabel()
        Me.Label5 = New Core.UI.Controls.ILabel()
        Me.nm_Rok_M = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.nm_Rok_H = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.nm_Rok_Mesic = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.nm_Rok_Den = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.chkD_NE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkD_SO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkD_PA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkD_CT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkD_ST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkD_UT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkD_PO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Den_H, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Den_M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CboDnyVTydnu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Tyden_H, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Tyden_M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CboMonthType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Mesic_Den, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Mesic_H, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Mesic_M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTyden_ostatni, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTyden_vse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTyden_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Rok_M, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Rok_H, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Rok_Mesic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nm_Rok_Den, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'IFormButtonSwitch1
        '
        Me.IFormButtonSwitch1.AutoTranslate = True
        Me.IFormButtonSwitch1.Dock = System.Windows.Forms.DockStyle.Top
        Me.IFormButtonSwitch1.Location = New System.Drawing.Point(0, 0)
        Me.IFormButtonSwitch1.Name = "IFormButtonSwitch1"
        Me.IFormButtonSwitch1.Size = New System.Drawing.Size(464, 28)
        Switch1.Active = True
        Switch1.Image = Nothing
        Switch1.Key = "Day"
        Switch1.Text = "Den"
        Switch2.Image = Nothing
        Switch2.Key = "Week"
        Switch2.Text = "Týden"
        Switch3.Image = Nothing
        Switch3.Key = "Month"
        Switch3.Text = "Měsíc"
        Switch4.Image = Nothing
        Switch4.Key = "Year"
        Switch4.Text = "Rok"
        Me.IFormButtonSwitch1.Switches.Add(Switch1)
        Me.IFormButtonSwitch1.Switches.Add(Switch2)
        Me.IFormButtonSwitch1.Switches.Add(Switch3)
        Me.IFormButtonSwitch1.Switches.Add(Switch4)
        Me.IFormButtonSwitch1.TabIndex = 0
        Me.IFormButtonSwitch1.Text = "IFormButtonSwitch1"
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(0, 28)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(464, 179)
        Me.UltraTabControl1.Style = Infragistics.Win.UltraWinTabControl.UltraTabControlStyle.VisualStudio
        Me.UltraTabControl1.TabIndex = 1
        UltraTab1.Key = "Day"
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "tab1"
        UltraTab2.Key = "Week"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "tab2"
        UltraTab3.Key = "Month"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "tab3"
        UltraTab4.Key = "Year"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "tab4"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab3, UltraTab4})
        Me.UltraTabControl1.UseAppStyling = False
        Me.UltraTabControl1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraTabControl1.UseHotTracking = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraTabControl1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(464, 179)
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.ILabel6)
        Me.UltraTabPageControl1.Controls.Add(Me.chkD_NE)
        Me.UltraTabPageControl1.Controls.Add(Me.chkD_SO)
        Me.UltraTabPageControl1.Controls.Add(Me.chkD_PA)
        Me.UltraTabPageControl1.Controls.Add(Me.chkD_CT)
        Me.UltraTabPageControl1.Controls.Add(Me.chkD_ST)
        Me.UltraTabPageControl1.Controls.Add(Me.Label16)
        Me.UltraTabPageControl1.Controls.Add(Me.chkD_UT)
        Me.UltraTabPageControl1.Controls.Add(Me.chkD_PO)
        Me.UltraTabPageControl1.Controls.Add(Me.Label9)
        Me.UltraTabPageControl1.Controls.Add(Me.nm_Den_H)
        Me.UltraTabPageControl1.Controls.Add(Me.nm_Den_M)
        Me.UltraTabPageControl1.Controls.Add(Me.Label2)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(464, 179)
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.chkTyden_ostatni)
        Me.UltraTabPageControl2.Controls.Add(Me.chkTyden_vse)
        Me.UltraTabPageControl2.Controls.Add(Me.chkTyden_1)
        Me.UltraTabPageControl2.Controls.Add(Me.Label15)
        Me.UltraTabPageControl2.Controls.Add(Me.Label10)
        Me.UltraTabPageControl2.Controls.Add(Me.Label8)
        Me.UltraTabPageControl2.Controls.Add(Me.CboDnyVTydnu)
        Me.UltraTabPageControl2.Controls.Add(Me.nm_Tyden_H)
        Me.UltraTabPageControl2.Controls.Add(Me.nm_Tyden_M)
        Me.UltraTabPageControl2.Controls.Add(Me.Label3)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(464, 179)
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.CboMonthType)
        Me.UltraTabPageControl3.Controls.Add(Me.Label14)
        Me.UltraTabPageControl3.Controls.Add(Me.Label11)
        Me.UltraTabPageControl3.Controls.Add(Me.nm_Mesic_Den)
        Me.UltraTabPageControl3.Controls.Add(Me.Label4)
        Me.UltraTabPageControl3.Controls.Add(Me.nm_Mesic_H)
        Me.UltraTabPageControl3.Controls.Add(Me.nm_Mesic_M)
        Me.UltraTabPageControl3.Controls.Add(Me.Label1)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(464, 179)
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.Label13)
        Me.UltraTabPageControl4.Controls.Add(Me.Label12)
        Me.UltraTabPageControl4.Controls.Add(Me.Label7)
        Me.UltraTabPageControl4.Controls.Add(Me.Label5)
        Me.UltraTabPageControl4.Controls.Add(Me.nm_Rok_M)
        Me.UltraTabPageControl4.Controls.Add(Me.nm_Rok_H)
        Me.UltraTabPageControl4.Controls.Add(Me.nm_Rok_Mesic)
        Me.UltraTabPageControl4.Controls.Add(Me.nm_Rok_Den)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(464, 179)
        '
        'ILabel6
        '
        Appearance45.TextHAlignAsString = "Right"
        Appearance45.TextVAlignAsString = "Middle"
        Me.ILabel6.Appearance = Appearance45
        Me.ILabel6.AutoTranslate = True
        Me.ILabel6.BackColorInternal = System.Drawing.Color.Transparent
        Me.ILabel6.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel6.Location = New System.Drawing.Point(33, 31)
        Me.ILabel6.Name = "ILabel6"
        Me.ILabel6.Size = New System.Drawing.Size(78, 19)
        Me.ILabel6.TabIndex = 416
        Me.ILabel6.Text = "Každý "
        '
        'chkD_NE
        '
        Appearance61.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance61.FontData.SizeInPoints = 7.0!
        Appearance61.TextHAlignAsString = "Center"
        Appearance61.TextVAlignAsString = "Top"
        Me.chkD_NE.Appearance = Appearance61
        Me.chkD_NE.AutoTranslate = True
        Me.chkD_NE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkD_NE.BackColorInternal = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkD_NE.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkD_NE.ICSCaptionControl = Me.chkD_NE
        Me.chkD_NE.ICSEnabled = False
        Me.chkD_NE.ICSFieldDescription = "NE"
        Me.chkD_NE.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkD_NE.Location = New System.Drawing.Point(233, 20)
        Me.chkD_NE.Name = "chkD_NE"
        Me.chkD_NE.Size = New System.Drawing.Size(20, 28)
        Me.chkD_NE.TabIndex = 415
        Me.chkD_NE.Text = "NE"
        Me.chkD_NE.UseAppStyling = False
        Me.chkD_NE.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkD_SO
        '
        Appearance29.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Appearance29.FontData.SizeInPoints = 7.0!
        Appearance29.TextHAlignAsString = "Center"
        Appearance29.TextVAlignAsString = "Top"
        Me.chkD_SO.Appearance = Appearance29
        Me.chkD_SO.AutoTranslate = True
        Me.chkD_SO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkD_SO.BackColorInternal = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkD_SO.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkD_SO.ICSCaptionControl = Me.chkD_SO
        Me.chkD_SO.ICSEnabled = False
        Me.chkD_SO.ICSFieldDescription = "SO"
        Me.chkD_SO.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkD_SO.Location = New System.Drawing.Point(213, 20)
        Me.chkD_SO.Name = "chkD_SO"
        Me.chkD_SO.Size = New System.Drawing.Size(20, 28)
        Me.chkD_SO.TabIndex = 414
        Me.chkD_SO.Text = "SO"
        Me.chkD_SO.UseAppStyling = False
        Me.chkD_SO.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkD_PA
        '
        Appearance30.BackColor = System.Drawing.Color.White
        Appearance30.FontData.SizeInPoints = 7.0!
        Appearance30.TextHAlignAsString = "Center"
        Appearance30.TextVAlignAsString = "Top"
        Me.chkD_PA.Appearance = Appearance30
        Me.chkD_PA.AutoTranslate = True
        Me.chkD_PA.BackColor = System.Drawing.Color.White
        Me.chkD_PA.BackColorInternal = System.Drawing.Color.White
        Me.chkD_PA.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkD_PA.ICSCaptionControl = Me.chkD_PA
        Me.chkD_PA.ICSEnabled = False
        Me.chkD_PA.ICSFieldDescription = "PA"
        Me.chkD_PA.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkD_PA.Location = New System.Drawing.Point(193, 20)
        Me.chkD_PA.Name = "chkD_PA"
        Me.chkD_PA.Size = New System.Drawing.Size(20, 28)
        Me.chkD_PA.TabIndex = 413
        Me.chkD_PA.Text = "PA"
        Me.chkD_PA.UseAppStyling = False
        Me.chkD_PA.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkD_CT
        '
        Appearance31.BackColor = System.Drawing.Color.White
        Appearance31.FontData.SizeInPoints = 7.0!
        Appearance31.TextHAlignAsString = "Center"
        Appearance31.TextVAlignAsString = "Top"
        Me.chkD_CT.Appearance = Appearance31
        Me.chkD_CT.AutoTranslate = True
        Me.chkD_CT.BackColor = System.Drawing.Color.White
        Me.chkD_CT.BackColorInternal = System.Drawing.Color.White
        Me.chkD_CT.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkD_CT.ICSCaptionControl = Me.chkD_CT
        Me.chkD_CT.ICSEnabled = False
        Me.chkD_CT.ICSFieldDescription = "CT"
        Me.chkD_CT.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkD_CT.Location = New System.Drawing.Point(173, 20)
        Me.chkD_CT.Name = "chkD_CT"
        Me.chkD_CT.Size = New System.Drawing.Size(20, 28)
        Me.chkD_CT.TabIndex = 412
        Me.chkD_CT.Text = "CT"
        Me.chkD_CT.UseAppStyling = False
        Me.chkD_CT.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkD_ST
        '
        Appearance32.BackColor = System.Drawing.Color.White
        Appearance32.FontData.SizeInPoints = 7.0!
        Appearance32.TextHAlignAsString = "Center"
        Appearance32.TextVAlignAsString = "Top"
        Me.chkD_ST.Appearance = Appearance32
        Me.chkD_ST.AutoTranslate = True
        Me.chkD_ST.BackColor = System.Drawing.Color.White
        Me.chkD_ST.BackColorInternal = System.Drawing.Color.White
        Me.chkD_ST.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkD_ST.ICSCaptionControl = Me.chkD_ST
        Me.chkD_ST.ICSEnabled = False
        Me.chkD_ST.ICSFieldDescription = "ST"
        Me.chkD_ST.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkD_ST.Location = New System.Drawing.Point(153, 20)
        Me.chkD_ST.Name = "chkD_ST"
        Me.chkD_ST.Size = New System.Drawing.Size(20, 28)
        Me.chkD_ST.TabIndex = 411
        Me.chkD_ST.Text = "ST"
        Me.chkD_ST.UseAppStyling = False
        Me.chkD_ST.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label16
        '
        Appearance27.TextHAlignAsString = "Left"
        Appearance27.TextVAlignAsString = "Middle"
        Me.Label16.Appearance = Appearance27
        Me.Label16.AutoTranslate = True
        Me.Label16.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label16.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label16.Location = New System.Drawing.Point(381, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(46, 18)
        Me.Label16.TabIndex = 408
        Me.Label16.Text = "hodin."
        '
        'chkD_UT
        '
        Appearance54.BackColor = System.Drawing.Color.White
        Appearance54.FontData.SizeInPoints = 7.0!
        Appearance54.TextHAlignAsString = "Center"
        Appearance54.TextVAlignAsString = "Top"
        Me.chkD_UT.Appearance = Appearance54
        Me.chkD_UT.AutoTranslate = True
        Me.chkD_UT.BackColor = System.Drawing.Color.White
        Me.chkD_UT.BackColorInternal = System.Drawing.Color.White
        Me.chkD_UT.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkD_UT.ICSCaptionControl = Me.chkD_UT
        Me.chkD_UT.ICSEnabled = False
        Me.chkD_UT.ICSFieldDescription = "UT"
        Me.chkD_UT.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkD_UT.Location = New System.Drawing.Point(133, 20)
        Me.chkD_UT.Name = "chkD_UT"
        Me.chkD_UT.Size = New System.Drawing.Size(20, 28)
        Me.chkD_UT.TabIndex = 410
        Me.chkD_UT.Text = "UT"
        Me.chkD_UT.UseAppStyling = False
        Me.chkD_UT.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkD_PO
        '
        Appearance20.BackColor = System.Drawing.Color.White
        Appearance20.FontData.SizeInPoints = 7.0!
        Appearance20.TextHAlignAsString = "Center"
        Appearance20.TextVAlignAsString = "Top"
        Me.chkD_PO.Appearance = Appearance20
        Me.chkD_PO.AutoTranslate = True
        Me.chkD_PO.BackColor = System.Drawing.Color.White
        Me.chkD_PO.BackColorInternal = System.Drawing.Color.White
        Me.chkD_PO.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkD_PO.ICSCaptionControl = Me.chkD_PO
        Me.chkD_PO.ICSEnabled = False
        Me.chkD_PO.ICSFieldDescription = "PO"
        Me.chkD_PO.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkD_PO.Location = New System.Drawing.Point(113, 20)
        Me.chkD_PO.Name = "chkD_PO"
        Me.chkD_PO.Size = New System.Drawing.Size(20, 28)
        Me.chkD_PO.TabIndex = 409
        Me.chkD_PO.Text = "PO"
        Me.chkD_PO.UseAppStyling = False
        Me.chkD_PO.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label9
        '
        Appearance19.TextHAlignAsString = "Right"
        Appearance19.TextVAlignAsString = "Middle"
        Me.Label9.Appearance = Appearance19
        Me.Label9.AutoTranslate = True
        Me.Label9.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label9.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label9.Location = New System.Drawing.Point(257, 31)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 18)
        Me.Label9.TabIndex = 407
        Me.Label9.Text = "ve"
        '
        'nm_Den_H
        '
        Me.nm_Den_H.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Den_H.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Den_H.FormatString = "#00"
        Me.nm_Den_H.Location = New System.Drawing.Point(277, 29)
        Me.nm_Den_H.MaskInput = "nn"
        Me.nm_Den_H.MaxValue = 23
        Me.nm_Den_H.MinValue = 0
        Me.nm_Den_H.Name = "nm_Den_H"
        Me.nm_Den_H.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Den_H.Size = New System.Drawing.Size(46, 19)
        Me.nm_Den_H.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Den_H.TabIndex = 404
        Me.nm_Den_H.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Den_M
        '
        Me.nm_Den_M.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Den_M.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Den_M.FormatString = "#00"
        Me.nm_Den_M.Location = New System.Drawing.Point(333, 29)
        Me.nm_Den_M.MaskInput = "nn"
        Me.nm_Den_M.MaxValue = 59
        Me.nm_Den_M.MinValue = 0
        Me.nm_Den_M.Name = "nm_Den_M"
        Me.nm_Den_M.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Den_M.Size = New System.Drawing.Size(46, 19)
        Me.nm_Den_M.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Den_M.TabIndex = 405
        Me.nm_Den_M.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label2
        '
        Appearance34.TextHAlignAsString = "Center"
        Me.Label2.Appearance = Appearance34
        Me.Label2.AutoTranslate = True
        Me.Label2.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label2.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label2.Location = New System.Drawing.Point(325, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(6, 18)
        Me.Label2.TabIndex = 406
        Me.Label2.Text = ":"
        Me.Label2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label15
        '
        Appearance47.TextHAlignAsString = "Left"
        Appearance47.TextVAlignAsString = "Middle"
        Me.Label15.Appearance = Appearance47
        Me.Label15.AutoTranslate = True
        Me.Label15.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label15.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label15.Location = New System.Drawing.Point(377, 18)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 18)
        Me.Label15.TabIndex = 387
        Me.Label15.Text = "hodin."
        '
        'Label10
        '
        Appearance40.TextHAlignAsString = "Right"
        Appearance40.TextVAlignAsString = "Middle"
        Me.Label10.Appearance = Appearance40
        Me.Label10.AutoTranslate = True
        Me.Label10.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label10.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label10.Location = New System.Drawing.Point(253, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 18)
        Me.Label10.TabIndex = 386
        Me.Label10.Text = "ve"
        '
        'Label8
        '
        Appearance36.TextHAlignAsString = "Right"
        Appearance36.TextVAlignAsString = "Middle"
        Me.Label8.Appearance = Appearance36
        Me.Label8.AutoTranslate = True
        Me.Label8.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label8.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label8.Location = New System.Drawing.Point(29, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 18)
        Me.Label8.TabIndex = 385
        Me.Label8.Text = "Každý "
        '
        'CboDnyVTydnu
        '
        Me.CboDnyVTydnu.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.CboDnyVTydnu.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.CboDnyVTydnu.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.CboDnyVTydnu.Location = New System.Drawing.Point(109, 16)
        Me.CboDnyVTydnu.Name = "CboDnyVTydnu"
        Me.CboDnyVTydnu.Size = New System.Drawing.Size(140, 19)
        Me.CboDnyVTydnu.TabIndex = 381
        Me.CboDnyVTydnu.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Tyden_H
        '
        Me.nm_Tyden_H.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Tyden_H.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Tyden_H.FormatString = "#00"
        Me.nm_Tyden_H.Location = New System.Drawing.Point(273, 16)
        Me.nm_Tyden_H.MaskInput = "nn"
        Me.nm_Tyden_H.MaxValue = 23
        Me.nm_Tyden_H.MinValue = 0
        Me.nm_Tyden_H.Name = "nm_Tyden_H"
        Me.nm_Tyden_H.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Tyden_H.Size = New System.Drawing.Size(46, 19)
        Me.nm_Tyden_H.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Tyden_H.TabIndex = 382
        Me.nm_Tyden_H.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Tyden_M
        '
        Me.nm_Tyden_M.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Tyden_M.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Tyden_M.FormatString = "#00"
        Me.nm_Tyden_M.Location = New System.Drawing.Point(329, 16)
        Me.nm_Tyden_M.MaskInput = "nn"
        Me.nm_Tyden_M.MaxValue = 59
        Me.nm_Tyden_M.MinValue = 0
        Me.nm_Tyden_M.Name = "nm_Tyden_M"
        Me.nm_Tyden_M.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Tyden_M.Size = New System.Drawing.Size(46, 19)
        Me.nm_Tyden_M.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Tyden_M.TabIndex = 383
        Me.nm_Tyden_M.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label3
        '
        Appearance21.TextHAlignAsString = "Center"
        Me.Label3.Appearance = Appearance21
        Me.Label3.AutoTranslate = True
        Me.Label3.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label3.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label3.Location = New System.Drawing.Point(321, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(6, 18)
        Me.Label3.TabIndex = 384
        Me.Label3.Text = ":"
        Me.Label3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'CboMonthType
        '
        Me.CboMonthType.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.Suggest
        Me.CboMonthType.AutoSize = False
        Me.CboMonthType.AutoSuggestFilterMode = Infragistics.Win.AutoSuggestFilterMode.Contains
        Me.CboMonthType.BorderStyle = Infragistics.Win.UIElementBorderStyle.InsetSoft
        Me.CboMonthType.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.CboMonthType.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.CboMonthType.Location = New System.Drawing.Point(37, 27)
        Me.CboMonthType.MaxDropDownItems = 25
        Me.CboMonthType.Name = "CboMonthType"
        Me.CboMonthType.Size = New System.Drawing.Size(78, 20)
        Me.CboMonthType.TabIndex = 407
        Me.CboMonthType.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label14
        '
        Appearance22.TextHAlignAsString = "Left"
        Appearance22.TextVAlignAsString = "Middle"
        Me.Label14.Appearance = Appearance22
        Me.Label14.AutoTranslate = True
        Me.Label14.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label14.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label14.Location = New System.Drawing.Point(385, 29)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 18)
        Me.Label14.TabIndex = 406
        Me.Label14.Text = "hodin."
        '
        'Label11
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.Label11.Appearance = Appearance1
        Me.Label11.AutoTranslate = True
        Me.Label11.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label11.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label11.Location = New System.Drawing.Point(261, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 18)
        Me.Label11.TabIndex = 405
        Me.Label11.Text = "ve"
        '
        'nm_Mesic_Den
        '
        Me.nm_Mesic_Den.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Mesic_Den.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Mesic_Den.FormatString = "#00"
        Me.nm_Mesic_Den.Location = New System.Drawing.Point(117, 27)
        Me.nm_Mesic_Den.MaskInput = "nn"
        Me.nm_Mesic_Den.MaxValue = 28
        Me.nm_Mesic_Den.MinValue = 1
        Me.nm_Mesic_Den.Name = "nm_Mesic_Den"
        Me.nm_Mesic_Den.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Mesic_Den.Size = New System.Drawing.Size(48, 19)
        Me.nm_Mesic_Den.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Mesic_Den.TabIndex = 400
        Me.nm_Mesic_Den.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label4
        '
        Appearance3.TextHAlignAsString = "Center"
        Me.Label4.Appearance = Appearance3
        Me.Label4.AutoTranslate = True
        Me.Label4.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label4.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label4.Location = New System.Drawing.Point(329, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(6, 18)
        Me.Label4.TabIndex = 404
        Me.Label4.Text = ":"
        Me.Label4.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Mesic_H
        '
        Me.nm_Mesic_H.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Mesic_H.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Mesic_H.FormatString = "#00"
        Me.nm_Mesic_H.Location = New System.Drawing.Point(281, 27)
        Me.nm_Mesic_H.MaskInput = "nn"
        Me.nm_Mesic_H.MaxValue = 23
        Me.nm_Mesic_H.MinValue = 0
        Me.nm_Mesic_H.Name = "nm_Mesic_H"
        Me.nm_Mesic_H.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Mesic_H.Size = New System.Drawing.Size(46, 19)
        Me.nm_Mesic_H.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Mesic_H.TabIndex = 401
        Me.nm_Mesic_H.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Mesic_M
        '
        Me.nm_Mesic_M.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Mesic_M.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Mesic_M.FormatString = "#00"
        Me.nm_Mesic_M.Location = New System.Drawing.Point(337, 27)
        Me.nm_Mesic_M.MaskInput = "nn"
        Me.nm_Mesic_M.MaxValue = 59
        Me.nm_Mesic_M.MinValue = 0
        Me.nm_Mesic_M.Name = "nm_Mesic_M"
        Me.nm_Mesic_M.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Mesic_M.Size = New System.Drawing.Size(46, 19)
        Me.nm_Mesic_M.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Mesic_M.TabIndex = 402
        Me.nm_Mesic_M.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'Label1
        '
        Appearance5.TextHAlignAsString = "Left"
        Appearance5.TextVAlignAsString = "Middle"
        Me.Label1.Appearance = Appearance5
        Me.Label1.AutoTranslate = True
        Me.Label1.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label1.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label1.Location = New System.Drawing.Point(169, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 18)
        Me.Label1.TabIndex = 403
        Me.Label1.Text = "den v měsíci"
        '
        'chkTyden_ostatni
        '
        Me.chkTyden_ostatni.AutoTranslate = True
        Me.chkTyden_ostatni.BackColor = System.Drawing.Color.Transparent
        Me.chkTyden_ostatni.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTyden_ostatni.ICSCaptionControl = Me.chkTyden_ostatni
        Me.chkTyden_ostatni.ICSEnabled = False
        Me.chkTyden_ostatni.ICSFieldDescription = "Mimo 1. týdne"
        Me.chkTyden_ostatni.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkTyden_ostatni.Location = New System.Drawing.Point(304, 42)
        Me.chkTyden_ostatni.Name = "chkTyden_ostatni"
        Me.chkTyden_ostatni.Size = New System.Drawing.Size(98, 26)
        Me.chkTyden_ostatni.TabIndex = 409
        Me.chkTyden_ostatni.Text = "Mimo 1. týdne"
        Me.chkTyden_ostatni.UseAppStyling = False
        Me.chkTyden_ostatni.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkTyden_vse
        '
        Me.chkTyden_vse.AutoTranslate = True
        Me.chkTyden_vse.BackColor = System.Drawing.Color.Transparent
        Me.chkTyden_vse.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTyden_vse.Checked = True
        Me.chkTyden_vse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTyden_vse.ICSCaptionControl = Me.chkTyden_vse
        Me.chkTyden_vse.ICSEnabled = False
        Me.chkTyden_vse.ICSFieldDescription = "Všechny týdny"
        Me.chkTyden_vse.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkTyden_vse.Location = New System.Drawing.Point(103, 42)
        Me.chkTyden_vse.Name = "chkTyden_vse"
        Me.chkTyden_vse.Size = New System.Drawing.Size(109, 26)
        Me.chkTyden_vse.TabIndex = 408
        Me.chkTyden_vse.Text = "Všechny týdny"
        Me.chkTyden_vse.UseAppStyling = False
        Me.chkTyden_vse.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'chkTyden_1
        '
        Me.chkTyden_1.AutoTranslate = True
        Me.chkTyden_1.BackColor = System.Drawing.Color.Transparent
        Me.chkTyden_1.BackColorInternal = System.Drawing.Color.Transparent
        Me.chkTyden_1.ICSCaptionControl = Me.chkTyden_1
        Me.chkTyden_1.ICSEnabled = False
        Me.chkTyden_1.ICSFieldDescription = "Jen 1. týden"
        Me.chkTyden_1.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkTyden_1.Location = New System.Drawing.Point(213, 42)
        Me.chkTyden_1.Name = "chkTyden_1"
        Me.chkTyden_1.Size = New System.Drawing.Size(85, 26)
        Me.chkTyden_1.TabIndex = 407
        Me.chkTyden_1.Text = "Jen 1. týden"
        Me.chkTyden_1.UseAppStyling = False
        Me.chkTyden_1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'Label13
        '
        Appearance4.TextHAlignAsString = "Left"
        Appearance4.TextVAlignAsString = "Middle"
        Me.Label13.Appearance = Appearance4
        Me.Label13.AutoTranslate = True
        Me.Label13.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label13.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label13.Location = New System.Drawing.Point(378, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 18)
        Me.Label13.TabIndex = 390
        Me.Label13.Text = "hodin."
        '
        'Label12
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.Label12.Appearance = Appearance2
        Me.Label12.AutoTranslate = True
        Me.Label12.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label12.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label12.Location = New System.Drawing.Point(254, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 18)
        Me.Label12.TabIndex = 389
        Me.Label12.Text = "ve"
        '
        'Label7
        '
        Appearance28.TextHAlignAsString = "Right"
        Appearance28.TextVAlignAsString = "Middle"
        Me.Label7.Appearance = Appearance28
        Me.Label7.AutoTranslate = True
        Me.Label7.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label7.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label7.Location = New System.Drawing.Point(30, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 18)
        Me.Label7.TabIndex = 388
        Me.Label7.Text = "Každého "
        '
        'Label5
        '
        Appearance6.TextHAlignAsString = "Center"
        Me.Label5.Appearance = Appearance6
        Me.Label5.AutoTranslate = True
        Me.Label5.BackColorInternal = System.Drawing.Color.Transparent
        Me.Label5.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.Label5.Location = New System.Drawing.Point(322, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(6, 18)
        Me.Label5.TabIndex = 387
        Me.Label5.Text = ":"
        Me.Label5.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Rok_M
        '
        Me.nm_Rok_M.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Rok_M.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Rok_M.FormatString = "#00"
        Me.nm_Rok_M.Location = New System.Drawing.Point(330, 24)
        Me.nm_Rok_M.MaskInput = "nn"
        Me.nm_Rok_M.MaxValue = 59
        Me.nm_Rok_M.MinValue = 0
        Me.nm_Rok_M.Name = "nm_Rok_M"
        Me.nm_Rok_M.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Rok_M.Size = New System.Drawing.Size(46, 19)
        Me.nm_Rok_M.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Rok_M.TabIndex = 386
        Me.nm_Rok_M.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Rok_H
        '
        Me.nm_Rok_H.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Rok_H.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Rok_H.FormatString = "#00"
        Me.nm_Rok_H.Location = New System.Drawing.Point(274, 24)
        Me.nm_Rok_H.MaskInput = "nn"
        Me.nm_Rok_H.MaxValue = 23
        Me.nm_Rok_H.MinValue = 0
        Me.nm_Rok_H.Name = "nm_Rok_H"
        Me.nm_Rok_H.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Rok_H.Size = New System.Drawing.Size(46, 19)
        Me.nm_Rok_H.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Rok_H.TabIndex = 385
        Me.nm_Rok_H.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Rok_Mesic
        '
        Me.nm_Rok_Mesic.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Rok_Mesic.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Rok_Mesic.FormatString = "#00"
        Me.nm_Rok_Mesic.Location = New System.Drawing.Point(160, 24)
        Me.nm_Rok_Mesic.MaskInput = "nn"
        Me.nm_Rok_Mesic.MaxValue = 12
        Me.nm_Rok_Mesic.MinValue = 1
        Me.nm_Rok_Mesic.Name = "nm_Rok_Mesic"
        Me.nm_Rok_Mesic.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Rok_Mesic.Size = New System.Drawing.Size(48, 19)
        Me.nm_Rok_Mesic.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Rok_Mesic.TabIndex = 384
        Me.nm_Rok_Mesic.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'nm_Rok_Den
        '
        Me.nm_Rok_Den.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.nm_Rok_Den.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        Me.nm_Rok_Den.FormatString = "#00"
        Me.nm_Rok_Den.Location = New System.Drawing.Point(110, 24)
        Me.nm_Rok_Den.MaskInput = "nn"
        Me.nm_Rok_Den.MaxValue = 28
        Me.nm_Rok_Den.MinValue = 1
        Me.nm_Rok_Den.Name = "nm_Rok_Den"
        Me.nm_Rok_Den.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.nm_Rok_Den.Size = New System.Drawing.Size(48, 19)
        Me.nm_Rok_Den.SpinButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.OnMouseEnter
        Me.nm_Rok_Den.TabIndex = 383
        Me.nm_Rok_Den.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'IRecurrence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UltraTabControl1)
        Me.Controls.Add(Me.IFormButtonSwitch1)
        Me.Name = "IRecurrence"
        Me.Size = New System.Drawing.Size(464, 207)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.UltraTabPageControl1.PerformLayout()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        Me.UltraTabPageControl3.ResumeLayout(False)
        Me.UltraTabPageControl3.PerformLayout()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl4.PerformLayout()
        CType(Me.chkD_NE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkD_SO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkD_PA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkD_CT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkD_ST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkD_UT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkD_PO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Den_H, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Den_M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboDnyVTydnu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Tyden_H, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Tyden_M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CboMonthType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Mesic_Den, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Mesic_H, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Mesic_M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTyden_ostatni, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTyden_vse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTyden_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Rok_M, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Rok_H, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Rok_Mesic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nm_Rok_Den, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents IFormButtonSwitch1 As Core.UI.Controls.IFormButtonSwitch
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents ILabel6 As Core.UI.Controls.ILabel
    Friend WithEvents chkD_NE As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents chkD_SO As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents chkD_PA As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents chkD_CT As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents chkD_ST As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents Label16 As Core.UI.Controls.ILabel
    Friend WithEvents chkD_UT As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents chkD_PO As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents Label9 As Core.UI.Controls.ILabel
    Friend WithEvents nm_Den_H As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents nm_Den_M As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents Label2 As Core.UI.Controls.ILabel
    Friend WithEvents chkTyden_ostatni As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents chkTyden_vse As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents chkTyden_1 As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents Label15 As Core.UI.Controls.ILabel
    Friend WithEvents Label10 As Core.UI.Controls.ILabel
    Friend WithEvents Label8 As Core.UI.Controls.ILabel
    Friend WithEvents CboDnyVTydnu As Core.UI.Controls.IComboEditor
    Friend WithEvents nm_Tyden_H As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents nm_Tyden_M As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents Label3 As Core.UI.Controls.ILabel
    Friend WithEvents CboMonthType As Core.UI.Controls.IComboEditor
    Friend WithEvents Label14 As Core.UI.Controls.ILabel
    Friend WithEvents Label11 As Core.UI.Controls.ILabel
    Friend WithEvents nm_Mesic_Den As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents Label4 As Core.UI.Controls.ILabel
    Friend WithEvents nm_Mesic_H As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents nm_Mesic_M As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents Label1 As Core.UI.Controls.ILabel
    Friend WithEvents Label13 As Core.UI.Controls.ILabel
    Friend WithEvents Label12 As Core.UI.Controls.ILabel
    Friend WithEvents Label7 As Core.UI.Controls.ILabel
    Friend WithEvents Label5 As Core.UI.Controls.ILabel
    Friend WithEvents nm_Rok_M As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents nm_Rok_H As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents nm_Rok_Mesic As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents nm_Rok_Den As Infragistics.Win.UltraWinEditors.UltraNumericEditor

End Class
