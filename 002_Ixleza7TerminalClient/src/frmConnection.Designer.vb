<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnection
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton("Cert")
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnStorno = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnOk = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtServer = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblJmeno = New Infragistics.Win.Misc.UltraLabel()
        Me.txtHeslo = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtJmeno = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblHeslo = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtNazev = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSkupina = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPort = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkConsole = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkConnectDrives = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkConnectPrinters = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.tbPallete = New Infragistics.Win.UltraWinEditors.UltraTrackBar()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblPalleteInfo = New Infragistics.Win.Misc.UltraLabel()
        Me.chkSmartSize = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtGateWay = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIxlezaSSL = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtCertifikat = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkFullScreen = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkMultiMon = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkUserLogOff = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.Panel2.SuspendLayout()
        CType(Me.txtServer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeslo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJmeno, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNazev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSkupina, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkConsole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkConnectDrives, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkConnectPrinters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbPallete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSmartSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGateWay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIxlezaSSL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCertifikat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFullScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMultiMon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUserLogOff, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.btnStorno)
        Me.Panel2.Controls.Add(Me.UltraLabel1)
        Me.Panel2.Controls.Add(Me.btnOk)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 401)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(473, 44)
        Me.Panel2.TabIndex = 5
        '
        'btnStorno
        '
        Me.btnStorno.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnStorno.Location = New System.Drawing.Point(388, 10)
        Me.btnStorno.Name = "btnStorno"
        Me.btnStorno.Size = New System.Drawing.Size(72, 25)
        Me.btnStorno.TabIndex = 1
        Me.btnStorno.Text = "Storno"
        '
        'UltraLabel1
        '
        Appearance1.BackColor = System.Drawing.Color.DeepSkyBlue
        Appearance1.BackColor2 = System.Drawing.Color.SteelBlue
        Appearance1.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.None
        Me.UltraLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UltraLabel1.Location = New System.Drawing.Point(0, 0)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(473, 1)
        Me.UltraLabel1.TabIndex = 8
        Me.UltraLabel1.TextRenderingMode = Infragistics.Win.TextRenderingMode.GDI
        Me.UltraLabel1.UseFlatMode = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraLabel1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(310, 10)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 25)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        '
        'UltraLabel3
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance2
        Me.UltraLabel3.Location = New System.Drawing.Point(36, 62)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel3.TabIndex = 371
        Me.UltraLabel3.Tag = ""
        Me.UltraLabel3.Text = "Server:"
        '
        'txtServer
        '
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Me.txtServer.Appearance = Appearance3
        Me.txtServer.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txtServer.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtServer.Location = New System.Drawing.Point(161, 63)
        Me.txtServer.MaxLength = 30
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(183, 19)
        Me.txtServer.TabIndex = 2
        Me.txtServer.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblJmeno
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblJmeno.Appearance = Appearance4
        Me.lblJmeno.Location = New System.Drawing.Point(36, 85)
        Me.lblJmeno.Name = "lblJmeno"
        Me.lblJmeno.Size = New System.Drawing.Size(119, 21)
        Me.lblJmeno.TabIndex = 368
        Me.lblJmeno.Tag = "<LS:4#>"
        Me.lblJmeno.Text = "Uživatelské jméno:"
        '
        'txtHeslo
        '
        Appearance5.BorderColor = System.Drawing.Color.Silver
        Me.txtHeslo.Appearance = Appearance5
        Me.txtHeslo.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txtHeslo.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtHeslo.Location = New System.Drawing.Point(161, 107)
        Me.txtHeslo.MaxLength = 30
        Me.txtHeslo.Name = "txtHeslo"
        Me.txtHeslo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtHeslo.Size = New System.Drawing.Size(290, 19)
        Me.txtHeslo.TabIndex = 4
        Me.txtHeslo.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'txtJmeno
        '
        Appearance6.BorderColor = System.Drawing.Color.Silver
        Me.txtJmeno.Appearance = Appearance6
        Me.txtJmeno.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txtJmeno.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtJmeno.Location = New System.Drawing.Point(161, 85)
        Me.txtJmeno.MaxLength = 30
        Me.txtJmeno.Name = "txtJmeno"
        Me.txtJmeno.Size = New System.Drawing.Size(290, 19)
        Me.txtJmeno.TabIndex = 3
        Me.txtJmeno.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'lblHeslo
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblHeslo.Appearance = Appearance7
        Me.lblHeslo.Location = New System.Drawing.Point(36, 107)
        Me.lblHeslo.Name = "lblHeslo"
        Me.lblHeslo.Size = New System.Drawing.Size(119, 21)
        Me.lblHeslo.TabIndex = 369
        Me.lblHeslo.Tag = ""
        Me.lblHeslo.Text = "Heslo:"
        '
        'UltraLabel2
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance8
        Me.UltraLabel2.Location = New System.Drawing.Point(36, 41)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel2.TabIndex = 373
        Me.UltraLabel2.Tag = ""
        Me.UltraLabel2.Text = "Název relace:"
        '
        'txtNazev
        '
        Appearance9.BorderColor = System.Drawing.Color.Silver
        Me.txtNazev.Appearance = Appearance9
        Me.txtNazev.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txtNazev.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtNazev.Location = New System.Drawing.Point(161, 41)
        Me.txtNazev.MaxLength = 30
        Me.txtNazev.Name = "txtNazev"
        Me.txtNazev.Size = New System.Drawing.Size(290, 19)
        Me.txtNazev.TabIndex = 1
        Me.txtNazev.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel4
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance10
        Me.UltraLabel4.Location = New System.Drawing.Point(36, 19)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel4.TabIndex = 375
        Me.UltraLabel4.Tag = ""
        Me.UltraLabel4.Text = "Skupina:"
        '
        'txtSkupina
        '
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.txtSkupina.Appearance = Appearance11
        Me.txtSkupina.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txtSkupina.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtSkupina.Location = New System.Drawing.Point(161, 19)
        Me.txtSkupina.MaxLength = 30
        Me.txtSkupina.Name = "txtSkupina"
        Me.txtSkupina.Size = New System.Drawing.Size(290, 19)
        Me.txtSkupina.TabIndex = 0
        Me.txtSkupina.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel5
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance12
        Me.UltraLabel5.Location = New System.Drawing.Point(348, 63)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(40, 19)
        Me.UltraLabel5.TabIndex = 377
        Me.UltraLabel5.Tag = ""
        Me.UltraLabel5.Text = "Port:"
        '
        'txtPort
        '
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Appearance13.TextHAlignAsString = "Center"
        Me.txtPort.Appearance = Appearance13
        Me.txtPort.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txtPort.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtPort.Location = New System.Drawing.Point(388, 63)
        Me.txtPort.MaxLength = 30
        Me.txtPort.Name = "txtPort"
        Me.txtPort.NullText = "3389"
        Appearance14.FontData.ItalicAsString = "True"
        Appearance14.ForeColor = System.Drawing.Color.Gray
        Appearance14.TextHAlignAsString = "Center"
        Me.txtPort.NullTextAppearance = Appearance14
        Me.txtPort.Size = New System.Drawing.Size(63, 19)
        Me.txtPort.TabIndex = 376
        Me.txtPort.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'chkConsole
        '
        Me.chkConsole.Location = New System.Drawing.Point(161, 311)
        Me.chkConsole.Name = "chkConsole"
        Me.chkConsole.Size = New System.Drawing.Size(290, 20)
        Me.chkConsole.TabIndex = 378
        Me.chkConsole.Text = "Přihlásit na konzoli"
        '
        'chkConnectDrives
        '
        Me.chkConnectDrives.Location = New System.Drawing.Point(161, 230)
        Me.chkConnectDrives.Name = "chkConnectDrives"
        Me.chkConnectDrives.Size = New System.Drawing.Size(290, 20)
        Me.chkConnectDrives.TabIndex = 379
        Me.chkConnectDrives.Text = "Připojit disky"
        '
        'chkConnectPrinters
        '
        Me.chkConnectPrinters.Location = New System.Drawing.Point(161, 258)
        Me.chkConnectPrinters.Name = "chkConnectPrinters"
        Me.chkConnectPrinters.Size = New System.Drawing.Size(290, 20)
        Me.chkConnectPrinters.TabIndex = 380
        Me.chkConnectPrinters.Text = "Připojit tiskárny"
        '
        'tbPallete
        '
        Me.tbPallete.LargeChange = 1
        Me.tbPallete.Location = New System.Drawing.Point(161, 192)
        Me.tbPallete.MaxValue = 4
        Me.tbPallete.MidpointSettings.TrackOffset = 8
        Me.tbPallete.MinValue = 1
        Me.tbPallete.Name = "tbPallete"
        Me.tbPallete.Size = New System.Drawing.Size(174, 23)
        Me.tbPallete.TabIndex = 381
        Me.tbPallete.TickmarkSettingsMajor.Visible = Infragistics.Win.DefaultableBoolean.[False]
        Me.tbPallete.TickmarkSettingsMinor.Location = Infragistics.Win.UltraWinEditors.TickmarkLocation.Both
        Me.tbPallete.TrackClickAction = Infragistics.Win.UltraWinEditors.TrackClickAction.ClickDrag
        Me.tbPallete.Value = 3
        Me.tbPallete.ValueObject = 3
        Me.tbPallete.ViewStyle = Infragistics.Win.UltraWinEditors.TrackBarViewStyle.Standard
        '
        'UltraLabel6
        '
        Appearance17.TextHAlignAsString = "Right"
        Appearance17.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance17
        Me.UltraLabel6.Location = New System.Drawing.Point(36, 192)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel6.TabIndex = 382
        Me.UltraLabel6.Tag = ""
        Me.UltraLabel6.Text = "Barevná hloubka:"
        '
        'lblPalleteInfo
        '
        Appearance15.TextHAlignAsString = "Left"
        Appearance15.TextVAlignAsString = "Middle"
        Me.lblPalleteInfo.Appearance = Appearance15
        Me.lblPalleteInfo.Location = New System.Drawing.Point(341, 192)
        Me.lblPalleteInfo.Name = "lblPalleteInfo"
        Me.lblPalleteInfo.Size = New System.Drawing.Size(110, 23)
        Me.lblPalleteInfo.TabIndex = 383
        Me.lblPalleteInfo.Tag = ""
        Me.lblPalleteInfo.Text = "0 bit"
        '
        'chkSmartSize
        '
        Me.chkSmartSize.Location = New System.Drawing.Point(161, 285)
        Me.chkSmartSize.Name = "chkSmartSize"
        Me.chkSmartSize.Size = New System.Drawing.Size(290, 20)
        Me.chkSmartSize.TabIndex = 384
        Me.chkSmartSize.Text = "Automaticky přizpůsobit velikost"
        '
        'txtGateWay
        '
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Me.txtGateWay.Appearance = Appearance16
        Me.txtGateWay.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.txtGateWay.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtGateWay.Location = New System.Drawing.Point(161, 129)
        Me.txtGateWay.MaxLength = 30
        Me.txtGateWay.Name = "txtGateWay"
        Me.txtGateWay.Size = New System.Drawing.Size(290, 19)
        Me.txtGateWay.TabIndex = 385
        Me.txtGateWay.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'UltraLabel7
        '
        Appearance18.TextHAlignAsString = "Right"
        Appearance18.TextVAlignAsString = "Middle"
        Me.UltraLabel7.Appearance = Appearance18
        Me.UltraLabel7.Location = New System.Drawing.Point(36, 129)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(119, 21)
        Me.UltraLabel7.TabIndex = 386
        Me.UltraLabel7.Tag = ""
        Me.UltraLabel7.Text = "Brána:"
        '
        'chkIxlezaSSL
        '
        Me.chkIxlezaSSL.AutoSize = True
        Me.chkIxlezaSSL.Location = New System.Drawing.Point(161, 154)
        Me.chkIxlezaSSL.Name = "chkIxlezaSSL"
        Me.chkIxlezaSSL.Size = New System.Drawing.Size(77, 17)
        Me.chkIxlezaSSL.TabIndex = 387
        Me.chkIxlezaSSL.Text = "Ixleza SSL"
        '
        'txtCertifikat
        '
        Appearance19.BorderColor = System.Drawing.Color.Silver
        Me.txtCertifikat.Appearance = Appearance19
        Me.txtCertifikat.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        EditorButton1.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Button
        EditorButton1.Key = "Cert"
        EditorButton1.Text = "Certifikát"
        Me.txtCertifikat.ButtonsRight.Add(EditorButton1)
        Me.txtCertifikat.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.txtCertifikat.Location = New System.Drawing.Point(244, 152)
        Me.txtCertifikat.MaxLength = 30
        Me.txtCertifikat.Name = "txtCertifikat"
        Me.txtCertifikat.ReadOnly = True
        Me.txtCertifikat.Size = New System.Drawing.Size(207, 19)
        Me.txtCertifikat.TabIndex = 388
        Me.txtCertifikat.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        '
        'chkFullScreen
        '
        Me.chkFullScreen.Location = New System.Drawing.Point(161, 337)
        Me.chkFullScreen.Name = "chkFullScreen"
        Me.chkFullScreen.Size = New System.Drawing.Size(146, 20)
        Me.chkFullScreen.TabIndex = 389
        Me.chkFullScreen.Text = "Režim ""Celá obrazovka"""
        '
        'chkMultiMon
        '
        Me.chkMultiMon.Location = New System.Drawing.Point(310, 337)
        Me.chkMultiMon.Name = "chkMultiMon"
        Me.chkMultiMon.Size = New System.Drawing.Size(139, 20)
        Me.chkMultiMon.TabIndex = 396
        Me.chkMultiMon.Text = "Více monitorů"
        '
        'chkUserLogOff
        '
        Me.chkUserLogOff.Location = New System.Drawing.Point(310, 311)
        Me.chkUserLogOff.Name = "chkUserLogOff"
        Me.chkUserLogOff.Size = New System.Drawing.Size(129, 20)
        Me.chkUserLogOff.TabIndex = 397
        Me.chkUserLogOff.Text = "Odhlásit při zavření"
        '
        'frmConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnStorno
        Me.ClientSize = New System.Drawing.Size(473, 445)
        Me.Controls.Add(Me.chkUserLogOff)
        Me.Controls.Add(Me.chkMultiMon)
        Me.Controls.Add(Me.chkFullScreen)
        Me.Controls.Add(Me.txtCertifikat)
        Me.Controls.Add(Me.chkIxlezaSSL)
        Me.Controls.Add(Me.txtGateWay)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.chkSmartSize)
        Me.Controls.Add(Me.lblPalleteInfo)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.tbPallete)
        Me.Controls.Add(Me.chkConnectPrinters)
        Me.Controls.Add(Me.chkConnectDrives)
        Me.Controls.Add(Me.chkConsole)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.txtSkupina)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.txtNazev)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.txtServer)
        Me.Controls.Add(Me.lblJmeno)
        Me.Controls.Add(Me.txtHeslo)
        Me.Controls.Add(Me.txtJmeno)
        Me.Controls.Add(Me.lblHeslo)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmConnection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Připojení"
        Me.Panel2.ResumeLayout(False)
        CType(Me.txtServer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeslo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJmeno, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNazev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSkupina, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkConsole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkConnectDrives, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkConnectPrinters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbPallete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSmartSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGateWay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIxlezaSSL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCertifikat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFullScreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMultiMon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUserLogOff, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnStorno As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtServer As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblJmeno As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtHeslo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtJmeno As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblHeslo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtNazev As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSkupina As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPort As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkConsole As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkConnectDrives As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkConnectPrinters As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents tbPallete As Infragistics.Win.UltraWinEditors.UltraTrackBar
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblPalleteInfo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkSmartSize As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtGateWay As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkIxlezaSSL As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtCertifikat As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkFullScreen As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMultiMon As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkUserLogOff As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
