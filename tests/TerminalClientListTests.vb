Imports System.Windows.Forms
Imports System.Xml.Linq
Imports Infragistics.Win.UltraWinToolbars
Imports Ixleza._7.TerminalClient

' The terminal client's starts, password encoding and its two connection list screens
' (frmWelcome in the main window, ctlConnections in the multi window), each opened as the program
' opens it. The test host's HOME is a folder of its own (Tests.vbproj), so the list file is
' $HOME/ntcconfig.xml. Modal windows the program opens are answered from a timer, as a user would.
Public Class TerminalClientListTests
    Implements IDisposable

    ''' <summary>
    ''' Selects which of the two list screens a test opens, so the theories run the same steps on
    ''' both.
    ''' </summary>
    Public Enum Screen
        Welcome
        Connections
    End Enum

    ''' <summary>
    ''' The list file and every export or import file of these tests sit in this folder, which the
    ''' constructor empties.
    ''' </summary>
    Private Shared ReadOnly Docs As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    Private Shared ReadOnly ListFile As String = IO.Path.Combine(Docs, "ntcconfig.xml")
    ''' <summary>
    ''' Windows and timers that a test creates are collected here and released in Dispose, which
    ''' xUnit calls after each test on its own instance.
    ''' </summary>
    Private ReadOnly windows As New List(Of Form)
    Private ReadOnly timers As New List(Of Timer)

    ''' <summary>
    ''' Runs before each test. It deletes every XML file in the folder, so a test starts with no
    ''' list unless it writes one, and no export from an earlier test remains.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(Docs)
        For Each f In IO.Directory.GetFiles(Docs, "*.xml")
            IO.File.Delete(f)
        Next
    End Sub

    ''' <summary>
    ''' Timers are disposed first, so none of them ticks against a window that is already disposed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        timers.ForEach(Sub(t) t.Dispose())
        windows.ForEach(Sub(w) w.Dispose())
    End Sub

#Region "Helpers"
    ' Writes a list file: one Session per "group|name|server|password".
    Private Shared Sub WriteList(ParamArray sessions() As String)
        WriteTo(ListFile, sessions)
    End Sub

    ''' <summary>
    ''' Each entry is split on "|" into group, name, server and password. The name also serves as
    ''' the ID, so two entries with one name would share an ID. The password is encoded with the
    ''' "NTC" key, which the password test decodes again.
    ''' </summary>
    Private Shared Sub WriteTo(file As String, ParamArray sessions() As String)
        Dim x = <Ixleza.7.TerminalClientConfiguration/>
        For Each s In sessions
            Dim p = s.Split("|"c)
            x.Add(<Session ID=<%= p(1) %> Group=<%= p(0) %> Name=<%= p(1) %> Server=<%= p(2) %> User="u" Pwd=<%= Utils.EnCrypt("NTC", p(3)) %>/>)
        Next
        ' Save overwrites any file already at that path.
        x.Save(file)
    End Sub

    Private Shared Function Names(file As String) As String()
        ' The names are sorted, so comparisons do not depend on the order in which the program
        ' writes sessions.
        Return XDocument.Load(file).Root.Elements("Session").Select(Function(e) e.@Name).OrderBy(Function(n) n).ToArray()
    End Function

    ' The main window of the start and the list screen in it.
    Private Function Open(s As Screen) As Control
        ' Welcome opens the maximized frmSubterminal, which holds frmWelcome as an MDI child.
        ' Connections opens frmTerminalMulti with Vzhled2, where ctlConnections sits on the form
        ' itself.
        Dim main As Form = If(s = Screen.Welcome, New frmSubterminal With {.WindowState = FormWindowState.Maximized},
                              New frmTerminalMulti(frmTerminalMulti.Vzhled.Vzhled2))
        windows.Add(main)
        main.Show()
        ' DoEvents lets loading and layout finish before the screen is looked up.
        Application.DoEvents()
        If s = Screen.Welcome Then Return main.MdiChildren.OfType(Of frmWelcome)().Single()
        Return main.Controls("CtlConnections1")
    End Function

    Private Shared Function Find(Of T As Control)(owner As Control, name As String) As T
        ' Single fails the test when the name is missing or found more than once in the control
        ' tree.
        Return DirectCast(owner.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function List(ui As Control) As ListView
        Return Find(Of ListView)(ui, "lstConnections")
    End Function

    ' What the list shows, group by group: "group: name server state" (group "-" while headers are hidden).
    Private Shared Function Rows(ui As Control) As String()
        Dim lst = List(ui)
        ' Items are ordered by their group's index in lst.Groups, which gives group order. OrderBy
        ' is stable, so items keep their order within a group. For example, the Firma rows come
        ' before Doma when Firma is the first group.
        Return lst.Items.Cast(Of ListViewItem)().OrderBy(Function(i) lst.Groups.IndexOf(i.Group)).
            Select(Function(i) If(lst.ShowGroups, i.Group.Header, "-") & ": " & String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))).ToArray()
    End Function

    Private Shared Sub SelectRow(ui As Control, name As String)
        ' A row's text is the connection name, so the name must be unique in the list.
        List(ui).Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name).Selected = True
        Application.DoEvents()
    End Sub

    ' Clicks the tool with this key where the user finds it: in the screen's toolbars and menus
    ' (opened on the way), else in the list's right-click menu.
    Friend Shared Sub ClickTool(ui As Control, key As String)
        Dim item As ToolStripItem = Nothing
        For Each strip In Descendants(ui).OfType(Of ToolStrip)()
            ' The first match across all tool strips wins; If keeps an item once one is found.
            ' FindTool leaves open the drop-downs that lead to the match.
            item = If(item, FindTool(strip.Items, key))
        Next
        If item Is Nothing Then
            Dim menu = List(ui).ContextMenuStrip
            ' The context menu is shown at the list's top left so that its items are visible when
            ' searched and clicked.
            menu.Show(List(ui), Drawing.Point.Empty)
            item = FindTool(menu.Items, key)
        End If
        ' A disabled tool fails the test, with its key as the message.
        Assert.True(item.Enabled, key)
        ' A window nobody answers within 10 s (an unexpected message) is closed, so the test fails instead of hanging.
        Dim before = Application.OpenForms.Cast(Of Form)().ToList()
        ' PerformClick returns only after any modal window it opens is closed. Meanwhile the modal
        ' loop runs timers: Answer's 50 ms timers reply first, and this guard closes whatever new
        ' window is left after 10 s.
        Using guard As New Timer With {.Interval = 10000}
            AddHandler guard.Tick, Sub() Application.OpenForms.Cast(Of Form)().Except(before).ToList().ForEach(Sub(f) f.Close())
            guard.Start()
            item.PerformClick()
        End Using
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Searches depth first. A tool is recognised by the toolbar tool in its Tag and that tool's
    ''' Key, not by its text.
    ''' </summary>
    Private Shared Function FindTool(items As ToolStripItemCollection, key As String) As ToolStripItem
        For Each i As ToolStripItem In items
            If TypeOf i.Tag Is ToolBase AndAlso DirectCast(i.Tag, ToolBase).Key = key Then Return i
            Dim d = TryCast(i, ToolStripDropDownItem)
            If d IsNot Nothing AndAlso d.HasDropDownItems Then
                ' The drop-down is opened before its items are searched, as a user would open it,
                ' and closed again when the key is not inside.
                d.ShowDropDown()
                Dim found = FindTool(d.DropDownItems, key)
                If found IsNot Nothing Then Return found
                d.HideDropDown()
            End If
        Next
        Return Nothing
    End Function

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        ' Recursively yields every control below c, each parent before its children.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(ch) {ch}.Concat(Descendants(ch)))
    End Function

    ' Answers the next windows the program opens, in turn, each with its action.
    Private Sub Answer(ParamArray acts() As Action(Of Form))
        ' Windows already open at this call are never answered. Each tick takes the first visible
        ' window not yet seen and runs the next action on it. With Answer(Yes, Choose(file)), the
        ' confirmation gets Yes and the following file dialog gets the file.
        Dim seen = Application.OpenForms.Cast(Of Form)().ToList()
        Dim queue As New Queue(Of Action(Of Form))(acts)
        Dim t As New Timer With {.Interval = 50}
        timers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(w) w.Visible AndAlso Not seen.Contains(w))
                               If f Is Nothing Then Return
                               seen.Add(f)
                               ' The timer stops before the last action runs, so no further tick
                               ' can dequeue from the empty queue, even if that action opens
                               ' another loop.
                               If queue.Count = 1 Then t.Stop()
                               queue.Dequeue()(f)
                           End Sub
        t.Start()
    End Sub

    Private Shared Sub Press(f As Form, button As String)
        Descendants(f).OfType(Of Button)().Single(Function(b) b.Text = button).PerformClick()
    End Sub

    ' A file dialog answered with a file name.
    Private Shared Function Choose(file As String) As Action(Of Form)
        Return Sub(f)
                   ' The exact ComboBox type in DropDown style is the file name box; subclasses
                   ' are excluded. "Save As" dialogs are confirmed with Save, and others with
                   ' Open.
                   Descendants(f).OfType(Of ComboBox)().Single(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   Press(f, If(f.Text = "Save As", "Save", "Open"))
               End Sub
    End Function

    Private Shared ReadOnly Yes As Action(Of Form) = Sub(f) Press(f, "Yes")

    ' What the dialog of this tool shows for the row (its text boxes joined by "/"), confirmed with OK.
    Private Function Shown(ui As Control, row As String, key As String, ParamArray boxes() As String) As String
        SelectRow(ui, row)
        Dim text As String = Nothing
        Answer(Sub(f)
                   text = String.Join("/", boxes.Select(Function(b) Find(Of TextBox)(f, b).Text))
                   Press(f, "OK")
               End Sub)
        ClickTool(ui, key)
        Return text
    End Function
#End Region

#Region "Starts and lists"
    <Fact>
    Public Sub StartWithoutArgumentShowsTheListInTheMainWindow()
        WriteList("Firma|Beta|beta.host|x")
        Dim welcome = Open(Screen.Welcome)
        Dim main = welcome.FindForm().MdiParent
        Assert.True(main.IsMdiContainer AndAlso welcome.Visible)
        Assert.Equal({"Firma: Beta beta.host Odpojeno"}, Rows(welcome))
        ' The main window's menu strip shows a "Program" item.
        Assert.Contains("Program", Descendants(welcome).OfType(Of MenuStrip)().Single().Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub MultiOpensTheHomeTabWithTheConnectionsInTheBlueCaptionWindow()
        WriteList("Firma|Beta|beta.host|x")
        Dim multi As New frmTerminalMulti(frmTerminalMulti.Vzhled.Vzhled1)
        windows.Add(multi)
        multi.Show()
        Application.DoEvents()
        ' Vzhled1 shows the blue caption docked at the top and hides the form's own list. The list
        ' appears instead inside the "Home" MDI child.
        Dim caption = multi.Controls.OfType(Of Core.UI.Controls.IMDIFormCaption_Blue)().Single()
        Assert.True(caption.Visible AndAlso caption.Dock = DockStyle.Top)
        Assert.False(multi.Controls("CtlConnections1").Visible)
        Dim home = multi.MdiChildren.OfType(Of frmHome)().Single()
        Assert.Equal("Home", home.Text)
        Assert.Equal({"Firma: Beta beta.host Odpojeno"}, Rows(Find(Of ctlConnections)(home, "CtlConnections1")))
    End Sub

    <Fact>
    Public Sub Multi2DocksTheConnectionsBesideASplitterAndRemembersTheWidth()
        Try
            ' DeleteSetting throws ArgumentException when nothing is stored yet. Clearing the
            ' settings keeps a width from an earlier run out of the check below.
            DeleteSetting("Ixleza.TerminalClient")
        Catch ex As ArgumentException
        End Try
        WriteList("Firma|Beta|beta.host|x")
        Dim panel = Open(Screen.Connections)
        Dim multi = panel.FindForm()
        Dim splitter = Find(Of Splitter)(multi, "IFormSplitter1")
        Assert.True(panel.Visible AndAlso splitter.Visible AndAlso panel.Dock = DockStyle.Left)
        Assert.Equal({"Firma: Beta beta.host Odpojeno"}, Rows(panel))
        ' The width set through the splitter is stored when the window closes. The next window's
        ' panel opens with it.
        splitter.SplitPosition = 333
        multi.Close()
        Assert.Equal(333, Open(Screen.Connections).Width)
    End Sub

    <Fact>
    Public Sub StartupProbesRdpAndReadsAdminModeFromTheConfigFile()
        ' The probe of the start: were it to fail, the start would show the RDP-10 message and end.
        Using probe As New frmTestRDP
        End Using
        ' The start then reads AdminMode from the config file (the tests' sets True) and, given no
        ' command line at all, stops where it reads the command line, before opening a window.
        Dim app = GetType(frmSubterminal).Assembly.GetType("Ixleza._7.TerminalClient.My.MyApplication")
        Dim startup = app.GetMethod("MyApplication_Startup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim adminMode = app.Assembly.GetType("Ixleza._7.TerminalClient.GlobalSettings").GetField("AdminMode")
        ' AdminMode is reset first, so True afterwards shows that the start set it.
        adminMode.SetValue(Nothing, False)
        Dim ex = Assert.Throws(Of Reflection.TargetInvocationException)(
            Sub() startup.Invoke(Activator.CreateInstance(app), {Nothing, New ApplicationServices.StartupEventArgs(Nothing)}))
        Assert.IsType(Of NullReferenceException)(ex.InnerException)
        ' TargetSite shows that the exception comes from the startup handler itself and not from
        ' code it calls.
        Assert.Same(startup, ex.InnerException.TargetSite)
        Assert.True(CBool(adminMode.GetValue(Nothing)))
    End Sub

    <Theory, InlineData(Screen.Welcome, 0), InlineData(Screen.Connections, 1)>
    Public Sub ListIsGroupedSortedAndSearched(s As Screen, foundByServer As Integer)
        WriteList("Firma|Zeta|z.host|x", "Doma|Gama|g.host|x", "Firma|Alfa|a.host|x")
        Dim ui = Open(s)
        ' Groups follow the order of their first entry in the file. Names are sorted within a
        ' group: Alfa before Zeta.
        Assert.Equal({"Firma: Alfa a.host Odpojeno", "Firma: Zeta z.host Odpojeno", "Doma: Gama g.host Odpojeno"}, Rows(ui))
        Dim search = Find(Of TextBox)(ui, "txtSearch")
        search.Text = "ZE"
        ' The search ignores case, and while it filters, group headers are hidden.
        Assert.Equal({"-: Zeta z.host Odpojeno"}, Rows(ui))
        search.Text = "g.host"
        Assert.Equal(foundByServer, Rows(ui).Length)
        ' The only visible button inside the search box clears it, and the full list returns.
        Descendants(search).OfType(Of Button)().Single(Function(b) b.Visible).PerformClick()
        Assert.Equal("", search.Text)
        Assert.Equal(3, Rows(ui).Length)
    End Sub

    <Theory, InlineData(Screen.Welcome), InlineData(Screen.Connections)>
    Public Sub AddSavesEveryFieldOnOkAndNothingOnStorno(s As Screen)
        Dim ui = Open(s)
        Answer(Sub(f)
                   Find(Of TextBox)(f, "txtSkupina").Text = "Firma"
                   Find(Of TextBox)(f, "txtNazev").Text = "Nový"
                   Find(Of TextBox)(f, "txtServer").Text = "n.host"
                   Find(Of TextBox)(f, "txtJmeno").Text = "jan"
                   Find(Of TextBox)(f, "txtHeslo").Text = "h"
                   Find(Of TextBox)(f, "txtGateWay").Text = "gw"
                   Find(Of CheckBox)(f, "chkIxlezaSSL").Checked = True
                   Find(Of TrackBar)(f, "tbPallete").Value = 2
                   Find(Of CheckBox)(f, "chkConnectDrives").Checked = False
                   For Each box In {"chkConnectPrinters", "chkConsole", "chkSmartSize"}
                       Find(Of CheckBox)(f, box).Checked = True
                   Next
                   Press(f, "OK")
               End Sub)
        ClickTool(ui, "Add")
        Assert.Equal({"Firma: Nový n.host Odpojeno"}, Rows(ui))
        Dim saved = XDocument.Load(ListFile).Root.Element("Session")
        ' SSL on stores port 53389. Slider position 2 is stored as ColorPallete 16. The unchecked
        ' drives box is stored as False.
        Assert.Equal({"Firma", "Nový", "n.host", "jan", "53389", "False", "True", "16", "True", "True", "gw", "True"},
                     {"Group", "Name", "Server", "User", "Port", "Drives", "Printers", "ColorPallete", "ConsoleUser", "SmartSize", "Gateway", "UseIxlezaSSL"}.Select(Function(a) saved.Attribute(a).Value))
        ' The file text is kept to show that Storno writes nothing.
        Dim before = IO.File.ReadAllText(ListFile)
        Answer(Sub(f)
                   Find(Of TextBox)(f, "txtNazev").Text = "Jiný"
                   Press(f, "Storno")
               End Sub)
        ClickTool(ui, "Add")
        Assert.Equal({"Firma: Nový n.host Odpojeno"}, Rows(ui))
        Assert.Equal(before, IO.File.ReadAllText(ListFile))
    End Sub

    <Theory, InlineData(Screen.Welcome), InlineData(Screen.Connections)>
    Public Sub EditAndDeleteAfterConfirmationChangeTheListAndTheFile(s As Screen)
        WriteList("Firma|Alfa|a.host|x", "Firma|Beta|b.host|x")
        Dim ui = Open(s)
        SelectRow(ui, "Alfa")
        Answer(Sub(f)
                   Find(Of TextBox)(f, "txtSkupina").Text = "Doma"
                   Find(Of TextBox)(f, "txtServer").Text = "a2.host"
                   Press(f, "OK")
               End Sub)
        ClickTool(ui, "Edit")
        ' Changing the group moves Alfa to Doma, which comes after Firma.
        Assert.Equal({"Firma: Beta b.host Odpojeno", "Doma: Alfa a2.host Odpojeno"}, Rows(ui))
        Assert.Equal("a2.host", XDocument.Load(ListFile).Root.Elements("Session").Single(Function(e) e.@Name = "Alfa").@Server)
        SelectRow(ui, "Beta")
        ' No keeps the row. Yes on the next Delete removes it from the list and the file.
        Answer(Sub(f) Press(f, "No"))
        ClickTool(ui, "Delete")
        Assert.Equal(2, Rows(ui).Length)
        Answer(Yes)
        ClickTool(ui, "Delete")
        Assert.Equal({"Doma: Alfa a2.host Odpojeno"}, Rows(ui))
        Assert.Equal({"Alfa"}, Names(ListFile))
    End Sub

    <Fact>
    Public Sub CopyAddsTheSelectedConnectionAsKopie()
        WriteList("Firma|Alfa|a.host|tajné")
        Dim ui = Open(Screen.Connections)
        ' The copy dialog opens with the name plus " - kopie" and the same password. OK adds the
        ' copy under a new ID.
        Assert.Equal("Alfa - kopie/tajné", Shown(ui, "Alfa", "Copy", "txtNazev", "txtHeslo"))
        Assert.Equal({"Firma: Alfa a.host Odpojeno", "Firma: Alfa - kopie a.host Odpojeno"}, Rows(ui))
        Dim ids = XDocument.Load(ListFile).Root.Elements("Session").Select(Function(e) e.@ID).Distinct()
        Assert.Equal(2, ids.Count())
    End Sub

    <Theory, InlineData(Screen.Welcome), InlineData(Screen.Connections)>
    Public Sub ExportToAChosenFileAndImportReplacingListAndFile(s As Screen)
        WriteList("Firma|Alfa|a.host|x", "Firma|Beta|b.host|x")
        Dim ui = Open(s)
        Dim exported = IO.Path.Combine(Docs, "export.xml")
        Answer(Choose(exported))
        ClickTool(ui, "Export")
        Assert.Equal({"Alfa", "Beta"}, Names(exported))
        Dim imported = IO.Path.Combine(Docs, "import.xml")
        WriteTo(imported, "Doma|Gama|g.host|x")
        ' Import first asks for confirmation and then for the file. The imported sessions replace
        ' the list and the list file.
        Answer(Yes, Choose(imported))
        ClickTool(ui, "Import")
        Assert.Equal({"Doma: Gama g.host Odpojeno"}, Rows(ui))
        Assert.Equal({"Gama"}, Names(ListFile))
    End Sub

    <Theory, InlineData(Screen.Welcome), InlineData(Screen.Connections)>
    Public Sub ImportOfAFileThatIsNoConnectionListKeepsListAndFile(s As Screen)
        WriteList("Firma|Alfa|a.host|x", "Firma|Beta|b.host|x")
        Dim ui = Open(s)
        Dim other = IO.Path.Combine(Docs, "other.xml")
        IO.File.WriteAllText(other, "<Settings/>")
        ' After the file is chosen, the program reports with a window answered by OK. Rows and
        ' file stay as they were.
        Answer(Yes, Choose(other), Sub(f) Press(f, "OK"))
        ClickTool(ui, "Import")
        Assert.Equal({"Firma: Alfa a.host Odpojeno", "Firma: Beta b.host Odpojeno"}, Rows(ui))
        Assert.Equal({"Alfa", "Beta"}, Names(ListFile))
    End Sub

    <Fact>
    Public Sub PasswordsAreStoredEncodedAndReadBackByBothScreens()
        Dim pwd = "Tajné heslo+1"
        WriteList("Firma|Alfa|a.host|" & pwd)
        ' Each Edit confirmed with OK saves the file again, so the second Welcome reads what
        ' Connections wrote.
        For Each s In {Screen.Welcome, Screen.Connections, Screen.Welcome}
            Assert.Equal(pwd, Shown(Open(s), "Alfa", "Edit", "txtHeslo"))
            Dim stored = XDocument.Load(ListFile).Root.Element("Session").@Pwd
            ' The stored text does not contain the plain password, yet it decodes back to it with
            ' the "NTC" key.
            Assert.DoesNotContain("heslo", stored)
            Assert.Equal(pwd, Utils.DeCrypt("NTC", stored))
        Next
    End Sub
#End Region

#Region "Rules"
    <Fact>
    Public Sub ConnectionDialog_SslSwapsTheDefaultPort_MultiMonitorNeedsFullScreen_SliderShowsBits()
        Using f As New frmConnection(New TerminalConnectionSetting)
            Dim port = Find(Of TextBox)(f, "txtPort"), ssl = Find(Of CheckBox)(f, "chkIxlezaSSL")
            ssl.Checked = True
            Assert.Equal("53389", port.Text)
            ssl.Checked = False
            Assert.Equal("3389", port.Text)
            ' A port the user typed stays when SSL is switched on; only the default port changes
            ' with SSL.
            port.Text = "4000"
            ssl.Checked = True
            Assert.Equal("4000", port.Text)
            Dim full = Find(Of CheckBox)(f, "chkFullScreen"), multi = Find(Of CheckBox)(f, "chkMultiMon")
            ' Multi-monitor can be chosen only while full screen is checked.
            Assert.False(multi.Enabled)
            full.Checked = True
            Assert.True(multi.Enabled)
            ' Position 4 reads as 32 bit on the label.
            Find(Of TrackBar)(f, "tbPallete").Value = 4
            Assert.Equal("32 bit", Find(Of Control)(f, "lblPalleteInfo").Text)
        End Using
    End Sub
#End Region

End Class
