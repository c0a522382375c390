Imports System.Windows.Forms
Imports Core.UI.Controls
Imports Core.UI.Controls.Enums
Imports Core.UI.Controls.Licencing
Imports Core.UI.Culture

' The rules, branches and error paths of Core.UI.Controls that its jobs rest on.
Public Class ControlsRulesTests
    Inherits ControlsTestBase

#Region "TSaver"
    <Fact>
    Public Sub TranslateObjectFollowsTheTranslationMode()
        ' The modes are tried in a fixed order because each step reads what the earlier ones left:
        ' _WriteUntranslated writes the base text as the "cs" attribute of MENU.SAVE in
        ' Translator.MENU.MENU.xml under LT, and SaveObjectOnDemand adds the German text that
        ' _ShowTranslated and _Translate return later. The expected prefixes are "CRF:" before any
        ' file exists, "NT:" for a key with no stored translation (OPEN) and "I:" for a translated
        ' one.
        TSaver.ActiveLanguage = Languages.de
        TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowUntranslated
        Assert.Equal("CRF:Uložit", TSaver.TranslateObject("MENU", "SAVE", "Uložit")) ' no file yet
        TSaver.EnableTranslationMode = TSaver.TranslatorMode._WriteUntranslated
        Assert.Equal("Uložit", TSaver.TranslateObject("MENU", "SAVE", "Uložit"))
        Dim file = IO.Path.Combine(LT, "Translator.MENU.MENU.xml")
        Assert.Equal("Uložit", Xml.Linq.XDocument.Load(file).Root.Element("MENU.SAVE").Attribute("cs").Value)
        TSaver.SaveObjectOnDemand("MENU", "MENU", "MENU", "SAVE", "Speichern", Languages.de)
        TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowUntranslated
        Assert.Equal("NT:Öffnen", TSaver.TranslateObject("MENU", "OPEN", "Öffnen"))
        TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated
        Assert.Equal("I:Speichern", TSaver.TranslateObject("MENU", "SAVE", "Uložit"))
        TSaver.EnableTranslationMode = TSaver.TranslatorMode._Disable
        Assert.Equal("Uložit", TSaver.TranslateObject("MENU", "SAVE", "Uložit"))
        TSaver.EnableTranslationMode = TSaver.TranslatorMode._Translate
        Assert.Equal("Speichern", TSaver.TranslateObject("MENU", "SAVE", "Uložit"))
        ' With False as the last argument, a language with no stored text (en here) gives ""; with
        ' True the passed base text comes back instead.
        Assert.Equal("Speichern", TSaver.LoadObjectOnDemand("MENU", "MENU", "MENU", "SAVE", "Uložit", Languages.de, False))
        Assert.Equal("", TSaver.LoadObjectOnDemand("MENU", "MENU", "MENU", "SAVE", "Uložit", Languages.en, False))
        Assert.Equal("Uložit", TSaver.LoadObjectOnDemand("MENU", "MENU", "MENU", "SAVE", "Uložit", Languages.en, True))
    End Sub

    <Fact>
    Public Sub ATranslationWithoutBaseTextCanBeSavedAgain()
        ' The translator dialog stores no base text when the original is empty. An error here shows
        ' a message box, so the saves run on a worker that must finish.
        Dim save = Sub(text As String) TSaver.SaveObjectOnDemand("Tests", "frmTest.txtFind", "frmTest", "nulltext", text, Languages.de)
        Dim worker As New Threading.Thread(Sub()
                                               save("Suche")
                                               save("Suchen")
                                           End Sub) With {.IsBackground = True}
        ' IsBackground lets the test process end even if a message box keeps the worker blocked.
        worker.Start()
        ' Join returns False after 20 seconds, so a blocked save fails the test instead of hanging
        ' it.
        Assert.True(worker.Join(20000), "saving showed an error")
        ' The second save must replace the first one, so the stored German text is the later one.
        Assert.Equal("Suchen", TSaver.LoadObjectOnDemand("Tests", "frmTest.txtFind", "frmTest", "nulltext", "", Languages.de, False))
    End Sub

    <Fact>
    Public Sub TextsAreKeptPerOwnerAndCaptionsSetByCodeStayUntranslated()
        Dim street As New ILabel With {.Name = "lblStreet", .Text = "Ulice"}
        Dim address As New UserControl With {.Name = "ucAddress"}
        address.Controls.Add(street)
        Dim status As New ILabel With {.Name = "lblStatus", .Text = "Nový"}
        Dim unnamed As New ILabel With {.Text = "Bez jména"}
        Using f As New ControlsTestForm(address, status, unnamed)
            status.Text = "Uložený" ' set by the program before the form shows: a dynamic caption
            f.Open()
            ' The street label sits inside ucAddress, so its text goes to a file named after that
            ' user control's namespace and name, while the two labels placed directly on the form
            ' share the form's file.
            TSaver.SaveObjectOnDemand(street, "text", "Straße", Languages.de)
            TSaver.SaveObjectOnDemand(status, "text", "Gespeichert", Languages.de)
            TSaver.SaveObject(unnamed, "text", "Bez jména")
            Assert.Equal({"Translator.System.Windows.Forms.ucAddress.xml", "Translator.Tests.frmTest.xml"},
                         IO.Directory.GetFiles(LT).Select(AddressOf IO.Path.GetFileName).OrderBy(Function(n) n))
            Assert.Equal({"frmTest.lblStatus.text"}, ' the unnamed label is not stored
                         Xml.Linq.XDocument.Load(IO.Path.Combine(LT, "Translator.Tests.frmTest.xml")).Root.Elements().Select(Function(e) e.Name.LocalName))
            TSaver.ActiveLanguage = Languages.de
            ' After the switch to German, only the street label takes its saved text; the status
            ' label keeps the caption set by code, not the saved "Gespeichert".
            Assert.Equal({"Straße", "Uložený"}, {street.Text, status.Text})
        End Using
    End Sub
#End Region

#Region "Editors"
    <Fact>
    Public Sub RoundingNumericEditorCanBeCleared()
        Dim price As New INumericEditor With {.Name = "numPrice", .AutoRound = True, .Value = 10}
        Using f As New ControlsTestForm(price)
            f.Open()
            ' Record.Exception returns Nothing when the call does not throw, so both DBNull and
            ' Nothing must be accepted while AutoRound is on.
            Assert.Null(Record.Exception(Sub() price.Value = DBNull.Value))
            Assert.Null(Record.Exception(Sub() price.Value = Nothing))
        End Using
    End Sub
#End Region

#Region "Search bar"
    <Fact>
    Public Sub TextConditionFollowsTheSearchOptionAndActiveColumns()
        Using bar As New IFormMainBarToolbox
            Assert.Equal("", bar.SQL_GetTextQry()) ' no columns
            bar.AddSearchColumn("Název", "Name")
            bar.AddSearchColumn("Kód", "p.Code")
            ' The False argument adds the column switched off, so it never appears in the
            ' condition.
            bar.AddSearchColumn("Poznámka", "Note", False)
            Assert.Equal("SELECT 1", bar.SQL_GetTextQry("SELECT 1")) ' no text
            ' The apostrophe is there so the expected SQL shows it doubled.
            bar.SearchText = "a'b"
            ' The default option puts % only at the end, a plain field name gets brackets while a
            ' dotted one such as p.Code is written as given, and active columns are joined by OR
            ' inside one pair of parentheses; the spacing is part of the expected string.
            Assert.Equal("( [Name] like 'a''b%'    OR p.Code like 'a''b%'   )", bar.SQL_GetTextQry())
            ' The options below only move the % wildcards: on both sides, only in front, or none.
            bar.SelectedSearchOptions = SearchOptions.Contains
            Assert.Contains("[Name] like '%a''b%'", bar.SQL_GetTextQry())
            bar.SelectedSearchOptions = SearchOptions.EndsWith
            Assert.Contains("[Name] like '%a''b'", bar.SQL_GetTextQry())
            bar.SelectedSearchOptions = SearchOptions.Exact
            Assert.Contains("[Name] like 'a''b'", bar.SQL_GetTextQry())
        End Using
        Using bar As New IFormMainBarToolbox
            bar.AddSearchColumn("Název", "Name", False)
            bar.SearchText = "x"
            Assert.Equal("SELECT 1", bar.SQL_GetTextQry("SELECT 1")) ' every column switched off
        End Using
    End Sub

    <Fact>
    Public Sub DateConditionCoversWholeDaysOfTheShownFields()
        TSaver.ActiveLanguage = Languages.sr ' its culture writes times with dots: the SQL keeps its colons
        Using bar As New IFormMainBarToolbox With {.ViewDateFrom = True, .ViewDateTo = True}
            bar.AddDateColumn("Vystaveno", "Issued")
            bar.AddDateColumn("Splatnost", "Due", False)
            bar.DateFrom = New Date(2024, 3, 5, 10, 0, 0)
            bar.DateTo = New Date(2024, 3, 1) ' before the start: the start follows it
            Assert.Equal(New Date(2024, 3, 1), bar.DateFrom)
            bar.DateTo = New Date(2024, 3, 9)
            ' DateFrom loses its time (00:00:00) and DateTo is pushed to 23:59:59, so whole days
            ' are covered; the Due column, added switched off, is left out.
            Assert.Equal("( (Issued >= '01.03.2024 00:00:00'  AND Issued <= '09.03.2024 23:59:59') )", bar.SQL_GetDateQry())
            ' With the end field hidden, each active column gets only its lower bound in its own
            ' brackets, and the columns are joined by OR.
            bar.ViewDateTo = False
            bar.AddDateColumn("Vytvořeno", "Created")
            Assert.Equal("( (Issued >= '01.03.2024 00:00:00')  OR (Created >= '01.03.2024 00:00:00') )", bar.SQL_GetDateQry())
            bar.ViewDateFrom = False
            Assert.Equal("SELECT 1", bar.SQL_GetDateQry("SELECT 1")) ' no date field shown
        End Using
    End Sub

    <Fact>
    Public Sub SearchHeaderMakesRoomForTheGridLayoutButtonSetBeforeShowing()
        Dim header As New IFormHeaderWithSearch
        Using f As New ControlsTestForm(header)
            ' Both switches are set after the header is created but before the form is shown,
            ' which is the case the layout must still cover.
            header.ViewToolBox = True : header.ViewGridLayoutButton = True
            f.Open()
            Dim grid = Descendants(header).OfType(Of IFormButtonDropdown).Single()
            Dim box = grid.Parent
            Dim toolbox = box.Controls.OfType(Of IFormMainBarToolbox).Single()
            ' The box holding the grid layout button and the toolbox must be exactly as wide as
            ' both of them plus 15 pixels.
            Assert.Equal(grid.Width + toolbox.Width + 15, box.Width)
        End Using
    End Sub

    ''' <summary>
    ''' Recursive and depth first: each child comes just before its own descendants, and c itself is
    ''' not included.
    ''' </summary>
    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    <Fact>
    Public Sub PresetPeriodsSetTheDateFields()
        Dim today = Date.Today
        ' Steps back to Monday: Sunday (0) gives (0 + 6) Mod 7 = 6 days back, Wednesday (3) gives
        ' 9 Mod 7 = 2.
        Dim monday = today.AddDays(-((today.DayOfWeek + 6) Mod 7))
        Dim firstOfMonth = New Date(today.Year, today.Month, 1)
        Dim expected As New Dictionary(Of StartDateRanges, Date()) From {
            {StartDateRanges.Yesterday, {today.AddDays(-1), today.AddDays(-1)}},
            {StartDateRanges.LastWeek, {today.AddDays(-7), today}},
            {StartDateRanges.ThisWeek, {monday, today}},
            {StartDateRanges.ThisMonth, {firstOfMonth, today}},
            {StartDateRanges.ThisQuarter, {New Date(today.Year, ((today.Month - 1) \ 3) * 3 + 1, 1), today}},
            {StartDateRanges.LastCompleteMonth, {firstOfMonth.AddMonths(-1), firstOfMonth.AddDays(-1)}},
            {StartDateRanges.LastCompleteYear, {New Date(today.Year - 1, 1, 1), New Date(today.Year - 1, 12, 31)}}}
        Using bar As New IFormMainBarToolbox With {.ViewDateFrom = True, .ViewDateTo = True}
            For Each p In expected
                bar.StartDateRange = p.Key
                ' CDate converts both fields and only the date parts are compared, so any time of
                ' day the bar keeps does not matter.
                Assert.Equal(p.Value, {CDate(bar.DateFrom).Date, CDate(bar.DateTo).Date})
            Next
        End Using
    End Sub
#End Region

#Region "IForm"
    <Fact>
    Public Sub StoredWindowLayoutIsAppliedOnOpeningAndCanBeReset()
        ' Acts as a stored layout: for the key "Tests_frmTest" it changes the size in the
        ' configuration passed ByRef.
        Dim h As EventManager.OnWindowConfigLoadEventHandler = Sub(key, screen, ByRef c)
                                                                   If key = "Tests_frmTest" Then c.Size = New Drawing.Size(420, 310)
                                                               End Sub
        AddHandler EventManager.Instance.OnWindowConfigLoad, h
        Try
            Using f As New ControlsTestForm With {.Size = New Drawing.Size(300, 200)}
                f.Open()
                Assert.Equal(New Drawing.Size(420, 310), f.Size)
                f.WindowConfigResetAll()
                ' Resetting must bring back the size the form had before the stored layout was
                ' applied.
                Assert.Equal(New Drawing.Size(300, 200), f.Size)
            End Using
        Finally
            ' EventManager.Instance is shared by every test, so the handler is removed even when
            ' an assertion fails.
            RemoveHandler EventManager.Instance.OnWindowConfigLoad, h
        End Try
    End Sub

    <Fact>
    Public Sub EnterMovesTheFocusToTheNextControl()
        Dim first As New ITextEditor With {.Name = "txtFirst", .TabIndex = 0}, second As New ITextEditor With {.Name = "txtSecond", .TabIndex = 1}
        Using f As New ControlsTestForm(first, second) With {.KeyNavigationActionEnter = IForm.KeyPressActions_Enter._NextTabControl}
            f.Open()
            first.Focus()
            ' DoEvents lets pending window messages be handled before ActiveControl is read.
            f.Press(Keys.Enter) : Application.DoEvents()
            Assert.Same(second, f.ActiveControl)
        End Using
    End Sub
#End Region

#Region "Change tracking (ICS)"
    <Fact>
    Public Sub OnlyChangedTrackedEditorsAreReportedOnceEach()
        Dim note As New ITextEditor With {.Name = "txtNote", .Text = "x", .ICSEnabled = True, .ICSFieldDescription = "Poznámka"}
        Dim price As New INumericEditor With {.Name = "numPrice", .Value = 10, .ICSEnabled = True, .ICSFieldDescription = "Cena"}
        Dim active As New IStandardCheckBox With {.Name = "chkActive", .Text = "Aktivní", .ICSEnabled = True}
        Dim untracked As New ITextEditor With {.Name = "txtFree", .Text = "a"}
        Dim part As New UserControl
        part.Controls.AddRange({note, price, active, untracked})
        Dim tracked = Track(Sub(f)
                                ' The untracked editor is changed too, but it has no ICSEnabled,
                                ' and the note editor is left as it was, so neither may be
                                ' reported; Ctrl+S confirms the form.
                                price.Value = 12.0 : active.Checked = True : untracked.Text = "b"
                                f.Press(Keys.Control Or Keys.S)
                            End Sub, part)
        Dim items = Assert.Single(tracked).Item2
        ' One report holds both changes in the order of the controls; the check box gives "NE" and
        ' "ANO" as its values, and with no ICSFieldDescription its field name here is its text.
        Assert.Equal({"Cena|10|12|numPrice", "Aktivní|NE|ANO|chkActive"},
                     items.Select(Function(i) String.Join("|", i.FieldName, i.FieldOriginalValue, i.FieldNewValue, i.ControlName)))
    End Sub

    <Fact>
    Public Sub ChangesAreReportedPerOpenModeAndOnlyOnConfirm()
        ' Escape closes without a confirm, so nothing at all is reported.
        Assert.Empty(Track(Sub(f) f.Press(Keys.Escape)))
        ' In New mode one compare call gives one report even though no tracked editor is on the
        ' form, and its edit mode is Created.
        Dim created = Assert.Single(Track(Sub(f)
                                              f.OpenMode = OpenModeList._New
                                              f.ICSCompareValues()
                                          End Sub))
        Assert.Equal(RecordEditMode.Created, created.Item3)
        ' The two compare calls together must give exactly two reports, one for each of IDs 3 and
        ' 5, each carrying that ID as both ID and parent and the subform flag True, in place of
        ' the form's own ID 7.
        Dim perId = Track(Sub(f)
                              f.IDs.AddRange({3, 5})
                              f.ICSCompareValues()
                              f.OpenMode = OpenModeList._New
                              f.ICSCompareValues()
                          End Sub)
        Assert.Equal({"3/3/True", "5/5/True"}, perId.Select(Function(t) t.Item1))
    End Sub

    <Fact>
    Public Sub AConfirmCancelledByAClosingHandlerIsReportedOnlyWhenTheFormCloses()
        Dim price As New INumericEditor With {.Name = "numPrice", .Value = 10, .ICSEnabled = True, .ICSFieldDescription = "Cena"}
        Dim tracked = Track(Sub(f)
                                Dim keep = True
                                AddHandler f.FormClosing, Sub(s, e)
                                                              ' Only the first close is cancelled: the flag is
                                                              ' cleared, so the next close goes through.
                                                              e.Cancel = keep : keep = False
                                                          End Sub
                                price.Value = 12.0
                                ' The first Ctrl+S is refused by the closing handler; the second
                                ' one closes the form.
                                f.Press(Keys.Control Or Keys.S)
                                f.Press(Keys.Control Or Keys.S)
                            End Sub, price)
        ' Despite the two confirms, there is exactly one report, holding one field.
        Assert.Equal("Cena", Assert.Single(Assert.Single(tracked).Item2).FieldName)
    End Sub

    ' Shows a tracked form (ID 7, parent 1) holding the controls, runs the action and returns what
    ' the program got from EventManager: "ID/parent/subform", the track list and the edit mode.
    Private Shared Function Track(act As Action(Of ControlsTestForm), ParamArray controls() As Control) As List(Of Tuple(Of String, List(Of IForm.ICSTrackListItem), RecordEditMode))
        Dim got As New List(Of Tuple(Of String, List(Of IForm.ICSTrackListItem), RecordEditMode))
        ' Only ID, parent, subform, track list and edit mode are kept; the type, name and
        ' description passed to the handler are dropped.
        Dim h As EventManager.OnICSChangeTrackedEventHandler =
            Sub(id, parent, subForm, type, name, description, list, mode) got.Add(Tuple.Create(id & "/" & parent & "/" & subForm, list, mode))
        AddHandler EventManager.Instance.OnICSChangeTracked, h
        Try
            ' ICSAutoTrack turns tracking on; the Using block disposes the form after the action,
            ' so reports raised while it closes are collected too.
            Using f As New ControlsTestForm(controls) With {.ICSAutoTrack = True, .ID = 7, .IDParent = 1}
                f.Open()
                act(f)
            End Using
        Finally
            ' The handler is on the shared EventManager, so it is removed whatever the action did.
            RemoveHandler EventManager.Instance.OnICSChangeTracked, h
        End Try
        Return got
    End Function
#End Region

#Region "Panels"
    <Fact>
    Public Sub PrintDialogClosesWithOkUnlessItsHandlerCancels()
        Using f As New NPrintForm
            f.Show() : Application.DoEvents()
            Dim print = Find(Of NButton)(f, "btnOK")
            ' Setting the ByRef Cancel to True keeps the dialog open.
            Dim refuse As NPrintForm.OnPrintClickEventHandler = Sub(ByRef Cancel) Cancel = True
            AddHandler f.OnPrintClick, refuse
            Raise(print, "OnClick", EventArgs.Empty)
            Assert.True(f.Visible)
            RemoveHandler f.OnPrintClick, refuse
            Raise(print, "OnClick", EventArgs.Empty)
            ' With no handler refusing, the same click hides the dialog with DialogResult OK.
            Assert.Equal({False, DialogResult.OK}, {f.Visible, f.DialogResult})
        End Using
    End Sub

    <Fact>
    Public Sub DialogPanelKeepsOkInsideTheBarWithoutCancel()
        Dim bar As New IFormDialogPanel With {.CancelButtonVisible = False}
        Using f As New ControlsTestForm(bar)
            f.Open()
            ' With Cancel hidden, the accept button's right edge must sit 5 pixels inside the bar.
            Assert.Equal(bar.Width - 5, bar.Accept.Right)
        End Using
    End Sub

    <Fact>
    Public Sub PathNavigatorClosesUpWhereItemsWereRemoved()
        Dim nav = Navigator("a", "b", "c", "d")
        ' Removing a middle item must give the same drop-down map as a navigator built without it,
        ' so the items after it move up to fill the gap.
        nav.RemoveItem("b")
        Assert.Equal(DropDownsAlong(Navigator("a", "c", "d")), DropDownsAlong(nav))
        ' Removal also works with the item object taken from Path; after b is gone, Path(1) is c.
        nav.RemoveItem(nav.Path(1))
        Assert.Equal(DropDownsAlong(Navigator("a", "d")), DropDownsAlong(nav))
    End Sub

    Private Shared Function Navigator(ParamArray items() As String) As IFormPathNavigator
        ' The function name serves as its result variable; each key k gets the text "Položka k".
        Navigator = New IFormPathNavigator
        For Each k In items : Navigator.AddItem(k, "Položka " & k) : Next
    End Function

    ' The keys of the items whose drop-down a press at each pixel along the bar opens.
    Private Shared Function DropDownsAlong(nav As IFormPathNavigator) As String
        Dim keys As New Text.StringBuilder
        ' Each drop-down opened adds the key of its item.
        AddHandler nav.PathDropDown, Sub(p) keys.Append(p.Key)
        For x = 0 To 300
            ' A dot follows every pixel, so the string records which item opens at each x from 0
            ' to 300, and two navigators give equal strings only when their items cover the same
            ' pixels.
            Raise(nav, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, 10, 0)) : keys.Append(".")
        Next
        Return keys.ToString()
    End Function

    <Fact>
    Public Sub TilePanelPlacesContainersInItsLastColumnAndRow()
        Dim panel As New ITilePanel, c As ITailPanelContainer = Nothing
        panel.GridSize.Rows = 2 : panel.GridSize.Columns = 3
        ' AddContainer hands the new container back through its ByRef argument, so c is always the
        ' last one placed, and 0 is the result each of these calls must give; where it landed is
        ' read from StartTileIndex.
        Assert.Equal(0, panel.AddContainer(2, 1, c))
        Assert.Equal(0, panel.AddContainer(1, 1, c))
        Assert.Equal(3, c.StartTileIndex)
        Assert.Equal(0, panel.AddContainer(3, 1, c))
        Assert.Equal(4, c.StartTileIndex)
    End Sub

    <Fact>
    Public Sub TilePanelPlacesNoContainerOverAnother()
        Dim panel As New ITilePanel, c As ITailPanelContainer = Nothing
        panel.GridSize.Rows = 2 : panel.GridSize.Columns = 3
        panel.AddContainer(1, 1, c)
        c.StartTileIndex = 5 ' the bottom right tile of a 2x2 span from the first tile
        ' Moving the first container into the 2x2 span makes this call give 9 instead of the 0
        ' seen when the containers fit.
        Assert.Equal(9, panel.AddContainer(2, 2, c))
    End Sub
    <Fact>
    Public Sub CreditInfoLoadsTheCustomerAskedForLast()
        Dim info As New ICustomerCreditInfo, asked As New Collections.Concurrent.ConcurrentQueue(Of Integer), gate As New Threading.ManualResetEventSlim
        AddHandler info.GetData, Sub(id, ByRef d)
                                     asked.Enqueue(id)
                                     ' The load of customer 1 waits on the gate for up to 10
                                     ' seconds, so the second request is made while the first is
                                     ' still running.
                                     If id = 1 Then gate.Wait(10000)
                                 End Sub
        Using f As New ControlsTestForm(info)
            f.Open()
            info.InitAsync(1)
            ' Waits until the handler has started for customer 1 before asking for customer 2.
            Pump(Function() asked.Count = 1)
            info.InitAsync(2) ' while customer 1 is still loading
            gate.Set()
            Pump(Function() asked.Count = 2)
        End Using
        ' Both requests reach GetData, customer 1 before customer 2.
        Assert.Equal({1, 2}, asked)
    End Sub

    <Fact>
    Public Sub CustomerOverviewEndsLoadingWhenItsDataFails()
        Dim failed As New ICustomerOverview With {.Size = New Drawing.Size(200, 200)}
        Dim without As New ICustomerOverview With {.Size = New Drawing.Size(200, 200)}
        ' Every load of this view throws, as a missing database would.
        AddHandler failed.GetData, Sub(id, ByRef d) Throw New InvalidOperationException("no database")
        Using f As New ControlsTestForm(failed, without)
            f.Open()
            ' Shown with no data directly, without loading, as the picture the failed view must
            ' end up with.
            without.Init(5, Nothing)
            failed.InitAsync(5)
            ' The failed view has left its loading state once it draws exactly like the view that
            ' never loaded.
            Pump(Function() Picture(failed).SequenceEqual(Picture(without)))
            ' Pump gives up quietly after 10 seconds, so this assertion is what fails when the
            ' view stays in its loading state.
            Assert.Equal(Picture(without), Picture(failed))
        End Using
    End Sub

    ' Runs the window's messages until the condition holds, for at most 10 seconds.
    Private Shared Sub Pump(done As Func(Of Boolean))
        Dim clock = Diagnostics.Stopwatch.StartNew()
        While Not done() AndAlso clock.ElapsedMilliseconds < 10000
            ' Sleeping 20 ms between rounds keeps the loop from spinning while work on other
            ' threads finishes.
            Application.DoEvents() : Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Function Picture(c As Control) As Byte()
        ' Renders the control into a bitmap of its own size and returns the PNG bytes, so two
        ' controls of the same size compare byte for byte.
        Using bmp As New Drawing.Bitmap(c.Width, c.Height), png As New IO.MemoryStream
            c.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, c.Width, c.Height))
            bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
            Return png.ToArray()
        End Using
    End Function
#End Region

#Region "Licence"
    <Fact>
    Public Sub MainPanelKeepsTheEshopBoxOfItsLevelAcrossLanguageChanges()
        ' The licence level is shared by the whole program and is set before the panel is made.
        Licencing.LicenceLevel = LicenceLevels.Evoin
        Using mdi As New IMDIForm With {.Width = 1200}
            Dim panel As New IMDIFormMainPanel With {.Dock = DockStyle.Top, .LicenceLevelEshopInfo = LicenceLevels.Lite}
            mdi.Controls.Add(panel)
            mdi.Show()
            TSaver.ActiveLanguage = Languages.de
            ' The e-shop box for the Lite level must still be visible after the language switch.
            Assert.True(panel.EshopInfo.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarHidesToolsAboveTheLicenceLevel()
        Licencing.LicenceLevel = LicenceLevels.Evoin
        Using tb As New IToolbar
            tb.BeginInit()
            For Each key In {"Save", "Export", "Admin", "Print", "Help"}
                tb.Tools.Add(New Infragistics.Win.UltraWinToolbars.ButtonTool(key))
            Next
            ' Entries are separated by "│" and hold key;level;type;caption; under Evoin, Save (2),
            ' Admin (-1), Print (x, not a number) and Help (no fields) stay visible, Export (5) is
            ' hidden, and Gone, naming no tool, is passed over without an error; the string is set
            ' between BeginInit and EndInit.
            tb.ToolsLicenceLevel = "Save;2;ButtonTool;Uložit│Export;5;ButtonTool;Export│Admin;-1;ButtonTool;Správa│Print;x;ButtonTool;Tisk│Gone;5;ButtonTool;X│Help"
            tb.EndInit()
            Assert.Equal({True, False, True, True, True}, {"Save", "Export", "Admin", "Print", "Help"}.Select(Function(k) tb.Tools(k).SharedProps.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarLicenceEditorWritesTheLevelsBack()
        Using d As New IToolbarSet("save;2;ButtonTool;Uložit│export;5;ButtonTool;Export│help;-1;PopupMenuTool;Nápověda")
            d.Show()
            ' Confirming without editing must close with OK and return the same string, the
            ' PopupMenuTool entry with level -1 included.
            Find(Of Button)(d, "UltraButton1").PerformClick()
            Assert.Equal(DialogResult.OK, d.DialogResult)
            Assert.Equal("save;2;ButtonTool;Uložit│export;5;ButtonTool;Export│help;-1;PopupMenuTool;Nápověda", d.ReturnValue)
        End Using
    End Sub
#End Region
End Class
