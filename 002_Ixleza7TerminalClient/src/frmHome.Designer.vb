<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHome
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
        Me.CtlConnections1 = New Ixleza._7.TerminalClient.ctlConnections
        Me.SuspendLayout()
        '
        'CtlConnections1
        '
        Me.CtlConnections1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlConnections1.Location = New System.Drawing.Point(0, 0)
        Me.CtlConnections1.MDIControl = Nothing
        Me.CtlConnections1.Name = "CtlConnections1"
        Me.CtlConnections1.Size = New System.Drawing.Size(800, 450)
        Me.CtlConnections1.TabIndex = 0
        '
        'frmHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.ControlBox = False
        Me.Controls.Add(Me.CtlConnections1)
        Me.Name = "frmHome"
        Me.Text = "Home"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CtlConnections1 As Ixleza._7.TerminalClient.ctlConnections
End Class
