Imports System.Windows.Forms
Imports Core.UI.Controls
Imports Core.UI.Controls.Licencing
Imports Core.UI.Culture

' A window as a program derives it from IForm; Press hands it a key as the keyboard does: the
' message filters (tool shortcuts) first, then the form.
Public Class ControlsTestForm
    Inherits IForm
    Public WithEvents Tools As IToolbar
    ''' <summary>
    ''' Name feeds the translation file that the translator test expects,
    ''' Translator.Tests.frmTest.xml, so changing it breaks that assertion.
    ''' </summary>
    Public Sub New(ParamArray children() As Control)
        Name = "frmTest" : Text = "Zakázka"
        Controls.AddRange(children)
    End Sub
    Public Sub Press(k As Keys)
        ' Builds a WM_KEYDOWN (0x100) with the key as wParam and no lParam. Reading Handle creates
        ' the window if Open has not run yet.
        Dim m = Message.Create(Handle, &H100, New IntPtr(k), IntPtr.Zero)
        ' FilterMessage runs the registered message filters first. If one consumes the key, the
        ' form never sees it. Only the key-down stage is raised, with no KeyPress or KeyUp.
        If Not Application.FilterMessage(m) Then OnKeyDown(New KeyEventArgs(k))
    End Sub
    Public Function Open() As ControlsTestForm
        ' DoEvents drains the messages queued by Show, so load and shown handlers have run before
        ' the test asserts.
        Show() : Application.DoEvents() : Return Me
    End Function
End Class

' Puts back what the library keeps per process and removes the LT folder TSaver writes beside
' Core.UI.Controls.dll (its My.Application.Info.DirectoryPath in a test run).
Public MustInherit Class ControlsTestBase
    Implements IDisposable
    ''' <summary>
    ''' Shared, so it is resolved once from the folder of the assembly that holds TSaver; Dispose
    ''' deletes this folder.
    ''' </summary>
    Protected Shared ReadOnly LT As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(TSaver).Assembly.Location), "LT")
    ''' <summary>
    ''' Taken when the instance is built. xUnit builds one instance per test, so each test restores
    ''' the culture it started with.
    ''' </summary>
    Private ReadOnly culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ''' <summary>
    ''' xUnit calls this after every test. It puts TSaver's language and mode, the licence level,
    ''' the culture and the main window back to the values the tests start from, so a test that
    ''' switches any of them cannot affect the next one.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        TSaver.ActiveLanguage = Languages.cs
        TSaver.EnableTranslationMode = TSaver.TranslatorMode._Translate
        Licencing.LicenceLevel = LicenceLevels.Enterprise
        Threading.Thread.CurrentThread.CurrentCulture = culture
        Core.UI.Controls.UI.MDIForm = Nothing
        ' Removes the translations saved by SaveObjectOnDemand or the translator dialog, so no
        ' later test reads them.
        If IO.Directory.Exists(LT) Then IO.Directory.Delete(LT, True)
    End Sub

    ' Raises a protected On... method of a control as the mouse or keyboard would.
    Protected Shared Sub Raise(c As Control, method As String, e As EventArgs)
        ' Looks the method up on Control, not on c's own type, so overrides in derived controls
        ' still run through virtual dispatch. A misspelt name makes GetMethod return Nothing and
        ' the Invoke fail.
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub
    Protected Shared Sub Click(c As Control)
        ' One left-button click at (2, 2) with no wheel delta. Only OnMouseClick runs, not
        ' OnClick.
        Raise(c, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
    End Sub

    ''' <summary>
    ''' Depth-first, each child's text before its descendants', without the root's own text. A panel
    ''' holding a label gives {panel text, label text}.
    ''' </summary>
    Protected Shared Function Texts(c As Control) As List(Of String)
        Dim all As New List(Of String)
        For Each child As Control In c.Controls
            all.Add(child.Text) : all.AddRange(Texts(child))
        Next
        Return all
    End Function

    Protected Shared Function Find(Of T As Control)(owner As Control, name As String) As T
        ' Searches all descendants. Single throws when the name is missing or shared, so a test
        ' fails on the lookup rather than on a later assertion.
        Return DirectCast(owner.Controls.Find(name, True).Single(), T)
    End Function
End Class

' What Core.UI.Controls offers, each part through the library's classes as a program joins them.
Public Class ControlsTests
    Inherits ControlsTestBase

    ''' <summary>
    ''' The caption label becomes the reported field name. The edit happens after Open, so the
    ''' tracked item holds the text at opening as its original value.
    ''' </summary>
    <Fact>
    Public Sub CtrlSConfirmsTheFormAndReportsItsEditedFields()
        Dim caption As New ILabel With {.Name = "lblName", .Text = "Jméno"}
        Dim name As New ITextEditor With {.Name = "txtName", .Text = "Jan", .ICSEnabled = True, .ICSCaptionControl = caption}
        Dim tracked As List(Of IForm.ICSTrackListItem) = Nothing, id As Integer
        ' The handler has eight parameters; only the form ID and the list of tracked items are
        ' kept.
        Dim h As EventManager.OnICSChangeTrackedEventHandler = Sub(i, p, s, r, n, d, l, m)
                                                                    id = i : tracked = l
                                                                End Sub
        ' The event source is a shared instance. The Finally block removes the handler so later
        ' tests do not fill these locals.
        AddHandler EventManager.Instance.OnICSChangeTracked, h
        Try
            Using f As New ControlsTestForm(caption, name, New IFormHeader) With {.ICSAutoTrack = True, .ID = 7}
                ' The form's own settings dialog, so that a settings window taking Ctrl+S fails the test instead of waiting.
                AddHandler f.Configure, Sub(ByRef custom As Boolean) custom = True
                f.Open()
                name.Text = "Petr"
                ' Keys.Control is a modifier flag, so Or gives the Ctrl+S key data that the form's
                ' shortcut filter sees.
                f.Press(Keys.Control Or Keys.S)
                Assert.Equal(DialogResult.OK, f.DialogResult)
                Assert.False(f.Visible)
            End Using
        Finally
            RemoveHandler EventManager.Instance.OnICSChangeTracked, h
        End Try
        ' Checked after the form is disposed: the event must already have fired during Ctrl+S.
        Assert.Equal(7, id)
        Dim item = Assert.Single(tracked)
        Assert.Equal({"Jméno", "Jan", "Petr", "txtName"}, {item.FieldName, item.FieldOriginalValue, item.FieldNewValue, item.ControlName})
    End Sub

    <Fact>
    Public Sub TranslatorDialogStoresTextsThatFollowTheLanguage()
        Dim lbl As New ILabel With {.Name = "lblName", .Text = "Jméno"}
        Using f As New ControlsTestForm(lbl)
            f.Open()
            ' The dialog gets the control, the property key "text" and the current value.
            Using t As New frmTranslator(lbl, "text", "Jméno")
                t.Show()
                Dim rows = Find(Of Infragistics.Win.UltraWinGrid.UltraGrid)(t, "IxleZaGrid1").Rows
                ' One row fewer than the supported languages.
                Assert.Equal(Core.UI.Culture.UI.SupportedLanguages.Count - 1, rows.Count)
                ' Single fails unless exactly one row is for "de".
                rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow).Single(Function(r) r.Cells("LangName").Value = "de").Cells("Text").Value = "Vorname"
                ' The result is set to OK before Close, so the dialog stores the edited rows
                ' instead of discarding them.
                t.DialogResult = DialogResult.OK
                t.Close()
            End Using
            Assert.True(IO.File.Exists(IO.Path.Combine(LT, "Translator.Tests.frmTest.xml")))
            ' Switching the active language retranslates live controls. Switching back restores
            ' the text from before the translation.
            TSaver.ActiveLanguage = Languages.de
            Assert.Equal("Vorname", lbl.Text)
            TSaver.ActiveLanguage = Languages.cs
            Assert.Equal("Jméno", lbl.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MainWindowOpensFormsInsideBelowItsCaption()
        Using mdi As New IMDIForm With {.IsMdiContainer = True}
            Dim caption As New IMDIFormCaption_Blue With {.Dock = DockStyle.Top}
            Dim status As New IMDIFormStatusBar With {.Dock = DockStyle.Bottom}
            mdi.Controls.AddRange({caption, status})
            mdi.Show()
            ' Asserted after Show, when docking has laid out the caption, so child windows start
            ' below it rather than at the client origin.
            Assert.Equal(New Drawing.Point(0, 30), mdi.MDIChildLocation)
            Using child As New ControlsTestForm
                mdi.ChildManager.ShowFormInMDI(child)
                Assert.Same(mdi, child.MdiParent)
                Assert.Contains(child, mdi.ChildManager.MDIChildForms)
            End Using
        End Using
    End Sub

    ' Shows the main window with the tab controller on its left, as a program lays it out.
    Private Shared Function ShownWithTabController(mdi As IMDIForm) As IMDITabsControler
        ' The tabbed manager is attached to the main window; the controller reads child windows
        ' through it.
        Dim tabs As New Infragistics.Win.UltraWinTabbedMdi.UltraTabbedMdiManager With {.MdiParent = mdi}
        ' Assigns the return value through the function's name, which then serves as a local in
        ' the next two lines.
        ShownWithTabController = New IMDITabsControler With {.Dock = DockStyle.Left, .Width = 250, .MDIController = tabs}
        mdi.Controls.Add(ShownWithTabController)
        mdi.Show()
    End Function

    <Fact>
    Public Sub TabControllerKeepsAGroupWhoseFormRefusedToCloseAndClosesItNextTime()
        Using mdi As New IMDIForm With {.IsMdiContainer = True}
            Dim controler = ShownWithTabController(mdi)
            Dim first As New ControlsTestForm With {.MdiParent = mdi}, second As New ControlsTestForm With {.MdiParent = mdi}
            Dim asked = 0
            ' Refuses the first close only, so a tab that asks again does not wait for ever.
            AddHandler second.FormClosing, Sub(s, e)
                                               asked += 1
                                               ' Parses as Cancel = (asked = 1): the first request
                                               ' is refused and every later one allowed.
                                               e.Cancel = asked = 1
                                           End Sub
            ' The pumped messages let the controller build its group for both children.
            first.Show() : second.Show() : Application.DoEvents()
            ' The item lies two panel levels below the controller; Single also proves both forms
            ' share one group.
            Dim group = controler.Controls.OfType(Of Panel).SelectMany(Function(p) p.Controls.OfType(Of Panel)).SelectMany(Function(p) p.Controls.OfType(Of IMDITabsControlerItem)).Single()
            Dim closeGroup = Sub()
                                 ' A press 15 px from the item's right edge at height 18, followed
                                 ' by a click, is how the test closes the whole group.
                                 Raise(group, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, group.Width - 15, 18, 0))
                                 Raise(group, "OnClick", EventArgs.Empty)
                             End Sub
            closeGroup()
            Assert.Equal({True, False, 1}, {first.IsDisposed, second.IsDisposed, asked})
            ' After the refusal the group keeps only the form that stayed open.
            Assert.Equal({second}, group.Forms)
            closeGroup()
            Assert.Equal({True, True, 2}, {second.IsDisposed, group.IsDisposed, asked})
        End Using
    End Sub

    <Fact>
    Public Sub TabControllerKeepsTheEntryOfACloseItsSubscriberCancelled()
        Using mdi As New IMDIForm With {.IsMdiContainer = True}
            Dim controler = ShownWithTabController(mdi)
            Dim child As New ControlsTestForm With {.MdiParent = mdi}
            ' A subscriber that cancels every tab close; the test expects the form to survive and
            ' its tab to remain.
            Dim refuse As IMDITabsControler.TabClosingEventHandler = Sub(s, e) e.Cancel = True
            AddHandler controler.TabClosing, refuse
            child.Show() : Application.DoEvents()
            child.Close() : Application.DoEvents()
            RemoveHandler controler.TabClosing, refuse
            Assert.Equal({False, 1}, {child.IsDisposed, controler.TabsCount})
        End Using
    End Sub

    <Fact>
    Public Sub TabControllerListsPlainFormsBesideIFormsAndSwitchesBetweenThem()
        Using mdi As New IMDIForm With {.IsMdiContainer = True}
            Dim controler = ShownWithTabController(mdi)
            Dim plain As New Form With {.MdiParent = mdi, .Text = "Poznámky"}, own As New ControlsTestForm With {.MdiParent = mdi}
            ' plain is activated after own is shown, so the active child is the plain form, not
            ' the last one opened.
            plain.Show() : own.Show() : plain.Activate() : Application.DoEvents()
            Assert.Equal(2, controler.TabsCount)
            Assert.Same(plain, mdi.ActiveMdiChild)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheCaptionMaximisesTheWindow()
        Using mdi As New IMDIForm
            Dim caption As New IMDIFormCaption_Blue With {.Dock = DockStyle.Top}
            mdi.Controls.Add(caption)
            ' Reading Handle creates the main window before any message reaches its caption.
            Dim window = mdi.Handle
            ' A double-click as the mouse gives it to the caption: down, up, double-click, up.
            Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            For Each m In {&H201, &H202, &H203, &H202}
                ' Down, up, double-click and up are 0x201, 0x202, 0x203 and 0x202. wParam 1 marks
                ' the left button, and lParam packs y = 10 in the high word and x = 400 in the low
                ' word.
                wndProc.Invoke(caption, {Message.Create(caption.Handle, m, New IntPtr(1), New IntPtr(10 << 16 Or 400))})
            Next
            Assert.Equal(FormWindowState.Maximized, mdi.WindowState)
        End Using
    End Sub

    <Fact>
    Public Sub ResourceGaugeSamplesAgainWhenStartedRightAfterStopped()
        Using gauge As New IMDIResourceProgress
            ' Pumps messages until a sample arrives or the time runs out, and reports which came
            ' first.
            Dim sampled = Function(seconds As Double)
                              Dim until = Date.Now.AddSeconds(seconds)
                              Do Until IMDIResourceProgress.Info IsNot Nothing OrElse Date.Now > until
                                  Application.DoEvents() : Threading.Thread.Sleep(10)
                              Loop
                              Return IMDIResourceProgress.Info IsNot Nothing
                          End Function
            ' Info is shared, so it is cleared first; only a fresh sample can set it again.
            IMDIResourceProgress.Info = Nothing
            gauge.Started()
            Assert.True(sampled(5))
            ' Stop followed at once by Start is the case under test.
            gauge.Stopped()
            gauge.Started()
            ' The stopped run ends within its 500 ms cycle; the gauge, started again, goes on sampling.
            Threading.Thread.Sleep(1000) : Application.DoEvents()
            ' Cleared after the wait, so a sample written before it does not count; only the
            ' restarted run can set it within 3 s.
            IMDIResourceProgress.Info = Nothing
            Assert.True(sampled(3))
            gauge.Stopped()
        End Using
    End Sub

    <Fact>
    Public Sub F1ShowsTheShortcutsOfTheFormAndEscClosesThem()
        Using f As New ControlsTestForm(New IFormHeader)
            f.Open()
            f.Press(Keys.F1)
            Dim overview = Assert.IsType(Of IFormShortcutOverview)(Assert.Single(f.ChildManager.ChildForms))
            Assert.True(overview.Visible)
            Assert.Contains("Ctrl + F", Texts(overview))
            Raise(overview, "OnKeyDown", New KeyEventArgs(Keys.Escape))
            Assert.Equal(DialogResult.Cancel, overview.DialogResult)
            Assert.Empty(f.ChildManager.ChildForms)
        End Using
    End Sub

    <Fact>
    Public Sub SearchHeaderBuildsTheWhereOfTheSavedConfiguration()
        Dim header As New IFormHeaderWithSearch With {.ViewToolBox = True}
        header.AddSearchCol("Název", "Name")
        header.AddSearchCol("Kód", "p.Code")
        Dim h As EventManager.OnMainBarConfigurationLoadEventHandler =
            Sub(c, ByRef cfg) ' as the program hands back what it stored
                ' Name is 0 and pCode is 1, and the expected query searches only p.Code.
                cfg.XML = "<Configuration DefaultSearchOptions=""2""><TextSearchColumns Name=""0"" pCode=""1""/></Configuration>"
                cfg.IsValid = True
            End Sub
        AddHandler EventManager.Instance.OnMainBarConfigurationLoad, h
        Try
            Using f As New ControlsTestForm(header)
                f.Open()
                ' The apostrophe appears doubled in the LIKE pattern below.
                header.SearchText = "O'Neil"
                ' Compared as an exact string, spacing included. The given query is wrapped as the
                ' derived table DTBL.
                Assert.Equal("SELECT * FROM (SELECT * FROM P) DTBL WHERE  ( p.Code like '%O''Neil%'   )", header.SQL_GetTextQry("SELECT * FROM P"))
            End Using
        Finally
            RemoveHandler EventManager.Instance.OnMainBarConfigurationLoad, h
        End Try
    End Sub

    <Fact>
    Public Sub SearchHistoryIsListedOnTheWindowsThread()
        Dim asked = 0
        Dim h As EventManager.OnHistoryLoadEventHandler =
            Sub(c, ByRef history) history.Add(New IFormMainBarSearchHistoryItem(1, "Novák " & Threading.Interlocked.Increment(asked), Now))
        AddHandler EventManager.Instance.OnHistoryLoad, h
        Try
            Dim toolbox As New IFormMainBarToolbox
            Using f As New ControlsTestForm(toolbox)
                f.Open()
                ' The list lives inside a non-public property, read through reflection.
                Dim list = Find(Of IListView)(DirectCast(GetType(IFormMainBarToolbox).GetProperty("Lst", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(toolbox), Control), "IListView1")
                Dim shown = Function() list.Items.Cast(Of Infragistics.Win.UltraWinListView.UltraListViewItem)().Select(Function(i) CStr(i.Value)).FirstOrDefault()
                ' Translate causes another history load; the test waits for the second call.
                toolbox.Translate()
                ' Waits up to 5 s for that call, then sleeps without pumping messages, so nothing
                ' queued for the window can run yet.
                Threading.SpinWait.SpinUntil(Function() asked = 2, 5000) : Threading.Thread.Sleep(300)
                Assert.NotEqual("Novák 2", shown()) ' the worker waits for the window's thread
                Dim until = Now.AddSeconds(5)
                ' Pumping messages lets the worker's update reach the list.
                Do While shown() <> "Novák 2" AndAlso Now < until : Application.DoEvents() : Loop
                Assert.Equal("Novák 2", shown())
            End Using
        Finally
            RemoveHandler EventManager.Instance.OnHistoryLoad, h
        End Try
    End Sub

    <Fact>
    Public Sub EditorsTranslateTheirTextsWithTheLanguage()
        Dim search As New ITextEditor With {.Name = "txtSearch", .NullText = "Hledat"}
        Dim active As New IStandardCheckBox With {.Name = "chkActive", .Text = "Aktivní"}
        Using f As New ControlsTestForm(search, active)
            f.Open()
            ' Stores German texts under property keys; "nulltext" targets the editor's
            ' placeholder, not its Text.
            TSaver.SaveObjectOnDemand(search, "nulltext", "Suchen", Languages.de)
            TSaver.SaveObjectOnDemand(active, "text", "Aktiv", Languages.de)
            TSaver.ActiveLanguage = Languages.de
            Assert.Equal({"Suchen", "Aktiv"}, {search.NullText, active.Text})
            TSaver.ActiveLanguage = Languages.cs
            Assert.Equal({"Hledat", "Aktivní"}, {search.NullText, active.Text})
        End Using
    End Sub

    <Fact>
    Public Sub GridTranslatesItsHeadersAndListsItsIDs()
        Dim table As New DataTable
        table.Columns.Add("ID", GetType(Integer)) : table.Columns.Add("Name")
        ' ID 4 appears twice; the expected IDs {4, 9} list it once, in order of first appearance.
        table.Rows.Add(4, "A") : table.Rows.Add(9, "B") : table.Rows.Add(4, "C")
        Dim grid As New IGrid With {.Name = "grd", .Dock = DockStyle.Fill}
        Using f As New ControlsTestForm(grid)
            ' Binding comes before the caption is set, because the column exists only after
            ' binding.
            grid.DataSource = table
            grid.DisplayLayout.Bands(0).Columns("Name").Header.Caption = "Název"
            f.Open()
            ' The key names band 0 and column Name.
            TSaver.SaveObjectOnDemand(grid, "b0gCol_Name", "Bezeichnung", Languages.de)
            TSaver.ActiveLanguage = Languages.de
            Assert.Equal("Bezeichnung", grid.DisplayLayout.Bands(0).Columns("Name").Header.Caption)
            Assert.Equal({4, 9}, grid.IDs)
        End Using
    End Sub

    <Fact>
    Public Sub OptionButtonsKeepOneChoice()
        ' Starts with choice 1. Clicking NButton3 reports 3 and clears the first choice, so only
        ' the third button stays checked.
        Dim opt As New IButtonOption With {.CheckedIndex = 1}
        Dim chosen As Integer
        AddHandler opt.CheckChanged, Sub(i) chosen = i
        Using f As New ControlsTestForm(opt)
            f.Open()
            Raise(Find(Of NButton)(opt, "NButton3"), "OnClick", EventArgs.Empty)
            Assert.Equal(3, chosen)
            Assert.Equal({False, False, True}, {"NButton1", "NButton2", "NButton3"}.Select(Function(n) Find(Of NButton)(opt, n).Checked))
        End Using
    End Sub

    <Fact>
    Public Sub FormToolbarFollowsTheLanguage()
        Using f As New ControlsTestForm
            f.Tools = New IToolbar
            f.Tools.Tools.Add(New Infragistics.Win.UltraWinToolbars.ButtonTool("save"))
            f.Tools.Tools("save").SharedProps.Caption = "Uložit"
            ' Docking the toolbar in the form lets the form's language switch reach the tool
            ' captions.
            f.Tools.DockWithinContainer = f
            f.Open()
            ' The caption is stored against the form under the toolbar key.
            TSaver.SaveObjectOnDemand(f, "IXLEZA_TOOLBAR_Tool_save", "Speichern", Languages.de)
            TSaver.ActiveLanguage = Languages.de
            Assert.Equal("Speichern", f.Tools.Tools("save").SharedProps.Caption)
            TSaver.ActiveLanguage = Languages.cs
            Assert.Equal("Uložit", f.Tools.Tools("save").SharedProps.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub LinkDialogRemembersAcceptedAddresses()
        Dim data = IO.Path.Combine(IO.Path.GetTempPath(), "tests001-" & Guid.NewGuid().ToString("N"))
        ' The variable is saved, pointed at a fresh temporary folder and restored in Finally.
        Dim saved = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", data) ' where the settings store writes
        Try
            ' Seeds one earlier address, so the test shows the accepted one being appended.
            HTMLEditorSettings.Default.LinkDialogURLs = "http://a.example/"
            Using d As New frmEditLink("http://b.example/x")
                d.Show()
                Click(Find(Of IFormDialogPanel)(d, "IFormDialogPanel1").Accept)
                Assert.True(d.Accepted)
                Assert.Equal("http://b.example/x", d.URL)
            End Using
            ' Addresses are kept newline-separated, oldest first.
            Assert.Equal("http://a.example/" & vbLf & "http://b.example/x", HTMLEditorSettings.Default.LinkDialogURLs)
        Finally
            ' Emptied and saved, so the store outlives the test holding no addresses.
            HTMLEditorSettings.Default.LinkDialogURLs = ""
            HTMLEditorSettings.Default.Save()
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved)
            If IO.Directory.Exists(data) Then IO.Directory.Delete(data, True)
        End Try
    End Sub

    <Fact>
    Public Sub ControlsAboveTheLicenceLevelHideThemselves()
        ' Set for the whole process; Dispose sets it back to Enterprise.
        Licencing.LicenceLevel = LicenceLevels.Evoin
        Dim lite As New ITextEditor With {.LicenceLevel = LicenceLevels.Lite}
        Dim enterprise As New ILabel With {.LicenceLevel = LicenceLevels.Enterprise}
        Dim liteOnly As New IFormButton With {.LicencesAllowed = New List(Of LicenceLevels) From {LicenceLevels.Lite}}
        Dim free As New IFormButton With {.LicenceLevel = LicenceLevels.Enterprise, .LicencesAllowed = New List(Of LicenceLevels) From {LicenceLevels._independent}}
        Using f As New ControlsTestForm(lite, enterprise, liteOnly, free)
            f.Open()
            ' The program cannot show a hidden control again.
            enterprise.Visible = True
            liteOnly.Visible = True
            ' Expected: the Lite editor stays visible, the Enterprise label and the Lite-only
            ' button stay hidden, and the button whose allowed list holds _independent shows
            ' despite its Enterprise level.
            Assert.Equal({True, False, False, True}, {lite.Visible, enterprise.Visible, liteOnly.Visible, free.Visible})
        End Using
    End Sub
End Class
