''' <summary>
''' Hosts a connections control that is initialised with the MDI form given to the constructor. It
''' hides its control box and cancels user or owner closes, so the window stays open.
''' </summary>
Public Class frmHome

    Private iMDI As Form

    Public Sub New(ByVal MDI As Form)
        InitializeComponent()
        iMDI = MDI
        Me.ControlBox = False
    End Sub

    Private Sub frmHome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.CtlConnections1.InitControl(iMDI)
    End Sub

    Private Sub frmHome_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.FormOwnerClosing Or e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
        End If
    End Sub
End Class
