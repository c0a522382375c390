''' <summary>
''' Without a setting: the program's main window, an MDI container that opens the connection
''' list (frmWelcome) as its child, so the sessions opened from that list become its children.
''' With a setting: the window of one remote desktop session, hosting the RDP control.
''' </summary>
Public Class frmSubterminal
    Inherits Form

    ''' <summary>
    ''' Raised after Setting.ConnectionStatus is set: Connecting, Online, and Offline when the
    ''' connection fails or ends and when the window closes. The control raises its events after
    ''' Connect has returned, so a handler attached after Connect gets them all.
    ''' </summary>
    Public Event StateChanged(c As TerminalConnectionSetting)

    Private iSetting As TerminalConnectionSetting = Nothing
    Private WithEvents Rdp As AxMSTSCLib.AxMsRdpClient9NotSafeForScripting

    Public Sub New()
        Text = "Ixleza.TerminalClient"
        Icon = My.Resources.terminal
        IsMdiContainer = True
    End Sub

    ''' <summary>The session window; the list's toolbar manager is taken but no tool of it is needed.</summary>
    Public Sub New(s As TerminalConnectionSetting, Tools As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)
        iSetting = s
        Text = s.Name
        Icon = My.Resources.terminal
        Rdp = New AxMSTSCLib.AxMsRdpClient9NotSafeForScripting With {.Dock = DockStyle.Fill,
            .Server = s.Server, .Port = s.Port, .User = s.User, .Password = s.Pwd, .Gateway = s.Gateway,
            .ColorDepth = s.ColorPallete, .Drives = s.Drives, .Printers = s.Printers, .ConsoleUser = s.ConsoleUser,
            .SmartSize = s.SmartSize, .MultiMon = s.ConnectionMultiMon}
        Controls.Add(Rdp)
        FullScreen = s.ConnectionFullScreen
    End Sub

    Public ReadOnly Property Setting As TerminalConnectionSetting
        Get
            Return iSetting
        End Get
    End Property

    Public Property FullScreen As Boolean
        Get
            Return Rdp.FullScreen
        End Get
        Set(value As Boolean)
            Rdp.FullScreen = value
            ' The control takes the screen itself; maximising an MDI child sets Mono's MDI layout looping.
            If value AndAlso MdiParent Is Nothing Then WindowState = FormWindowState.Maximized
        End Set
    End Property

    Public Sub Connect()
        Rdp.Connect()
    End Sub

    Private Sub SetState(State As TerminalConnectionSetting.ConnectionStatusList)
        iSetting.ConnectionStatus = State
        RaiseEvent StateChanged(iSetting)
    End Sub

    Private Sub Rdp_Connecting(sender As Object, e As EventArgs) Handles Rdp.Connecting
        SetState(TerminalConnectionSetting.ConnectionStatusList.Connecting)
    End Sub

    Private Sub Rdp_Connected(sender As Object, e As EventArgs) Handles Rdp.Connected
        SetState(TerminalConnectionSetting.ConnectionStatusList.Online)
    End Sub

    ' A failed or ended connection closes its window, and closing sets the session offline.
    Private Sub Rdp_Disconnected(sender As Object, e As AxMSTSCLib.DisconnectedEventArgs) Handles Rdp.Disconnected
        Close()
    End Sub

    Private Sub frmSubterminal_Load(sender As Object, e As EventArgs) Handles Me.Load
        If iSetting Is Nothing Then
            Dim Welcome As New frmWelcome(Me, Nothing) With {.MdiParent = Me}
            Welcome.Show()
        End If
    End Sub

    Private Sub frmSubterminal_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If iSetting Is Nothing Then Exit Sub
        ' The window is already closing: the control's Disconnected must not close it again.
        RemoveHandler Rdp.Disconnected, AddressOf Rdp_Disconnected
        Rdp.Disconnect()
        SetState(TerminalConnectionSetting.ConnectionStatusList.Offline)
    End Sub

End Class
