' Sets up the terminal's main window in one of two layouts picked by the constructor and applied
' when the form loads. Layout 1 hides the connections panel and splitter and shows a frmHome MDI
' child. Layout 2 shows them and initializes the connections control with this form. Closing saves
' the panel width, and the "AnyDesk" toolbar tool calls AnyDesk.Run.
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel
Public Class frmTerminalMulti
    Public Enum Vzhled
        Vzhled1 = 1
        Vzhled2 = 2
    End Enum
    ''' <summary>
    ''' Read only in Load; a value outside both members matches no case, so no layout is applied.
    ''' </summary>
    Dim iVzhled As Vzhled
    Dim frmHome As frmHome

    Public Sub New(v As Vzhled)
        InitializeComponent()
        iVzhled = v
    End Sub

    Private Sub frmTerminalMulti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case iVzhled
            Case Vzhled.Vzhled1
                Me.CtlConnections1.Visible = False
                Me.IFormSplitter1.Visible = False
                frmHome = New frmHome(Me)
                frmHome.MdiParent = Me
                frmHome.Show()
            Case Vzhled.Vzhled2
                Me.CtlConnections1.Visible = True
                Me.IFormSplitter1.Visible = True
                CtlConnections1.InitControl(Me)
        End Select
    End Sub

    Private Sub Panel1_DoubleClick(sender As Object, e As EventArgs)
        ' Only maximized and normal swap; a minimized window stays unchanged.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        End If
    End Sub

    Private Sub Panel1_MouseDown(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            Me.Capture = False

            ' Two clicks run the same toggle as the double-click handler; a single click passes a
            ' created message to the default window procedure.
            If e.Clicks = 2 Then
                If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                    Me.WindowState = System.Windows.Forms.FormWindowState.Normal
                ElseIf Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
                End If
            Else
                Dim msg As Message = Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
                Me.DefWndProc(msg)
            End If
        End If
    End Sub

    Private Sub frmTerminalMulti_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Runs in both layouts, including layout 1, where InitControl was never called.
        CtlConnections1.SavePanelWidth()
    End Sub

    Private Sub UltraToolbarsManager1_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Select Case e.Tool.Key
            Case "AnyDesk"
                AnyDesk.Run()
        End Select
    End Sub
End Class
