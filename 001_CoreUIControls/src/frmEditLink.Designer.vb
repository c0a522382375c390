<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditLink
    Inherits IForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.IFormDialogPanel1 = New Core.UI.Controls.IFormDialogPanel()
        Me.txtURL = New Core.UI.Controls.ITextEditor()
        Me.ILabel1 = New Core.UI.Controls.ILabel()
        CType(Me.txtURL, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.IFormDialogPanel1.Location = New System.Drawing.Point(0, 58)
        Me.IFormDialogPanel1.Name = "IFormDialogPanel1"
        Me.IFormDialogPanel1.Size = New System.Drawing.Size(375, 38)
        Me.IFormDialogPanel1.TabIndex = 10000
        '
        'txtURL
        '
        Me.txtURL.AutoTranslate = True
        Me.txtURL.ICSCaptionControl = Nothing
        Me.txtURL.ICSEnabled = False
        Me.txtURL.ICSFieldDescription = ""
        Me.txtURL.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.txtURL.Location = New System.Drawing.Point(57, 12)
        Me.txtURL.Name = "txtURL"
        Me.txtURL.ShowFocus = True
        Me.txtURL.Size = New System.Drawing.Size(306, 21)
        Me.txtURL.TabIndex = 10001
        '
        'ILabel1
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.ILabel1.Appearance = Appearance3
        Me.ILabel1.AutoTranslate = True
        Me.ILabel1.LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
        Me.ILabel1.Location = New System.Drawing.Point(10, 12)
        Me.ILabel1.Name = "ILabel1"
        Me.ILabel1.Size = New System.Drawing.Size(45, 17)
        Me.ILabel1.TabIndex = 10002
        Me.ILabel1.Text = "URL :"
        '
        'frmEditLink
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 96)
        Me.Controls.Add(Me.ILabel1)
        Me.Controls.Add(Me.txtURL)
        Me.Controls.Add(Me.IFormDialogPanel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEditLink"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vložit odkaz"
        CType(Me.txtURL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IFormDialogPanel1 As Core.UI.Controls.IFormDialogPanel
    Friend WithEvents txtURL As Core.UI.Controls.ITextEditor
    Friend WithEvents ILabel1 As Core.UI.Controls.ILabel

End Class
