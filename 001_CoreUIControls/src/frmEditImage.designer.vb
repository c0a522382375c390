<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditImage
    Inherits IForm

    'Form esp. ke Windows Form Designeru vyžaduje následující deklaraci.
    Private components As System.ComponentModel.IContainer

    'je vyžadována metodou Windows Form Designeru.
    'Lze ji upravit pomocí Windows Form Designeru.
    'Neupravovat ji pomocí editoru kódu.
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

    'Požadováno Windows Form Designerem
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim EditorButton1 As Infragistics.Win.UltraWinEditors.EditorButton = New Infragistics.Win.UltraWinEditors.EditorButton()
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
        Me.IFormDialogPanel1 = New Core.UI.Controls.IFormDialogPanel()
        Me.butImageSel = New Core.UI.Controls.IFormButton()
        Me.IPanel1 = New Core.UI.Controls.IPanel()
        Me.lblNoImage = New Core.UI.Controls.ILabel()
        Me.UltraPictureBox1 = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.ILabel1 = New Core.UI.Controls.ILabel()
        Me.txtURL = New Core.UI.Controls.ITextEditor()
        Me.ILabel2 = New Core.UI.Controls.ILabel()
        Me.nmWidth = New Core.UI.Controls.INumericEditor()
        Me.nmHeight = New Core.UI.Controls.INumericEditor()
        Me.ILabel3 = New Core.UI.Controls.ILabel()
        Me.ILabel4 = New Core.UI.Controls.ILabel()
        Me.cmbAlign = New Core.UI.Controls.IComboEditor()
        Me.ILabel5 = New Core.UI.Controls.ILabel()
        Me.txtAlt = New Core.UI.Controls.ITextEditor()
        Me.chkProporcional = New Core.UI.Controls.IStandardCheckBox()
        Me.ILabel6 = New Core.UI.Controls.ILabel()
        Me.txtTitle = New Core.UI.Controls.ITextEditor()
        Me.nmVSpace = New Core.UI.Controls.INumericEditor()
        Me.ILabel7 = New Core.UI.Controls.ILabel()
        Me.nmHSpace = New Core.UI.Controls.INumericEditor()
        Me.ILabel8 = New Core.UI.Controls.ILabel()
        Me.IPanel1.SuspendLayout()
        Me.IPanel1.SuspendLayout()
        CType(Me.txtURL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAlign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAlt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkProporcional, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmVSpace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmHSpace, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.IFormDialogPanel1.Location = New System.Drawing.Point(0, 525)
        Me.IFormDialogPanel1.Name = "IFormDialogPanel1"
        Me.IFormDialogPanel1.Size = New System.Drawing.Size(1002, 38)
        Me.IFormDialogPanel1.TabIndex = 10000
        '
        'butImageSel
        '
        Me.butImageSel.AutoTranslate = True
        Me.butImageSel.BackColor = System.Drawing.Color.Transparent
        Me.butImageSel.ButtonStyle = Core.UI.Controls.IFormButton.ButtonStyles.StandardButton
        Me.butImageSel.ColorModel = Core.UI.Controls.IFormButton.ColorModels.Silver
        Me.butImageSel.Image = Nothing
        Me.butImageSel.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.butImageSel.Location = New System.Drawing.Point(519, 12)
        Me.butImageSel.Name = "butImageSel"
        Me.butImageSel.Size = New System.Drawing.Size(472, 28)
        Me.butImageSel.TabIndex = 10001
        Me.butImageSel.Text = "Výběr obrázku z disku"
        '
        'IPanel1
        '
        Me.IPanel1.Controls.Add(Me.lblNoImage)
        Me.IPanel1.Controls.Add(Me.UltraPictureBox1)
        Me.IPanel1.Location = New System.Drawing.Point(12, 12)
        Me.IPanel1.Name = "IPanel1"
        Me.IPanel1.Size = New System.Drawing.Size(500, 500)
        Me.IPanel1.TabIndex = 10002
        '
        'lblNoImage
        '
        Appearance1.BackColor = System.Drawing.Color.DimGray
        Appearance1.FontData.BoldAsString = "True"
        Appearance1.FontData.Name = "Arial"
        Appearance1.ForeColor = System.Drawing.Color.WhiteSmoke
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblNoImage.Appearance = Appearance1
        Me.lblNoImage.AutoTranslate = True
        Me.lblNoImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoImage.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblNoImage.Location = New System.Drawing.Point(0, 0)
        Me.lblNoImage.Name = "lblNoImage"
        Me.lblNoImage.Size = New System.Drawing.Size(500, 500)
        Me.lblNoImage.TabIndex = 10005
        Me.lblNoImage.Text = "No image"
        '
        'UltraPictureBox1
        '
        Me.UltraPictureBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UltraPictureBox1.BorderShadowColor = System.Drawing.Color.Empty
        Me.UltraPictureBox1.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraPictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraPictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraPictureBox1.Name = "UltraPictureBox1"
        Me.UltraPictureBox1.Size = New System.Drawing.Size(500, 500)
        Me.UltraPictureBox1.TabIndex = 10004
        '
        'ILabel1
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.ILabel1.Appearance = Appearance2
        Me.ILabel1.AutoTranslate = True
        Me.ILabel1.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel1.Location = New System.Drawing.Point(519, 45)
        Me.ILabel1.Name = "ILabel1"
        Me.ILabel1.Size = New System.Drawing.Size(100, 23)
        Me.ILabel1.TabIndex = 10003
        Me.ILabel1.Text = "URL :"
        '
        'txtURL
        '
        Me.txtURL.AutoTranslate = True
        EditorButton1.ButtonStyle = CType(20, Infragistics.Win.UIElementButtonStyle)
        EditorButton1.Text = "Načíst"
        Me.txtURL.ButtonsRight.Add(EditorButton1)
        Me.txtURL.ICSCaptionControl = Nothing
        Me.txtURL.ICSEnabled = False
        Me.txtURL.ICSFieldDescription = ""
        Me.txtURL.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.txtURL.Location = New System.Drawing.Point(625, 46)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.ShowFocus = True
        Me.txtURL.Size = New System.Drawing.Size(365, 21)
        Me.txtURL.TabIndex = 10004
        '
        'ILabel2
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.ILabel2.Appearance = Appearance3
        Me.ILabel2.AutoTranslate = True
        Me.ILabel2.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel2.Location = New System.Drawing.Point(519, 72)
        Me.ILabel2.Name = "ILabel2"
        Me.ILabel2.Size = New System.Drawing.Size(100, 23)
        Me.ILabel2.TabIndex = 10005
        Me.ILabel2.Text = "Šířka :"
        '
        'nmWidth
        '
        Me.nmWidth.AcceptNegative = False
        Appearance4.TextHAlignAsString = "Center"
        Me.nmWidth.Appearance = Appearance4
        Me.nmWidth.AutoRound = False
        Me.nmWidth.AutoTranslate = True
        Me.nmWidth.ICSCaptionControl = Nothing
        Me.nmWidth.ICSEnabled = False
        Me.nmWidth.ICSFieldDescription = ""
        Me.nmWidth.IsCurrencyEditor = False
        Me.nmWidth.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.nmWidth.Location = New System.Drawing.Point(625, 74)
        Me.nmWidth.MaskInput = "nnnn"
        Me.nmWidth.MaxValue = CType(9999.0R, Object)
        Me.nmWidth.MinValue = CType(0.0R, Object)
        Me.nmWidth.Name = "nmWidth"
        Me.nmWidth.NumericType = Infragistics.Win.UltraWinEditors.NumericType.Double
        Me.nmWidth.Size = New System.Drawing.Size(48, 21)
        Me.nmWidth.TabIndex = 10006
        '
        'nmHeight
        '
        Me.nmHeight.AcceptNegative = False
        Appearance5.TextHAlignAsString = "Center"
        Me.nmHeight.Appearance = Appearance5
        Me.nmHeight.AutoRound = False
        Me.nmHeight.AutoTranslate = True
        Me.nmHeight.ICSCaptionControl = Nothing
        Me.nmHeight.ICSEnabled = False
        Me.nmHeight.ICSFieldDescription = ""
        Me.nmHeight.IsCurrencyEditor = False
        Me.nmHeight.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.nmHeight.Location = New System.Drawing.Point(625, 101)
        Me.nmHeight.MaskInput = "nnnn"
        Me.nmHeight.MaxValue = CType(9999.0R, Object)
        Me.nmHeight.MinValue = CType(0.0R, Object)
        Me.nmHeight.Name = "nmHeight"
        Me.nmHeight.NumericType = Infragistics.Win.UltraWinEditors.NumericType.Double
        Me.nmHeight.Size = New System.Drawing.Size(48, 21)
        Me.nmHeight.TabIndex = 10008
        '
        'ILabel3
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.ILabel3.Appearance = Appearance6
        Me.ILabel3.AutoTranslate = True
        Me.ILabel3.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel3.Location = New System.Drawing.Point(519, 99)
        Me.ILabel3.Name = "ILabel3"
        Me.ILabel3.Size = New System.Drawing.Size(100, 23)
        Me.ILabel3.TabIndex = 10007
        Me.ILabel3.Text = "Výška :"
        '
        'ILabel4
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.ILabel4.Appearance = Appearance7
        Me.ILabel4.AutoTranslate = True
        Me.ILabel4.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel4.Location = New System.Drawing.Point(518, 128)
        Me.ILabel4.Name = "ILabel4"
        Me.ILabel4.Size = New System.Drawing.Size(100, 23)
        Me.ILabel4.TabIndex = 10009
        Me.ILabel4.Text = "Zarovnání :"
        '
        'cmbAlign
        '
        Me.cmbAlign.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.cmbAlign.ICSCaptionControl = Nothing
        Me.cmbAlign.ICSEnabled = False
        Me.cmbAlign.ICSFieldDescription = ""
        Me.cmbAlign.Location = New System.Drawing.Point(625, 129)
        Me.cmbAlign.Name = "cmbAlign"
        Me.cmbAlign.Size = New System.Drawing.Size(144, 21)
        Me.cmbAlign.TabIndex = 10010
        '
        'ILabel5
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.ILabel5.Appearance = Appearance8
        Me.ILabel5.AutoTranslate = True
        Me.ILabel5.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel5.Location = New System.Drawing.Point(518, 184)
        Me.ILabel5.Name = "ILabel5"
        Me.ILabel5.Size = New System.Drawing.Size(100, 23)
        Me.ILabel5.TabIndex = 10011
        Me.ILabel5.Text = "Popis :"
        '
        'txtAlt
        '
        Me.txtAlt.AutoTranslate = True
        Me.txtAlt.ICSCaptionControl = Nothing
        Me.txtAlt.ICSEnabled = False
        Me.txtAlt.ICSFieldDescription = ""
        Me.txtAlt.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.txtAlt.Location = New System.Drawing.Point(625, 185)
        Me.txtAlt.Multiline = True
        Me.txtAlt.Name = "txtAlt"
        Me.txtAlt.ShowFocus = True
        Me.txtAlt.Size = New System.Drawing.Size(365, 143)
        Me.txtAlt.TabIndex = 10012
        '
        'chkProporcional
        '
        Me.chkProporcional.AutoTranslate = True
        Me.chkProporcional.Checked = True
        Me.chkProporcional.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProporcional.ICSCaptionControl = Me.chkProporcional
        Me.chkProporcional.ICSEnabled = False
        Me.chkProporcional.ICSFieldDescription = "Proporcionální"
        Me.chkProporcional.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.chkProporcional.Location = New System.Drawing.Point(701, 74)
        Me.chkProporcional.Name = "chkProporcional"
        Me.chkProporcional.Size = New System.Drawing.Size(158, 20)
        Me.chkProporcional.TabIndex = 10013
        Me.chkProporcional.Text = "Proporcionální"
        '
        'ILabel6
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.ILabel6.Appearance = Appearance9
        Me.ILabel6.AutoTranslate = True
        Me.ILabel6.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel6.Location = New System.Drawing.Point(518, 155)
        Me.ILabel6.Name = "ILabel6"
        Me.ILabel6.Size = New System.Drawing.Size(100, 23)
        Me.ILabel6.TabIndex = 10014
        Me.ILabel6.Text = "Název :"
        '
        'txtTitle
        '
        Me.txtTitle.AutoTranslate = True
        Me.txtTitle.ICSCaptionControl = Nothing
        Me.txtTitle.ICSEnabled = False
        Me.txtTitle.ICSFieldDescription = ""
        Me.txtTitle.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.txtTitle.Location = New System.Drawing.Point(625, 156)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ShowFocus = True
        Me.txtTitle.Size = New System.Drawing.Size(365, 21)
        Me.txtTitle.TabIndex = 10015
        '
        'nmVSpace
        '
        Me.nmVSpace.AcceptNegative = False
        Appearance10.TextHAlignAsString = "Center"
        Me.nmVSpace.Appearance = Appearance10
        Me.nmVSpace.AutoRound = False
        Me.nmVSpace.AutoTranslate = True
        Me.nmVSpace.ICSCaptionControl = Nothing
        Me.nmVSpace.ICSEnabled = False
        Me.nmVSpace.ICSFieldDescription = ""
        Me.nmVSpace.IsCurrencyEditor = False
        Me.nmVSpace.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.nmVSpace.Location = New System.Drawing.Point(943, 101)
        Me.nmVSpace.MaskInput = "nnn"
        Me.nmVSpace.MaxValue = CType(999.0R, Object)
        Me.nmVSpace.MinValue = CType(0.0R, Object)
        Me.nmVSpace.Name = "nmVSpace"
        Me.nmVSpace.NumericType = Infragistics.Win.UltraWinEditors.NumericType.Double
        Me.nmVSpace.Size = New System.Drawing.Size(48, 21)
        Me.nmVSpace.TabIndex = 10019
        '
        'ILabel7
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.ILabel7.Appearance = Appearance11
        Me.ILabel7.AutoTranslate = True
        Me.ILabel7.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel7.Location = New System.Drawing.Point(812, 99)
        Me.ILabel7.Name = "ILabel7"
        Me.ILabel7.Size = New System.Drawing.Size(125, 23)
        Me.ILabel7.TabIndex = 10018
        Me.ILabel7.Text = "Vertikální odsazení :"
        '
        'nmHSpace
        '
        Me.nmHSpace.AcceptNegative = False
        Appearance12.TextHAlignAsString = "Center"
        Me.nmHSpace.Appearance = Appearance12
        Me.nmHSpace.AutoRound = False
        Me.nmHSpace.AutoTranslate = True
        Me.nmHSpace.ICSCaptionControl = Nothing
        Me.nmHSpace.ICSEnabled = False
        Me.nmHSpace.ICSFieldDescription = ""
        Me.nmHSpace.IsCurrencyEditor = False
        Me.nmHSpace.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.nmHSpace.Location = New System.Drawing.Point(943, 74)
        Me.nmHSpace.MaskInput = "nnn"
        Me.nmHSpace.MaxValue = CType(999.0R, Object)
        Me.nmHSpace.MinValue = CType(0.0R, Object)
        Me.nmHSpace.Name = "nmHSpace"
        Me.nmHSpace.NumericType = Infragistics.Win.UltraWinEditors.NumericType.Double
        Me.nmHSpace.Size = New System.Drawing.Size(48, 21)
        Me.nmHSpace.TabIndex = 10017
        '
        'ILabel8
        '
        Appearance13.TextHAlignAsString = "Right"
        Appearance13.TextVAlignAsString = "Middle"
        Me.ILabel8.Appearance = Appearance13
        Me.ILabel8.AutoTranslate = True
        Me.ILabel8.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel8.Location = New System.Drawing.Point(812, 72)
        Me.ILabel8.Name = "ILabel8"
        Me.ILabel8.Size = New System.Drawing.Size(125, 23)
        Me.ILabel8.TabIndex = 10016
        Me.ILabel8.Text = "Horizontální odsazení :"
        '
        'frmEditImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 563)
        Me.Controls.Add(Me.nmVSpace)
        Me.Controls.Add(Me.ILabel7)
        Me.Controls.Add(Me.nmHSpace)
        Me.Controls.Add(Me.ILabel8)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.ILabel6)
        Me.Controls.Add(Me.chkProporcional)
        Me.Controls.Add(Me.txtAlt)
        Me.Controls.Add(Me.ILabel5)
        Me.Controls.Add(Me.cmbAlign)
        Me.Controls.Add(Me.ILabel4)
        Me.Controls.Add(Me.nmHeight)
        Me.Controls.Add(Me.ILabel3)
        Me.Controls.Add(Me.nmWidth)
        Me.Controls.Add(Me.ILabel2)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.ILabel1)
        Me.Controls.Add(Me.IPanel1)
        Me.Controls.Add(Me.butImageSel)
        Me.Controls.Add(Me.IFormDialogPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Editace obrázku"
        Me.IPanel1.ResumeLayout(False)
        Me.IPanel1.ResumeLayout(False)
        CType(Me.txtURL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAlign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAlt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkProporcional, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmVSpace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmHSpace, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IFormDialogPanel1 As Core.UI.Controls.IFormDialogPanel
#Disable Warning IDE1006 ' Naming Styles
    Friend WithEvents butImageSel As Core.UI.Controls.IFormButton
#Enable Warning IDE1006 ' Naming Styles
    Friend WithEvents IPanel1 As Core.UI.Controls.IPanel
    Friend WithEvents lblNoImage As Core.UI.Controls.ILabel
    Friend WithEvents UltraPictureBox1 As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents ILabel1 As Core.UI.Controls.ILabel
    Friend WithEvents txtURL As Core.UI.Controls.ITextEditor
    Friend WithEvents ILabel2 As Core.UI.Controls.ILabel
    Friend WithEvents nmWidth As Core.UI.Controls.INumericEditor
    Friend WithEvents nmHeight As Core.UI.Controls.INumericEditor
    Friend WithEvents ILabel3 As Core.UI.Controls.ILabel
    Friend WithEvents ILabel4 As Core.UI.Controls.ILabel
    Friend WithEvents cmbAlign As Core.UI.Controls.IComboEditor
    Friend WithEvents ILabel5 As Core.UI.Controls.ILabel
    Friend WithEvents txtAlt As Core.UI.Controls.ITextEditor
    Friend WithEvents chkProporcional As Core.UI.Controls.IStandardCheckBox
    Friend WithEvents ILabel6 As Core.UI.Controls.ILabel
    Friend WithEvents txtTitle As Core.UI.Controls.ITextEditor
    Friend WithEvents nmVSpace As Core.UI.Controls.INumericEditor
    Friend WithEvents ILabel7 As Core.UI.Controls.ILabel
    Friend WithEvents nmHSpace As Core.UI.Controls.INumericEditor
    Friend WithEvents ILabel8 As Core.UI.Controls.ILabel
End Class
