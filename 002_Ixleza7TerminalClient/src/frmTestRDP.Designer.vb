<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestRDP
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestRDP))
        Me.AxMsRdpClient9NotSafeForScripting1 = New AxMSTSCLib.AxMsRdpClient9NotSafeForScripting
        CType(Me.AxMsRdpClient9NotSafeForScripting1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AxMsRdpClient9NotSafeForScripting1
        '
        Me.AxMsRdpClient9NotSafeForScripting1.Enabled = True
        Me.AxMsRdpClient9NotSafeForScripting1.Location = New System.Drawing.Point(105, 94)
        Me.AxMsRdpClient9NotSafeForScripting1.Name = "AxMsRdpClient9NotSafeForScripting1"
        Me.AxMsRdpClient9NotSafeForScripting1.OcxState = CType(resources.GetObject("AxMsRdpClient9NotSafeForScripting1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMsRdpClient9NotSafeForScripting1.Size = New System.Drawing.Size(192, 192)
        Me.AxMsRdpClient9NotSafeForScripting1.TabIndex = 0
        '
        'frmTestRDP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.AxMsRdpClient9NotSafeForScripting1)
        Me.Name = "frmTestRDP"
        Me.Text = "frmTestRDP"
        CType(Me.AxMsRdpClient9NotSafeForScripting1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxMsRdpClient9NotSafeForScripting1 As AxMSTSCLib.AxMsRdpClient9NotSafeForScripting
End Class
