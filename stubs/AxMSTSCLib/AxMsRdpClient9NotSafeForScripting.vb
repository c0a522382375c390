' Stand-in for the RDP ActiveX control (AxMSTSCLib), written from the program's callers
' (frmTestRDP's designer and frmSubterminal). There is no ActiveX under Mono: this is a plain
' WinForms control that keeps the connection settings, opens a TCP connection to Server:Port,
' raises its events from what really happens on that connection and shows server, state and full screen.
' It draws no remote desktop and speaks no RDP.
Imports System.ComponentModel
Imports System.Net.Sockets

Namespace AxMSTSCLib

    Public Class DisconnectedEventArgs
        Inherits EventArgs
    End Class

    Public Class AxMsRdpClient9NotSafeForScripting
        Inherits Label
        Implements ISupportInitialize

        Public Event Connecting As EventHandler
        Public Event Connected As EventHandler
        Public Event Disconnected As EventHandler(Of DisconnectedEventArgs)

        ' The connection that is current; callbacks of an older one are dropped.
        Private iClient As TcpClient
        Private iBuffer(4095) As Byte
        Private iFullScreen As Boolean
        Private iState As String = ""

        Public Property OcxState As AxHost.State
        Public Property Server As String = ""
        Public Property Port As Integer = 3389
        Public Property User As String = ""
        Public Property Password As String = ""
        Public Property Gateway As String = ""
        Public Property ColorDepth As Integer = 24
        Public Property Drives As Boolean
        Public Property Printers As Boolean
        Public Property ConsoleUser As Boolean
        Public Property SmartSize As Boolean
        Public Property FullScreen As Boolean
            Get
                Return iFullScreen
            End Get
            Set(value As Boolean)
                iFullScreen = value
                ShowState(iState)
            End Set
        End Property
        Public Property MultiMon As Boolean

        Public Sub New()
            TextAlign = ContentAlignment.MiddleCenter
            BackColor = Color.Black
            ForeColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Starts connecting; every event is raised later, on the window's thread.</summary>
        Public Sub Connect()
            Disconnect(Nothing)
            Dim client As New TcpClient
            iClient = client
            ShowState("Připojování...")
            Post(client, Sub() RaiseEvent Connecting(Me, EventArgs.Empty))
            Try
                client.BeginConnect(Server, Port, Sub(ar) Connected_Callback(client, ar), Nothing)
            Catch ex As Exception
                Lost(client, ex.Message)
            End Try
        End Sub

        ''' <summary>Closes the connection and raises Disconnected if one was open or opening.</summary>
        Public Sub Disconnect()
            Disconnect("Odpojeno uživatelem")
        End Sub

        Private Sub Disconnect(reason As String)
            If iClient Is Nothing Then Exit Sub
            iClient.Close()
            iClient = Nothing
            ShowState("Odpojeno")
            If reason IsNot Nothing Then RaiseEvent Disconnected(Me, New DisconnectedEventArgs)
        End Sub

        Private Sub Connected_Callback(client As TcpClient, ar As IAsyncResult)
            Try
                client.EndConnect(ar)
                Post(client, Sub()
                                 ShowState("Připojeno")
                                 RaiseEvent Connected(Me, EventArgs.Empty)
                             End Sub)
                client.GetStream().BeginRead(iBuffer, 0, iBuffer.Length, Sub(r) Read_Callback(client, r), Nothing)
            Catch ex As Exception
                Lost(client, ex.Message)
            End Try
        End Sub

        ' Reads and drops what the server sends until it closes the connection.
        Private Sub Read_Callback(client As TcpClient, ar As IAsyncResult)
            Try
                If client.GetStream().EndRead(ar) = 0 Then
                    Lost(client, "Server ukončil spojení")
                Else
                    client.GetStream().BeginRead(iBuffer, 0, iBuffer.Length, Sub(r) Read_Callback(client, r), Nothing)
                End If
            Catch ex As Exception
                Lost(client, ex.Message)
            End Try
        End Sub

        Private Sub Lost(client As TcpClient, reason As String)
            Post(client, Sub()
                             Disconnect(Nothing)
                             ShowState("Odpojeno: " & reason)
                             RaiseEvent Disconnected(Me, New DisconnectedEventArgs)
                         End Sub)
        End Sub

        ' Runs the action on the window's thread while the client is still the current one.
        Private Sub Post(client As TcpClient, action As Action)
            Try
                BeginInvoke(New Action(Sub() If client Is iClient Then action()))
            Catch
                ' The window is gone: nobody is left to tell.
            End Try
        End Sub

        Private Sub ShowState(state As String)
            iState = state
            Text = Server & ":" & Port & vbCrLf & state & If(FullScreen, " (Full Screen)", "")
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Disconnect(Nothing)
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
