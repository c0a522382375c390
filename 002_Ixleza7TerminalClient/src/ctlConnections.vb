' Lists saved terminal connection settings in a grouped, searchable list and opens a terminal
' window for each one. The settings are read from and written to an XML file, by default in the
' user's Documents folder, or to a file picked for import or export. Each list item holds its
' TerminalConnectionSetting in Tag and uses the setting's ID as its key. Opening a connection
' creates a frmSubterminal window. That window is either an MDI child of the host form or, for
' full-screen multi-monitor settings, a separate window tracked by ID in
' FullScreenFormsCollection; activation, disconnecting and session counting search both places.
' The window's StateChanged event updates the list icons and the toolbar, and InitControl must run
' first because it sets the host form and creates the collection.
Imports System.IO
Imports System.Xml
Imports Infragistics.Win.UltraWinToolbars

Public Class ctlConnections
    ''' <summary>
    ''' Host form whose MdiChildren are scanned for open frmSubterminal windows; it stays Nothing
    ''' until InitControl, and every handler that loops over MdiChildren depends on it being set.
    ''' </summary>
    Public Property MDIControl As Form = Nothing
    ''' <summary>
    ''' Holds frmSubterminal windows that are not MDI children (full screen plus multi-monitor),
    ''' keyed by setting ID; InitControl creates it, so it is Nothing before that call.
    ''' </summary>
    Private FullScreenFormsCollection As Collection = Nothing
    ''' <summary>
    ''' Set to True only when the outer Try of LoadConnectionList catches an error; the Import
    ''' branch reads it to choose between saving the imported list and reloading the default file.
    ''' </summary>
    Private ConnectionListLoadFailed As Boolean = False

    Public Sub New()
        InitializeComponent()

    End Sub

    Public Sub SavePanelWidth()
        Try
            ' Stores the width under the same application, section and key that InitControl reads
            ' back; any failure is swallowed so that shutting down never stops here.
            SaveSetting("Ixleza.TerminalClient", "Panel", "Width", Me.Width)
        Catch ex As Exception
        End Try
    End Sub

    'Inicializace prvku
    Public Sub InitControl(ByVal MDI As Form)
        MDIControl = MDI
        FullScreenFormsCollection = New Collection
        ' The empty default passed through Val turns a missing or non-numeric setting into 0,
        ' which keeps the designer width; a stored "250" gives 250.
        Dim SavedPanelWidth As Integer = Val(GetSetting("Ixleza.TerminalClient", "Panel", "Width", "") & "")
        If SavedPanelWidth > 0 Then Me.Width = SavedPanelWidth

        'Načtení připojení
        LoadConnectionList()
    End Sub

    Private Sub lstConnections_ItemDoubleClick(sender As Object, e As Infragistics.Win.UltraWinListView.ItemDoubleClickEventArgs) Handles lstConnections.ItemDoubleClick
        ' Double-clicking an item first looks for a window already open for that setting, so a
        ' second session for the same ID is not started.
        If e.Item Is Nothing = False Then

            'Nejdříve zkontrolujeme které okno už máme otevřené a vyvoláme ho
            For Each Frm As Form In MDIControl.MdiChildren
                If TypeOf (Frm) Is frmSubterminal Then
                    ' Windows are matched by setting ID rather than by object, so an edited
                    ' setting with the same ID still finds its open window.
                    If DirectCast(Frm, frmSubterminal).Setting.ID = DirectCast(e.Item.Tag, TerminalConnectionSetting).ID Then
                        Frm.Activate()
                        Frm.BringToFront()
                        Exit Sub
                    End If
                End If
            Next

      ' When no MDI child matched, the session may be a detached full-screen window; it is
      ' restored from minimized before being brought forward.
      If FullScreenFormsCollection.Contains(DirectCast(e.Item.Tag, TerminalConnectionSetting).ID) = True Then
        Dim MinimizedForm As frmSubterminal = FullScreenFormsCollection.Item(DirectCast(e.Item.Tag, TerminalConnectionSetting).ID)
        If MinimizedForm.WindowState = FormWindowState.Minimized Then MinimizedForm.WindowState = FormWindowState.Normal
        MinimizedForm.Activate()
        MinimizedForm.BringToFront()
        Exit Sub
      End If


    End If

        ' Reached only when neither search found a window, so a new session is opened for the
        ' selected item.
        Connect(lstConnections.SelectedItems(0).Tag)

    End Sub

    'Připojí a zobrazí podřízená okna podle výběru provede připojení
    Public Event OnConnect(s As TerminalConnectionSetting)
    Public Sub Connect(s As TerminalConnectionSetting)
        ' The new window is given this control's toolbar manager and the setting object itself,
        ' not a copy made here.
        Dim frm As New frmSubterminal(s, Me.UltraToolbarsManager1)

        'Pokus se o Fullscreen, vkládáme do kolekce
        If s.ConnectionFullScreen = True And s.ConnectionMultiMon = True Then
            ' Collection.Add raises an error on a duplicate key, so the Contains guard prevents
            ' that; the window is shown and connected in either case.
            If FullScreenFormsCollection.Contains(s.ID) = False Then FullScreenFormsCollection.Add(frm, s.ID)
      Else
            ' Windows that are not full-screen multi-monitor sit inside the host as MDI children,
            ' which is where the MdiChildren scans find them.
            frm.MdiParent = MDIControl
        End If

        'Podřízené okno Show a zahájení připojování
        frm.Show()
        ' Lets the newly shown window handle pending messages, such as painting and layout, before
        ' frm.Connect starts the connection.
        Application.DoEvents()
        frm.Connect()
        ' Each Connect attaches the handler to its own new window, so status changes from that
        ' window reach the list and the toolbar.
        AddHandler frm.StateChanged, AddressOf Me.StateChanged
    End Sub
    'Zobrazí na patřičném okně požadavek na odpojení. Pokud okno neexistuje nedělá nic
    Public Sub Disconnect(s As TerminalConnectionSetting)

    ' Closes the first MDI window whose setting ID matches and stops; when no window exists in
    ' either place, the method does nothing.
    For Each Frm As Form In MDIControl.MdiChildren
      If TypeOf (Frm) Is frmSubterminal Then
        If DirectCast(Frm, frmSubterminal).Setting.ID = s.ID Then
          DirectCast(Frm, frmSubterminal).Close()
          Exit Sub
        End If
      End If
    Next

    ' Detached windows are closed and also removed from the collection so that ActiveSessions
    ' stops counting them.
    If FullScreenFormsCollection.Contains(s.ID) = True Then
      DirectCast(FullScreenFormsCollection.Item(s.ID), frmSubterminal).Close()
      DeleteFormFromCollection(s.ID)
      Exit Sub
    End If
  End Sub

  ''' <summary>
  ''' The Try makes removal of a key that is already gone harmless, for example one the Offline
  ''' branch of StateChanged has removed.
  ''' </summary>
  Private Sub DeleteFormFromCollection(ID As String)
    Try
      FullScreenFormsCollection.Remove(ID)
    Catch
    End Try
  End Sub

  Private Sub DisconnectAll()
    ' Form.MdiChildren returns an array, so closing and disposing children inside the loop does
    ' not change what is being iterated.
    For Each Frm As Form In MDIControl.MdiChildren
      If TypeOf (Frm) Is frmSubterminal Then
        With DirectCast(Frm, frmSubterminal)
          .Close()
          .Dispose()
        End With
      End If
    Next

    ' Counts down over the 1-based Collection indices, so if closing a window removes its entry,
    ' the lower indices that remain still point at existing items.
    For Cnt As Integer = FullScreenFormsCollection.Count To 1 Step -1
      DirectCast(FullScreenFormsCollection(Cnt), frmSubterminal).Close()
    Next

    ' Empties whatever entries remain after the windows have been closed.
    FullScreenFormsCollection.Clear()

  End Sub

  'Změna stavu připojení
  Private Sub StateChanged(c As TerminalConnectionSetting)
        'Nejdříve nastavíme seznam připojení
        Dim LstItemEnum As Infragistics.Win.UltraWinListView.UltraListViewItemsCollection.UltraListViewItemEnumerator = lstConnections.Items.GetEnumerator
        ' Walks every item and updates the one whose key equals c.ID; keys are IDs assigned in
        ' AddConnectionToList.
        Do While LstItemEnum.MoveNext
            With LstItemEnum.Current
                If .Key = c.ID Then
                    Select Case c.ConnectionStatus
                        ' Offline shows grey text and offline icons, and drops any detached window
                        ' entry so the collection holds only live full-screen sessions.
                        Case TerminalConnectionSetting.ConnectionStatusList.Offline
                            .Appearance.Image = My.Resources.Network_Monitors_Offline
                            .SubItems("State").Value = "Odpojeno"
              .SubItems("State").Appearance.ForeColor = Color.Gray
              .SubItems("State").Appearance.Image = My.Resources.offline_16
              If FullScreenFormsCollection.Contains(c.ID) = True Then
                DeleteFormFromCollection(c.ID)
              End If

            ' Connecting keeps the offline icons but switches the text to crimson; the toolbar
            ' then disables Connect, Disconnect and Fullscreen.
            Case TerminalConnectionSetting.ConnectionStatusList.Connecting
                                .Appearance.Image = My.Resources.Network_Monitors_Offline
                                .SubItems("State").Value = "Připojování..."
                                .SubItems("State").Appearance.ForeColor = Color.Crimson
                                .SubItems("State").Appearance.Image = My.Resources.offline_16

                            ' Online switches to the online icons with blue text; the toolbar is
                            ' refreshed after the loop so it reflects the new status.
                            Case TerminalConnectionSetting.ConnectionStatusList.Online
                                .Appearance.Image = My.Resources.Network_Monitors
                                .SubItems("State").Value = "Připojeno"
                                .SubItems("State").Appearance.ForeColor = Color.RoyalBlue
                                .SubItems("State").Appearance.Image = My.Resources.online_16
                        End Select
                    End If
            End With
        Loop

        'Pak upravíme stav tlačítek toolbar
        SetButtonLayout()

    End Sub

    'Manažér značek toolbar
    Private Sub UltraToolbarsManager1_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        ' Branches that read SelectedItems(0) rely on SetButtonLayout, which enables those tools
        ' only when exactly one item is selected.
        Select Case e.Tool.Key
            Case "Odpojit"
                Disconnect(DirectCast(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting))
            Case "DisconnectAll"
                DisconnectAll()
            Case "Connect"
                Connect(DirectCast(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting))
            Case "OptimizeScreen"
            Case "StateInfo"
            Case "Add"
        ' Add opens the dialog on a fresh setting; only an OK result adds the item and rewrites
        ' the whole file.
        Dim frm As New frmConnection(New TerminalConnectionSetting)
                If frm.ShowDialog = DialogResult.OK Then
                    AddConnectionToList(frm.TerminalSetting)
                    SaveConnectionList()
                End If
            Case "Copy"
        Dim ID As String = Guid.NewGuid.ToString()
        ' Copy moves over every listed field except ID and status, so the copy is a separate
        ' object and the original item keeps its own setting; the name gets a " - kopie" suffix.
        Dim NewTerminalSetting As New TerminalConnectionSetting
        NewTerminalSetting.Group = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Group
        NewTerminalSetting.Name = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Name & " - kopie"
        NewTerminalSetting.Server = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Server
        NewTerminalSetting.User = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).User
        NewTerminalSetting.Pwd = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Pwd
        NewTerminalSetting.Port = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Port
        NewTerminalSetting.Drives = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Drives
        NewTerminalSetting.Printers = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Printers
        NewTerminalSetting.ColorPallete = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ColorPallete
        NewTerminalSetting.ConsoleUser = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ConsoleUser
        NewTerminalSetting.SmartSize = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).SmartSize
        NewTerminalSetting.Gateway = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).Gateway
        NewTerminalSetting.ConnectionUseIxlezaSSL = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ConnectionUseIxlezaSSL
        NewTerminalSetting.ConnectionCertFileName = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ConnectionCertFileName
        NewTerminalSetting.ConnectionFullScreen = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ConnectionFullScreen
        NewTerminalSetting.ConnectionMultiMon = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ConnectionMultiMon
        NewTerminalSetting.ConnectionUserLogOut = CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ConnectionUserLogOut

        ' The copy is only added and saved when the dialog returns OK, so cancelling leaves no
        ' trace.
        Dim frm As New frmConnection(NewTerminalSetting)
        If frm.ShowDialog = DialogResult.OK Then
          AddConnectionToList(frm.TerminalSetting)
          SaveConnectionList()
        End If

            Case "Delete"
                ' Only the list item is removed and the file rewritten without it; any window
                ' already open for that setting is left running.
                If MsgBox("Opravdu odstranit vybrané připojení?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    lstConnections.Items.Remove(lstConnections.SelectedItems(0))
                    SaveConnectionList()
                End If
            Case "Edit"
                ' The dialog edits the existing setting object, and UpdateConnectionToList finds
                ' the item again by its unchanged ID; the file is saved even when the dialog is
                ' cancelled.
                Dim frm As New frmConnection(CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting))
                If frm.ShowDialog = DialogResult.OK Then UpdateConnectionToList(frm.TerminalSetting)
                SaveConnectionList()
            Case "Konec"
                ' Exit saves the panel width and closes every session before End terminates the
                ' process.
                SavePanelWidth()

        DisconnectAll()
        End
            Case "Export"
        Dim fdl As New SaveFileDialog
                ' The Filter starts empty, so appending sets it to the single XML entry.
                fdl.Filter &= "XML file (*.xml)|*.xml"
                If fdl.ShowDialog() = DialogResult.OK Then SaveConnectionList(fdl.FileName)
            Case "Import"
                ' Import replaces the list with the chosen file; on success the default file is
                ' overwritten with it, and on failure the default file is reloaded so the partly
                ' imported list is not kept.
                If MsgBox("Přepsat všechny aktuální nastavení připojení?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim fdl As New OpenFileDialog
                    fdl.Multiselect = False
                    fdl.Filter &= "XML file (*.xml)|*.xml"
                    If fdl.ShowDialog = Windows.Forms.DialogResult.OK Then
                        LoadConnectionList(fdl.FileName)
                        If ConnectionListLoadFailed = False Then SaveConnectionList() Else LoadConnectionList()
                    End If
                End If

            Case "About"

            Case "IxlezaOnline"

            Case "Fullscreen"
                ' For an MDI window of the selected setting, Fullscreen sets FullScreen on the
                ' window and brings it forward, then stops.
                For Each Frm As Form In MDIControl.MdiChildren
                    If TypeOf (Frm) Is frmSubterminal Then
                        If DirectCast(Frm, frmSubterminal).Setting.ID = DirectCast(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ID Then
                            DirectCast(Frm, frmSubterminal).FullScreen = True
                            Frm.Activate()
                            Frm.BringToFront()
                            Exit Sub
                        End If
                    End If
                Next

        ' For a detached window of the selected setting, the window is closed and its collection
        ' entry removed.
        If FullScreenFormsCollection.Contains(DirectCast(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ID) Then
          DirectCast(FullScreenFormsCollection(DirectCast(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ID), frmSubterminal).Close()
          DeleteFormFromCollection(DirectCast(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ID)
        End If
      Case "AnyDesk"
            AnyDesk.Run()

        End Select
    End Sub

    'Načtení seznamu připojení
    Private Sub LoadConnectionList(Optional CustomFile As String = "")
        Try
            ConnectionListLoadFailed = False
            ' The list is cleared before BeginUpdate; the Finally block always calls EndUpdate,
            ' including on the early exit when the file is missing.
            lstConnections.Items.Clear()
            lstConnections.Groups.Clear()
            lstConnections.BeginUpdate()
            ' Uses the same default path as SaveConnectionList, so load and save work on the same
            ' file unless an import or export path is given.
            Dim strFileName As String = IIf(CustomFile.Length > 0, CustomFile, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\ntcconfig.xml")
            ' A missing file leaves an empty list without any message, and
            ' ConnectionListLoadFailed stays False.
            If File.Exists(strFileName) = False Then Exit Sub
            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(strFileName)
            ' Each child of the root element is read as one setting; if the root element is
            ' missing, SelectSingleNode returns Nothing and the loop raises an error, which the
            ' outer Catch records as a failed load.
            For Each x As XmlNode In xmlDoc.SelectSingleNode("Ixleza.7.TerminalClientConfiguration").ChildNodes
                Dim s As TerminalConnectionSetting
        ' 23.10.2015 nastavení skupiny pokud je prazdna, zkousek, otevertí všech poli co by nastala chyba
        Try
          ' The password goes through Utils.DeCrypt with the same key string that
          ' SaveConnectionList passes to EnCrypt. If the first call fails, for example because
          ' Group is missing, it is retried with an empty group. A missing ID, Name, Server, User
          ' or Pwd then fails again and ends the whole load.
          s = New TerminalConnectionSetting(x.Attributes("ID").Value, x.Attributes("Group").Value, x.Attributes("Name").Value, x.Attributes("Server").Value, x.Attributes("User").Value, Utils.DeCrypt("NTC", x.Attributes("Pwd").Value))
        Catch
          s = New TerminalConnectionSetting(x.Attributes("ID").Value, "", x.Attributes("Name").Value, x.Attributes("Server").Value, x.Attributes("User").Value, Utils.DeCrypt("NTC", x.Attributes("Pwd").Value))
        End Try
        Try
                    ' Each optional attribute has its own Try, because a missing attribute gives
                    ' Nothing and reading .Value raises an error that selects the default; a
                    ' session without Port gets 3389.
                    s.Port = x.Attributes("Port").Value
                Catch
                    s.Port = 3389
                End Try
                Try
                    s.Drives = x.Attributes("Drives").Value
                Catch
                    s.Drives = True
                End Try
                Try
                    s.Printers = x.Attributes("Printers").Value
                Catch
                    s.Printers = True
                End Try
                Try
                    s.ColorPallete = x.Attributes("ColorPallete").Value
                Catch
                    s.ColorPallete = 24
                End Try
                Try
                    s.ConsoleUser = x.Attributes("ConsoleUser").Value
                Catch
                    s.ConsoleUser = False
                End Try
                Try
                    s.SmartSize = x.Attributes("SmartSize").Value
                Catch
                    s.SmartSize = False
                End Try
                Try
                    s.Gateway = x.Attributes("Gateway").Value
                Catch
                    s.Gateway = ""
                End Try
                Try
                    s.ConnectionUseIxlezaSSL = x.Attributes("UseIxlezaSSL").Value
                Catch
                    s.ConnectionUseIxlezaSSL = False
                End Try
                Try
                    s.ConnectionCertFileName = x.Attributes("CertFile").Value
                Catch
                    s.ConnectionCertFileName = ""
                End Try
                Try
                    s.ConnectionFullScreen = x.Attributes("FullScreen").Value
                Catch
                    s.ConnectionFullScreen = False
                End Try
                Try
                    s.ConnectionMultiMon = x.Attributes("MultiMon").Value
                Catch
                    s.ConnectionMultiMon = False
                End Try
                Try
                    ' UserLogOut has no fallback, so a missing attribute leaves whatever value the
                    ' constructor set.
                    s.ConnectionUserLogOut = x.Attributes("UserLogOut").Value
                Catch
                End Try
                ' Each loaded setting enters the list as Offline, because AddConnectionToList
                ' resets its status.
                AddConnectionToList(s)
            Next
        Catch ex As Exception : ConnectionListLoadFailed = True : MsgBox("Chyba v: " & System.Reflection.MethodBase.GetCurrentMethod.ToString & vbNewLine & ex.Message.ToString)
        Finally
            ' In the Finally block, sorting is switched to None and then back to Ascending, each
            ' followed by RefreshSort, so the items are sorted again after all groups exist.
            SetButtonLayout()
            '' 06.10.2015 nastavení řazení a vykreslení po nastavení parametrů skupin
            lstConnections.MainColumn.Sorting = Infragistics.Win.UltraWinListView.Sorting.None
            lstConnections.Items.RefreshSort(True)
            lstConnections.MainColumn.Sorting = Infragistics.Win.UltraWinListView.Sorting.Ascending
            lstConnections.Items.RefreshSort(True)
            lstConnections.EndUpdate()
        End Try
    End Sub

    'Přidání připojení do seznamu
    Private Sub AddConnectionToList(c As TerminalConnectionSetting)
        ' The item key is the setting ID, which StateChanged and UpdateConnectionToList use to
        ' find the item.
        Dim itms As Infragistics.Win.UltraWinListView.UltraListViewItem = New Infragistics.Win.UltraWinListView.UltraListViewItem(c.ID)
        lstConnections.Items.Add(itms)
        itms.Value = c.Name
        itms.Tag = c
        itms.SubItems("Server").Value = c.Server
        'Pokud ještě ID skupiny evidence neexistuje, tak se musí vytvořit
        If lstConnections.Groups.Exists(c.Group) = False Then
            ' Groups are created on first use and keyed by group name; the empty group from the
            ' load fallback also becomes a group.
            lstConnections.Groups.Add(c.Group)
        End If
        itms.Group = lstConnections.Groups(c.Group)
        ' Every newly added item starts Offline, and StateChanged then sets its icons, text and
        ' the toolbar.
        c.ConnectionStatus = TerminalConnectionSetting.ConnectionStatusList.Offline
        StateChanged(c)
    End Sub

    'Aktualizace připojení do seznamu
    Private Sub UpdateConnectionToList(c As TerminalConnectionSetting)
        If lstConnections.Groups.Exists(c.Group) = False Then
            lstConnections.Groups.Add(c.Group)
        End If
        ' Found by ID and added again to the collection; unlike AddConnectionToList, the status is
        ' not reset, so the icons follow the setting's current ConnectionStatus.
        Dim itms As Infragistics.Win.UltraWinListView.UltraListViewItem = lstConnections.Items.Item(c.ID)
        lstConnections.Items.Remove(itms)
        lstConnections.Items.Add(itms)
        itms.Value = c.Name
        itms.Tag = c
        itms.SubItems("Server").Value = c.Server
        itms.Group = lstConnections.Groups(c.Group)
        StateChanged(c)
    End Sub

    'Uložení seznamu
    Private Sub SaveConnectionList(Optional CustomFile As String = "")
        Try
            Dim strFileName As String = IIf(CustomFile.Length > 0, CustomFile, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\ntcconfig.xml")
            ' A missing target file is first created empty; xmlDoc.Save then writes the whole
            ' document over it.
            If File.Exists(strFileName) = False Then File.WriteAllText(strFileName, "")

            Dim xmlDoc As New XmlDocument
            Dim x1, xa As XmlNode
            Dim at As XmlAttribute
            Dim ts As TerminalConnectionSetting

            x1 = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
            xmlDoc.AppendChild(x1)
            ' The root element name matches the one LoadConnectionList selects, so a saved file
            ' loads back.
            x1 = xmlDoc.CreateElement("Ixleza.7.TerminalClientConfiguration")
            xmlDoc.AppendChild(x1)

            'Načtu si všechny řádky
            Dim LstItemEnum As Infragistics.Win.UltraWinListView.UltraListViewItemsCollection.UltraListViewItemEnumerator = lstConnections.Items.GetEnumerator
      Do While LstItemEnum.MoveNext
        With LstItemEnum.Current
          ' Items without a Tag are skipped, so only items that carry a setting are written.
          If .Tag Is Nothing = False Then
            ts = CType(.Tag, TerminalConnectionSetting)

            xa = xmlDoc.CreateElement("Session")
            x1.AppendChild(xa)
            With ts
              at = xmlDoc.CreateAttribute("ID") : at.Value = .ID : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("Group") : at.Value = .Group : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("Name") : at.Value = .Name : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("Server") : at.Value = .Server : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("User") : at.Value = .User : xa.Attributes.Append(at)
              ' The password is written through Utils.EnCrypt with the same key string used when
              ' loading, so a save followed by a load returns the same password.
              at = xmlDoc.CreateAttribute("Pwd") : at.Value = Utils.EnCrypt("NTC", .Pwd) : xa.Attributes.Append(at)
              ' Numbers and Booleans assigned to the string Value are converted by VB, for example
              ' to "3389" or "True", and the load converts them back.
              at = xmlDoc.CreateAttribute("Port") : at.Value = .Port : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("Drives") : at.Value = .Drives : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("Printers") : at.Value = .Printers : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("ColorPallete") : at.Value = .ColorPallete : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("ConsoleUser") : at.Value = .ConsoleUser : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("SmartSize") : at.Value = .SmartSize : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("Gateway") : at.Value = .Gateway : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("UseIxlezaSSL") : at.Value = .ConnectionUseIxlezaSSL : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("CertFile") : at.Value = .ConnectionCertFileName : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("FullScreen") : at.Value = .ConnectionFullScreen : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("MultiMon") : at.Value = .ConnectionMultiMon : xa.Attributes.Append(at)
              at = xmlDoc.CreateAttribute("UserLogOut") : at.Value = .ConnectionUserLogOut : xa.Attributes.Append(at)
            End With
          End If
        End With
      Loop

            xmlDoc.Save(strFileName)
        Catch ex As Exception : MsgBox("Chyba v: " & System.Reflection.MethodBase.GetCurrentMethod.ToString & vbNewLine & ex.Message.ToString)
        End Try
    End Sub

    'Událost při pokusu o výběr položky
    Private Sub lstConnections_ItemSelectionChanged(sender As Object, e As Infragistics.Win.UltraWinListView.ItemSelectionChangedEventArgs) Handles lstConnections.ItemSelectionChanged
        ' The toolbar is updated before any early Exit Sub, so it always matches the new
        ' selection.
        SetButtonLayout()

        ' Selecting an item brings its existing window forward, using the same logic as
        ' double-click, but never opens a new one.
        If e.SelectedItems.Count > 0 Then
            'Nejdříve zkontrolujeme které okno už máme otevřené a vyvoláme ho
            For Each Frm As Form In MDIControl.MdiChildren
                If TypeOf (Frm) Is frmSubterminal Then
                    If DirectCast(Frm, frmSubterminal).Setting.ID = DirectCast(e.SelectedItems(0).Tag, TerminalConnectionSetting).ID Then
                        Frm.Activate()
                        Frm.BringToFront()
                        Exit Sub
                    End If
                End If
            Next

      If FullScreenFormsCollection.Contains(DirectCast(e.SelectedItems(0).Tag, TerminalConnectionSetting).ID) = True Then
        Dim MinimizedForm As frmSubterminal = FullScreenFormsCollection.Item(DirectCast(e.SelectedItems(0).Tag, TerminalConnectionSetting).ID)
        If MinimizedForm.WindowState = FormWindowState.Minimized Then MinimizedForm.WindowState = FormWindowState.Normal
        MinimizedForm.Activate()
        MinimizedForm.BringToFront()
        Exit Sub
      End If

    End If

    End Sub

    'Aktualizace rozvržení tlačítek
    Private Sub SetButtonLayout()
        If lstConnections.SelectedItems.Count = 1 Then
            UltraToolbarsManager1.Tools("Delete").SharedProps.Enabled = True
            UltraToolbarsManager1.Tools("Edit").SharedProps.Enabled = True
            UltraToolbarsManager1.Tools("Copy").SharedProps.Enabled = True

            ' The Tag is read without a null check; every item added through AddConnectionToList
            ' carries a setting there.
            Dim s As TerminalConnectionSetting = lstConnections.SelectedItems(0).Tag
            Select Case s.ConnectionStatus
                Case TerminalConnectionSetting.ConnectionStatusList.Connecting
                    UltraToolbarsManager1.Tools("Odpojit").SharedProps.Enabled = False
                    UltraToolbarsManager1.Tools("Connect").SharedProps.Enabled = False
                    UltraToolbarsManager1.Tools("Fullscreen").SharedProps.Enabled = False
                Case TerminalConnectionSetting.ConnectionStatusList.Offline
                    UltraToolbarsManager1.Tools("Odpojit").SharedProps.Enabled = False
                    UltraToolbarsManager1.Tools("Connect").SharedProps.Enabled = True
                    UltraToolbarsManager1.Tools("Fullscreen").SharedProps.Enabled = False
                Case TerminalConnectionSetting.ConnectionStatusList.Online
                    UltraToolbarsManager1.Tools("Odpojit").SharedProps.Enabled = True
                    UltraToolbarsManager1.Tools("Connect").SharedProps.Enabled = False
                    ' An online full-screen multi-monitor session already runs in a detached
                    ' window, so the Fullscreen tool stays disabled for it.
                    If s.ConnectionFullScreen = True And s.ConnectionMultiMon = True Then
                        UltraToolbarsManager1.Tools("Fullscreen").SharedProps.Enabled = False
                    Else
                        UltraToolbarsManager1.Tools("Fullscreen").SharedProps.Enabled = True
                    End If
            End Select

        Else
            UltraToolbarsManager1.Tools("Odpojit").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools("Delete").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools("Edit").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools("Connect").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools("Copy").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools("Fullscreen").SharedProps.Enabled = False
        End If

        ' DisconnectAll is enabled when at least one session window exists in either place.
        If ActiveSessions() > 0 Then
            UltraToolbarsManager1.Tools("DisconnectAll").SharedProps.Enabled = True
        Else
            UltraToolbarsManager1.Tools("DisconnectAll").SharedProps.Enabled = False
        End If

    End Sub

    'Počet aktivních sessions
    Private Function ActiveSessions() As Integer
        ' Counts terminal MDI children plus detached windows; two MDI sessions and one full-screen
        ' session give 3.
        ActiveSessions = 0
        For Each MDIChildForm As Form In MDIControl.MdiChildren
            If TypeOf (MDIChildForm) Is frmSubterminal Then
                ActiveSessions += 1
            End If
        Next
        ActiveSessions += FullScreenFormsCollection.Count

    End Function

    'Událost na body MouseDown - zde se provádí potvrzení pravého tlačítka myši
    Private Sub lstConnections_MouseDown(sender As Object, e As MouseEventArgs) Handles lstConnections.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' On right-click, the item under the cursor is added to the selection so toolbar
            ' actions apply to it; the existing selection is extended, not replaced.
            If lstConnections.ItemFromPoint(e.Location) Is Nothing = False Then lstConnections.SelectedItems.Add(lstConnections.ItemFromPoint(e.Location))
        End If
    End Sub

    'Tlačítko search byl kliknuto
    Private Sub txtSearch_EditorButtonClick(sender As Object, e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtSearch.EditorButtonClick
        ' Clearing the text raises ValueChanged, which hides the clear button and shows every item
        ' again.
        If e.Button.Key = "clear" Then txtSearch.Text = ""
    End Sub


    'Obsah searche se změnil
    Private Sub txtSearch_ValueChanged(sender As Object, e As EventArgs) Handles txtSearch.ValueChanged
        lstConnections.BeginUpdate()

        Dim LstItemEnum As Infragistics.Win.UltraWinListView.UltraListViewItemsCollection.UltraListViewItemEnumerator
        ' Group headers are hidden while a filter is active and shown again when the search box is
        ' empty.
        If txtSearch.Text.Length > 0 Then
            txtSearch.ButtonsRight("clear").Visible = True
            lstConnections.GroupHeadersVisible = Infragistics.Win.DefaultableBoolean.[False]
        Else
            txtSearch.ButtonsRight("clear").Visible = False
            lstConnections.GroupHeadersVisible = Infragistics.Win.DefaultableBoolean.[True]
        End If

        'Pro všechny položky nastavím na viditelné
        LstItemEnum = lstConnections.Items.GetEnumerator
        ' The first pass makes every item visible; the second hides items that do not match the
        ' search.
        Do While LstItemEnum.MoveNext
            LstItemEnum.Current.Visible = True
        Loop

        'Vysvítím ty co mají název nebo server podobný vyhledávanému
        LstItemEnum = lstConnections.Items.GetEnumerator
        Do While LstItemEnum.MoveNext
            With LstItemEnum.Current
                ' The match is a case-insensitive substring test on the item name or server: "srv"
                ' matches "SRV01", and empty text matches every item.
                If .Value.ToString.ToUpper.Contains(txtSearch.Text.ToUpper) Or CType(.Tag, TerminalConnectionSetting).Server.ToUpper.Contains(txtSearch.Text.ToUpper) Then
                    .Visible = True
                Else
                    .Visible = False
                End If
            End With
        Loop
        lstConnections.EndUpdate()
    End Sub
End Class
