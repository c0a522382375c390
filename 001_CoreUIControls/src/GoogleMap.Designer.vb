<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GoogleMap
    Inherits System.Windows.Forms.UserControl

    'Průběh dispose.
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

    Friend WithEvents WBForPlanning As System.Windows.Forms.WebBrowser 'Mapa na plánování trasy
    Friend WithEvents PnlAnimationTrackbar As IPanel
    Friend WithEvents lblMapInfo As ILabel
    Friend WithEvents panelOFFLINE As IPanel
    Friend WithEvents lblOFFLINE As ILabel
    Friend WithEvents lblSelectedPos As ILabel
    Friend WithEvents TrackbarAnimation As Infragistics.Win.UltraWinEditors.UltraTrackBar
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.WBForPlanning = New System.Windows.Forms.WebBrowser()
        Me.PnlAnimationTrackbar = New IPanel()
        Me.TrackbarAnimation = New Infragistics.Win.UltraWinEditors.UltraTrackBar()
        Me.lblSelectedPos = New ILabel()
        Me.lblMapInfo = New ILabel()
        Me.panelOFFLINE = New IPanel()
        Me.lblOFFLINE = New ILabel()
        Me.PnlAnimationTrackbar.SuspendLayout()
        Me.PnlAnimationTrackbar.SuspendLayout()
        CType(Me.TrackbarAnimation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelOFFLINE.SuspendLayout()
        Me.panelOFFLINE.SuspendLayout()
        Me.SuspendLayout()
        '
        'WBForPlanning
        '
        Me.WBForPlanning.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WBForPlanning.Location = New System.Drawing.Point(0, 0)
        Me.WBForPlanning.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WBForPlanning.Name = "WBForPlanning"
        Me.WBForPlanning.Size = New System.Drawing.Size(602, 527)
        Me.WBForPlanning.TabIndex = 0
        '
        'PnlAnimationTrackbar
        '
        Me.PnlAnimationTrackbar.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PnlAnimationTrackbar.Controls.Add(Me.TrackbarAnimation)
        Me.PnlAnimationTrackbar.Controls.Add(Me.lblSelectedPos)
        Me.PnlAnimationTrackbar.Controls.Add(Me.lblMapInfo)
        Me.PnlAnimationTrackbar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlAnimationTrackbar.Location = New System.Drawing.Point(0, 492)
        Me.PnlAnimationTrackbar.Name = "PnlAnimationTrackbar"
        Me.PnlAnimationTrackbar.Size = New System.Drawing.Size(602, 35)
        Me.PnlAnimationTrackbar.TabIndex = 1
        '
        'TrackbarAnimation
        '
        Me.TrackbarAnimation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackbarAnimation.Location = New System.Drawing.Point(0, 0)
        Me.TrackbarAnimation.Name = "TrackbarAnimation"
        Me.TrackbarAnimation.Padding = New System.Drawing.Size(8, 6)
        Me.TrackbarAnimation.Size = New System.Drawing.Size(602, 35)
        Me.TrackbarAnimation.TabIndex = 2
        '
        'lblSelectedPos
        '
        Me.lblSelectedPos.AutoTranslate = True
        Me.lblSelectedPos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblSelectedPos.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblSelectedPos.Location = New System.Drawing.Point(271, 11)
        Me.lblSelectedPos.Name = "lblSelectedPos"
        Me.lblSelectedPos.Size = New System.Drawing.Size(223, 21)
        Me.lblSelectedPos.TabIndex = 1
        Me.lblSelectedPos.Text = "Selected position:"
        '
        'lblMapInfo
        '
        Me.lblMapInfo.AutoTranslate = True
        Me.lblMapInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblMapInfo.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblMapInfo.Location = New System.Drawing.Point(17, 11)
        Me.lblMapInfo.Name = "lblMapInfo"
        Me.lblMapInfo.Size = New System.Drawing.Size(223, 21)
        Me.lblMapInfo.TabIndex = 0
        Me.lblMapInfo.Text = "Actual position:"
        '
        'panelOFFLINE
        '
        Me.panelOFFLINE.BackColor = System.Drawing.Color.Gray
        Me.panelOFFLINE.BorderStyle = CType(4, System.Windows.Forms.BorderStyle)
        Me.panelOFFLINE.Controls.Add(Me.lblOFFLINE)
        Me.panelOFFLINE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelOFFLINE.Location = New System.Drawing.Point(0, 0)
        Me.panelOFFLINE.Name = "panelOFFLINE"
        Me.panelOFFLINE.Size = New System.Drawing.Size(602, 492)
        Me.panelOFFLINE.TabIndex = 2
        '
        'lblOFFLINE
        '
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Center
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblOFFLINE.Appearance = Appearance1
        Me.lblOFFLINE.AutoTranslate = True
        Me.lblOFFLINE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOFFLINE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lblOFFLINE.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.lblOFFLINE.Location = New System.Drawing.Point(0, 0)
        Me.lblOFFLINE.Margin = New System.Windows.Forms.Padding(10, 10, 3, 3)
        Me.lblOFFLINE.Name = "lblOFFLINE"
        Me.lblOFFLINE.Size = New System.Drawing.Size(600, 490)
        Me.lblOFFLINE.TabIndex = 0
        Me.lblOFFLINE.Text = "MAP IS OFFLINE"
        '
        'GoogleMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panelOFFLINE)
        Me.Controls.Add(Me.PnlAnimationTrackbar)
        Me.Controls.Add(Me.WBForPlanning)
        Me.Name = "GoogleMap"
        Me.Size = New System.Drawing.Size(602, 527)
        Me.PnlAnimationTrackbar.ResumeLayout(False)
        Me.PnlAnimationTrackbar.PerformLayout()
        Me.PnlAnimationTrackbar.ResumeLayout(False)
        CType(Me.TrackbarAnimation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelOFFLINE.ResumeLayout(False)
        Me.panelOFFLINE.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
