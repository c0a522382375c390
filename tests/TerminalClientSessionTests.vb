Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinListView
Imports Ixleza._7.TerminalClient

' The terminal client's sessions, remote help and exit, through its windows as its starts join them. The
' test host has a HOME of its own (Tests.vbproj), so the connection list and the settings store
' are the tests'. Sessions connect to a listener on 127.0.0.1; "off" points at a closed port.
Public Class TerminalClientSessionTests
    Implements IDisposable

    ''' <summary>
    ''' This is the same list file that the list tests use, in the Personal folder under the tests'
    ''' HOME.
    ''' </summary>
    Private Shared ReadOnly ListFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "ntcconfig.xml")
    ''' <summary>
    ''' Port 0 lets the system pick a free port, which the constructor reads back.
    ''' </summary>
    Private ReadOnly Server As New TcpListener(IPAddress.Loopback, 0)
    Private Main As Form

    ''' <summary>
    ''' A second listener is started and stopped only to learn a port that nothing listens on, for
    ''' "off". The "on", "on2" and "full" entries point at Server; "full" also asks for full screen
    ''' on several monitors.
    ''' </summary>
    Public Sub New()
        Server.Start()
        Dim closed As New TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        Dim closedPort = DirectCast(closed.LocalEndpoint, IPEndPoint).Port
        closed.Stop()
        Dim port = DirectCast(Server.LocalEndpoint, IPEndPoint).Port
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ListFile))
        IO.File.WriteAllText(ListFile, "<Ixleza.7.TerminalClientConfiguration>" & Entry("on", port) & Entry("on2", port) & Entry("off", closedPort) &
                             Entry("full", port, " FullScreen=""True"" MultiMon=""True""") & "</Ixleza.7.TerminalClientConfiguration>")
    End Sub

    ''' <summary>
    ''' ID and Name are both the given id, and User and Pwd are empty.
    ''' </summary>
    Private Shared Function Entry(id As String, port As Integer, Optional more As String = "") As String
        Return $"<Session ID=""{id}"" Group=""T"" Name=""{id}"" Server=""127.0.0.1"" User="""" Pwd="""" Port=""{port}""{more}/>"
    End Function

    ''' <summary>
    ''' Disposes the main window and any session windows still open, stops the listener and removes
    ''' the list file.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Main IsNot Nothing Then Main.Dispose()
        For Each f In Sessions()
            f.Dispose()
        Next
        Server.Stop()
        IO.File.Delete(ListFile)
    End Sub

    ' The program's window for a start argument (My/MyApplication.vb) and its connection list.
    Private Function Start(arg As String) As UltraListView
        ' "/multi2" opens frmTerminalMulti with Vzhled2; any other argument opens frmSubterminal.
        Main = If(arg = "/multi2", New frmTerminalMulti(frmTerminalMulti.Vzhled.Vzhled2), New frmSubterminal)
        Main.Show()
        Application.DoEvents()
        Return Main.Controls.Find("lstConnections", True).Cast(Of UltraListView).Single()
    End Function

    Private Shared Function Sessions() As List(Of frmSubterminal)
        ' The main window from Start may also be an frmSubterminal. Only windows with a Setting
        ' count as sessions.
        Return Application.OpenForms.OfType(Of frmSubterminal).Where(Function(f) f.Setting IsNot Nothing).ToList()
    End Function

    Private Shared Function Session(id As String) As frmSubterminal
        ' Returns Nothing when no window is open for the ID. It fails if two windows share one.
        Return Sessions().SingleOrDefault(Function(f) f.Setting.ID = id)
    End Function

    Private Shared Function State(lst As UltraListView, id As String) As String
        Return lst.Items(id).SubItems("State").Value
    End Function

    ''' <summary>
    ''' Pumps messages for at most 10 s. It does not fail on timeout; the assertions that follow do.
    ''' </summary>
    Private Shared Sub WaitFor(done As Func(Of Boolean))
        Dim until = Date.Now.AddSeconds(10)
        Do Until done() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' A double click on the item, as the mouse gives it to the list: the first press selects it.
    Private Shared Sub DoubleClick(lst As UltraListView, id As String)
        ' The first press of a double click selects the item, so it is selected before the double
        ' click arrives.
        lst.SelectedItems.Add(lst.Items(id))
        Dim r = DirectCast(lst, ListView).Items.Cast(Of ListViewItem).Single(Function(i) DirectCast(i.Tag, UltraListViewItem).Key = id).Bounds
        ' The item's bounds come from the ListView item whose Tag holds the UltraListViewItem with
        ' this key. The protected OnMouseDoubleClick is invoked 2 px inside them, as the mouse
        ' would report it.
        GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lst, {New MouseEventArgs(MouseButtons.Left, 2, r.X + 2, r.Y + 2, 0)})
    End Sub

    ' The list screen around the list.
    Private Shared Function Screen(lst As UltraListView) As Control
        Dim ui = lst.Parent
        ' Walks up the parents until it reaches the list screen of either window.
        Do Until TypeOf ui Is ctlConnections OrElse TypeOf ui Is frmWelcome
            ui = ui.Parent
        Loop
        Return ui
    End Function

    ' A click on a tool of the list screen, where the user finds it.
    Private Shared Sub Tool(lst As UltraListView, key As String)
        ' Uses the list tests' ClickTool, so the same 10 s guard applies to windows left open.
        TerminalClientListTests.ClickTool(Screen(lst), key)
    End Sub

    ' Starts the program and connects two sessions by double clicks; returns once each is online or its window closed.
    Private Function Connect(arg As String, first As String, second As String) As UltraListView
        Dim lst = Start(arg)
        DoubleClick(lst, first)
        DoubleClick(lst, second)
        ' A session counts as done once it shows Připojeno, or when it has no window, as after a
        ' failed connect.
        WaitFor(Function() {first, second}.All(Function(id) State(lst, id) = "Připojeno" OrElse Session(id) Is Nothing))
        Return lst
    End Function

    ' Answers the next dialog of this kind that the program opens (Mono's file and message boxes
    ' are forms): a timer of the window thread hands it over while the dialog runs.
    Private Shared Sub Answer(kind As String, act As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' The dialog is matched by its type name only; any visible window
                               ' of that kind counts, even one opened earlier.
                               Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name.Contains(kind))
                               If dlg Is Nothing Then Return
                               ' The timer is disposed before the action runs, so it answers one
                               ' dialog only, even if the action opens a modal loop.
                               t.Dispose()
                               act(dlg)
                           End Sub
        t.Start()
    End Sub

    <Theory, InlineData(""), InlineData("/multi2")>
    Public Sub ConnectShowsOnlineOrOfflineInTheList(arg As String)
        Dim lst = Connect(arg, "on", "off")
        Assert.Equal("Připojeno", State(lst, "on"))
        ' An online session opens as an MDI child of the main window. "off" shows Odpojeno and
        ' leaves no window.
        Assert.Same(Main, Session("on").MdiParent)
        Assert.Equal("Odpojeno", State(lst, "off"))
        Assert.Null(Session("off"))
    End Sub

    <Theory, InlineData(""), InlineData("/multi2")>
    Public Sub SelectingOrDoubleClickingAnOpenConnectionBringsItsWindowForward(arg As String)
        Dim lst = Connect(arg, "on", "on2")
        ' Selecting the row of an open session activates its window.
        lst.SelectedItems.Add(lst.Items("on"))
        Assert.Same(Session("on"), Main.ActiveMdiChild)
        ' A double click on a session that is already open activates it without opening a second
        ' window, so two windows remain.
        DoubleClick(lst, "on2")
        Assert.Same(Session("on2"), Main.ActiveMdiChild)
        Assert.Equal(2, Sessions().Count)
    End Sub

    ' Full Screen on a session inside the window: the window answers at once, the session is full screen.
    <Fact>
    Public Sub FullScreenOnAnOpenSessionKeepsTheWindowWorking()
        Dim lst = Start("/multi2")
        DoubleClick(lst, "on")
        WaitFor(Function() State(lst, "on") = "Připojeno")
        Tool(lst, "Fullscreen")
        Dim took = Diagnostics.Stopwatch.StartNew()
        Dim answered = False
        ' BeginInvoke queues the action on the window thread, so answered turns True only when
        ' that thread is free again. That must happen within 5 s.
        Main.BeginInvoke(New Action(Sub() answered = True))
        WaitFor(Function() answered)
        Assert.InRange(took.ElapsedMilliseconds, 0, 5000)
        Assert.True(Session("on").FullScreen)
    End Sub

    <Fact>
    Public Sub FullScreenOnSeveralMonitorsOpensOutsideAndDisconnectsWithTheOthers()
        Dim lst = Connect("/multi2", "on", "full")
        ' A full screen session on several monitors opens outside the main window, with no MDI
        ' parent.
        Assert.Null(Session("full").MdiParent)
        Assert.True(Session("full").FullScreen)

        Session("full").WindowState = FormWindowState.Minimized
        ' Selecting the row brings the minimized window back to Normal.
        lst.SelectedItems.Add(lst.Items("full"))
        Assert.Equal(FormWindowState.Normal, Session("full").WindowState)
        ' Odpojit disconnects the selected session and closes its window.
        Tool(lst, "Odpojit")
        Assert.Equal("Odpojeno", State(lst, "full"))
        Assert.Null(Session("full"))

        DoubleClick(lst, "full")
        WaitFor(Function() State(lst, "full") = "Připojeno")
        ' No menu holds "Odpojit všechny": Konec runs it before it ends the program, which a test can't let it do.
        Screen(lst).GetType().GetMethod("DisconnectAll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Screen(lst), Nothing)
        Assert.Equal({"Odpojeno", "Odpojeno"}, {State(lst, "on"), State(lst, "full")})
        Assert.Empty(Sessions())
    End Sub

    <Fact>
    Public Sub CertificateButtonStoresThePickedCertificateAndShowsItsFile()
        Dim picked = IO.Path.Combine(IO.Path.GetDirectoryName(ListFile), "server.cer")
        IO.File.WriteAllBytes(picked, Convert.FromBase64String(
            "MIIBbTCCAROgAwIBAgIUT5KLGv9oEeeS1VyTTnkRt7jWqWUwCgYIKoZIzj0EAwIwDDEKMAgGA1UEAwwBdDAeFw0yNjEyMTUwMTE4MzhaFw0zNjEyMTIwMTE4MzhaMAwxCjAIBgNVBAMMAXQwWTATBgcqhkjOPQIBBggqhkjOPQMBBwNCAASih6Gy2D2hfXpGrIbuTd3FHf3Y0HPT6GMM0yyYQBThJw4N18ralLiTXMpvxOP07svbM9DT9ECg5sKMEGfjnlA0o1MwUTAdBgNVHQ4EFgQUADwZR3ihh8nseIwdpPcbVfOsqRcwHwYDVR0jBBgwFoAUADwZR3ihh8nseIwdpPcbVfOsqRcwDwYDVR0TAQH/BAUwAwEB/zAKBggqhkjOPQQDAgNIADBFAiEA8EB2cEjP/bOVXFjHr5DJVqMb+XNS4gUEH3QxyGQ3AZYCIFM/GSiypfnIxh8gDtR3xPpDyQESjpLvQ20wLm29q/6f"))
        ' The picked certificate is copied under that name into the NTC Certificates folder of
        ' ApplicationData, with the same bytes.
        Dim stored = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NTC", "Certificates", "server.cer")
        Try
            Using dlg As New frmConnection(New TerminalConnectionSetting)
                dlg.Show()
                ' Declared as Object, so Checked is set late bound.
                Dim ssl As Object = dlg.Controls.Find("chkIxlezaSSL", True).Single()
                ssl.Checked = True
                Dim field = dlg.Controls.Find("txtCertifikat", True).Single()
                Answer("DialogForm", Sub(f)
                                         f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = picked
                                         f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Open").PerformClick()
                                     End Sub)
                ' The button inside the certificate field opens the file dialog, which Answer
                ' fills with the path and confirms with Open.
                field.Controls.OfType(Of Button).Single().PerformClick()
                Assert.Equal(stored, field.Text)
                Assert.Equal(IO.File.ReadAllBytes(picked), IO.File.ReadAllBytes(stored))
                DirectCast(dlg.Controls.Find("btnOk", True).Single(), Button).PerformClick()
                ' OK carries the stored path into the dialog's TerminalSetting.
                Assert.Equal(stored, dlg.TerminalSetting.ConnectionCertFileName)
            End Using
        Finally
            IO.File.Delete(picked)
            IO.File.Delete(stored)
        End Try
    End Sub

    ' The remote-help server of the tests (Tests.dll.config points AnyDeskUrl at it).
    Private ReadOnly Body(9999) As Byte
    Private Status As Integer = 200
    Private Requests As Integer

    ''' <summary>
    ''' The next BeginGetContext is armed before the current request is answered, so requests keep
    ''' being accepted. EndGetContext throws once the listener is closed, which ends the chain.
    ''' </summary>
    Private Sub Serve(web As HttpListener)
        web.BeginGetContext(Sub(ar)
                                Dim c As HttpListenerContext
                                Try
                                    c = web.EndGetContext(ar)
                                Catch
                                    Return
                                End Try
                                Serve(web)
                                ' Callbacks run on pool threads, so the count is raised
                                ' atomically.
                                Threading.Interlocked.Increment(Requests)
                                c.Response.StatusCode = Status
                                ' Any status other than 200 is sent with an empty body.
                                c.Response.ContentLength64 = If(Status = 200, Body.Length, 0)
                                If Status = 200 Then c.Response.OutputStream.Write(Body, 0, Body.Length)
                                c.Response.Close()
                            End Sub, Nothing)
    End Sub

    <Fact>
    Public Sub RemoteHelpDownloadsTheHelperWhenMissingOrOfAnotherSize()
        Dim helper = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(AnyDesk).Assembly.Location), "VzdalenaPomoc.exe")
        ' A nonzero first byte makes Body differ from an all-zero file of the same size.
        Body(0) = 77
        Using web As New HttpListener
            web.Prefixes.Add("http://127.0.0.1:47381/")
            web.Start()
            Serve(web)
            Try
                AnyDesk.Run()
                Assert.Equal(Body, IO.File.ReadAllBytes(helper))
                AnyDesk.Run() ' the same size as online: only the size is asked for
                ' Each Run here adds exactly one request, as the counts 2, 3 and 4 show.
                Assert.Equal(2, Requests)
                IO.File.WriteAllBytes(helper, {1, 2, 3})
                AnyDesk.Run()
                Assert.Equal(Body, IO.File.ReadAllBytes(helper))
                Assert.Equal(3, Requests)

                ' A failed download shows its message, removes the partial file and starts nothing.
                IO.File.Delete(helper)
                ' From here the server answers 404 with no body.
                Status = 404
                Dim told = False
                Answer("MessageBox", Sub(f)
                                         told = True
                                         f.Close()
                                     End Sub)
                AnyDesk.Run()
                Assert.Equal(4, Requests)
                Assert.True(told)
                Assert.False(IO.File.Exists(helper))
            Finally
                IO.File.Delete(helper)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ADownloadThatCannotStartShowsItsMessageAndCloses()
        Dim told = False
        Answer("MessageBox", Sub(f)
                                 told = True
                                 f.Close()
                             End Sub)
        ' The download is given an empty address. The guard closes the dialog after 10 s, so
        ' ShowDialog cannot hang, and Cancel is expected as its result.
        Using dlg As New frmDownloadFile("", IO.Path.Combine(IO.Path.GetTempPath(), "VzdalenaPomoc.exe")), guard As New Timer With {.Interval = 10000}
            AddHandler guard.Tick, Sub() dlg.Close()
            guard.Start()
            Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
        End Using
        Assert.True(told)
    End Sub

End Class
