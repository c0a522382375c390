<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IButtonOption
    Inherits IUserControl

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
    Me.components = New System.ComponentModel.Container()
    Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
    Me.NButton2 = New Core.UI.Controls.NButton(Me.components)
    Me.NButton3 = New Core.UI.Controls.NButton(Me.components)
    Me.NButton1 = New Core.UI.Controls.NButton(Me.components)
    Me.SuspendLayout()
    '
    'NButton2
    '
    Appearance3.BackColor = System.Drawing.Color.LightGray
    Appearance3.BackColor2 = System.Drawing.Color.Gainsboro
    Appearance3.BackColorAlpha = Infragistics.Win.Alpha.Transparent
    Appearance3.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
    Appearance3.BorderColor = System.Drawing.Color.DarkGray
    Appearance3.FontData.BoldAsString = "False"
    Appearance3.TextHAlignAsString = "Center"
    Appearance3.TextVAlignAsString = "Middle"
    Me.NButton2.Appearance = Appearance3
    Me.NButton2.AutoTranslate = False
    Me.NButton2.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.None
    Me.NButton2.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Solid
    Me.NButton2.Checked = False
    Appearance4.BackColor = System.Drawing.Color.CornflowerBlue
    Appearance4.BackColor2 = System.Drawing.Color.RoyalBlue
    Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
    Appearance4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
    Appearance4.ForeColor = System.Drawing.Color.White
    Me.NButton2.HotTrackAppearance = Appearance4
    Me.NButton2.InnerBorderPadding = New System.Drawing.Size(2, 2)
    Me.NButton2.Location = New System.Drawing.Point(240, 91)
    Me.NButton2.Name = "NButton2"
    Me.NButton2.Size = New System.Drawing.Size(105, 29)
    Me.NButton2.TabIndex = 11
    Me.NButton2.Text = "Podskupina"
    Me.NButton2.UseAppStyling = False
    Me.NButton2.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
    Me.NButton2.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
    '
    'NButton3
    '
    Appearance1.BackColor = System.Drawing.Color.LightGray
    Appearance1.BackColor2 = System.Drawing.Color.Gainsboro
    Appearance1.BackColorAlpha = Infragistics.Win.Alpha.Transparent
    Appearance1.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
    Appearance1.BorderColor = System.Drawing.Color.DarkGray
    Appearance1.FontData.BoldAsString = "False"
    Appearance1.TextHAlignAsString = "Center"
    Appearance1.TextVAlignAsString = "Middle"
    Me.NButton3.Appearance = Appearance1
    Me.NButton3.AutoTranslate = False
    Me.NButton3.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.None
    Me.NButton3.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Rounded1
    Me.NButton3.Checked = False
    Appearance5.BackColor = System.Drawing.Color.CornflowerBlue
    Appearance5.BackColor2 = System.Drawing.Color.RoyalBlue
    Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
    Appearance5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
    Appearance5.ForeColor = System.Drawing.Color.White
    Me.NButton3.HotTrackAppearance = Appearance5
    Me.NButton3.InnerBorderPadding = New System.Drawing.Size(2, 2)
    Me.NButton3.Location = New System.Drawing.Point(343, 91)
    Me.NButton3.Name = "NButton3"
    Me.NButton3.Size = New System.Drawing.Size(105, 29)
    Me.NButton3.TabIndex = 12
    Me.NButton3.Text = "Sortiment"
    Me.NButton3.UseAppStyling = False
    Me.NButton3.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
    Me.NButton3.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
    '
    'NButton1
    '
    Appearance6.BackColor = System.Drawing.Color.LightGray
    Appearance6.BackColor2 = System.Drawing.Color.Gainsboro
    Appearance6.BackColorAlpha = Infragistics.Win.Alpha.Transparent
    Appearance6.BackGradientStyle = CType(25, Infragistics.Win.GradientStyle)
    Appearance6.BorderColor = System.Drawing.Color.DarkGray
    Appearance6.FontData.BoldAsString = "False"
    Appearance6.TextHAlignAsString = "Center"
    Appearance6.TextVAlignAsString = "Middle"
    Me.NButton1.Appearance = Appearance6
    Me.NButton1.AutoTranslate = False
    Me.NButton1.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.None
    Me.NButton1.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.Rounded1
    Me.NButton1.Checked = False
    Appearance2.BackColor = System.Drawing.Color.CornflowerBlue
    Appearance2.BackColor2 = System.Drawing.Color.RoyalBlue
    Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
    Appearance2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
    Appearance2.ForeColor = System.Drawing.Color.White
    Me.NButton1.HotTrackAppearance = Appearance2
    Me.NButton1.InnerBorderPadding = New System.Drawing.Size(2, 2)
    Me.NButton1.Location = New System.Drawing.Point(137, 91)
    Me.NButton1.Name = "NButton1"
    Me.NButton1.Size = New System.Drawing.Size(105, 29)
    Me.NButton1.TabIndex = 10
    Me.NButton1.Text = "Skupina"
    Me.NButton1.UseAppStyling = False
    Me.NButton1.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]
    Me.NButton1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
    '
    'IButtonOption
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.NButton2)
    Me.Controls.Add(Me.NButton3)
    Me.Controls.Add(Me.NButton1)
    Me.Name = "IButtonOption"
    Me.Size = New System.Drawing.Size(555, 178)
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents NButton2 As NButton
  Friend WithEvents NButton3 As NButton
  Friend WithEvents NButton1 As NButton
End Class
