' Shows the saved remote terminal connections in a grouped list view, keeps each row's status text
' and icons in step with open session windows, and runs the toolbar that connects, disconnects,
' adds, edits, deletes, imports and exports them. Settings are read from and written to an XML
' file, by default ntcconfig.xml in the user's personal folder. Each list item carries its
' TerminalConnectionSetting in Tag and uses the setting ID as its key. Sessions are frmSubterminal
' children of the MDI form given to the constructor, found again by matching Setting.ID, and their
' StateChanged event repaints the list. Selection, status and list changes call SetButtonLayout,
' so the toolbar follows the single selected item and the count of open sessions.
Option Strict On
Public Class frmWelcome

    'uchová referenci na MDI parenta ( aby je bylo možné provést méně viditelný update )
    Public Property MDIController As Form = Nothing

    'uchová referenci na hlavní toolbar main toolbaru v MDI form
    Private MDITools As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager = Nothing
    ''' <summary>
    ''' Set by LoadConnectionList when reading throws, and cleared at the start of each load; the
    ''' Import handler reads it right after a load to choose between restoring the saved list and
    ''' saving the imported one.
    ''' </summary>
    Private ConnectionListLoadFailed As Boolean = False

    ''' <summary>
    ''' InitializeComponent must run before LoadConnectionList, which fills lstConnections and sets
    ''' toolbar tools. MDIController is assigned first so the SetButtonLayout call that ends the
    ''' load can count open session windows through ActiveSessions.
    ''' </summary>
    Public Sub New(ByVal MDI As Form, ByVal MainTools As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager)

        InitializeComponent()
        MDITools = MainTools
        MDIController = MDI

        'inicializovat seznam připojení
        LoadConnectionList()
    End Sub

    ''' <summary>
    ''' A double-click on a connection that already has a session window only activates that window.
    ''' Otherwise a new session is opened for the first selected item. Windows are matched by
    ''' comparing Setting.ID with the ID of the clicked item's setting.
    ''' </summary>
    Private Sub lstConnections_ItemDoubleClick(sender As Object, e As Infragistics.Win.UltraWinListView.ItemDoubleClickEventArgs) Handles lstConnections.ItemDoubleClick
        'find open desktop session
        If e.Item IsNot Nothing Then
            For Each Chld As Form In MDIController.MdiChildren
                If TypeOf Chld Is frmSubterminal Then
                    Dim TerminalSession As frmSubterminal = DirectCast(Chld, frmSubterminal)
                    If TerminalSession.Setting.ID = DirectCast(e.Item.Tag, TerminalConnectionSetting).ID Then
                        TerminalSession.Activate()
                        TerminalSession.BringToFront()
                        ' Returning here skips Connect, so the same connection is not opened in a
                        ' second window.
                        Return
                    End If
                End If
            Next
        End If
        Connect(CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting))
    End Sub

    ''' <summary>
    ''' Refreshes the toolbar first, then raises the matching session window without opening a new
    ''' one. This handler checks MDIController for Nothing and keeps scanning after a match.
    ''' </summary>
    Private Sub lstConnections_ItemSelectionChanged(sender As Object, e As Infragistics.Win.UltraWinListView.ItemSelectionChangedEventArgs) Handles lstConnections.ItemSelectionChanged
        SetButtonLayout()
        'bring to front if already open
        If e.SelectedItems.Count > 0 AndAlso MDIController IsNot Nothing Then
            For Each Chld As Form In MDIController.MdiChildren
                If TypeOf Chld Is frmSubterminal Then
                    Dim TerminalSession As frmSubterminal = DirectCast(Chld, frmSubterminal)
                    If TerminalSession.Setting.ID = DirectCast(e.SelectedItems(0).Tag, TerminalConnectionSetting).ID Then
                        TerminalSession.Activate()
                        TerminalSession.BringToFront()
                    End If
                End If
            Next
        End If
    End Sub

#Region "Button events"
    ''' <summary>
    ''' Creates the session window as an MDI child and shows it. DoEvents lets pending window
    ''' messages run before the connection starts. The form's own UltraToolbarsManager1 is passed to
    ''' the session. Because StateChanged is attached only after Connect() returns, this list sees
    ''' only the state changes raised from then on.
    ''' </summary>
    Public Sub Connect(ByVal s As TerminalConnectionSetting)
        Dim SubTerminal As New frmSubterminal(s, UltraToolbarsManager1) With {.MdiParent = MDIController}
        SubTerminal.Show()
        Application.DoEvents()
        SubTerminal.Connect()
        AddHandler SubTerminal.StateChanged, AddressOf StateChanged
    End Sub
    ''' <summary>
    ''' Closes the first session window whose setting ID equals s.ID and stops there. With no match,
    ''' nothing happens.
    ''' </summary>
    Public Sub Disconnect(ByVal s As TerminalConnectionSetting)
        For Each Chld As Form In MDIController.MdiChildren
            If TypeOf Chld Is frmSubterminal Then
                Dim TerminalSession As frmSubterminal = DirectCast(Chld, frmSubterminal)
                If TerminalSession.Setting.ID = s.ID Then
                    TerminalSession.Close()
                    Return
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Closes and disposes every frmSubterminal window under the MDI parent, whatever its
    ''' connection state.
    ''' </summary>
    Private Sub DisconnectAll()
        For Each Chld As Form In MDIController.MdiChildren
            If TypeOf Chld Is frmSubterminal Then
                Dim TerminalSession As frmSubterminal = DirectCast(Chld, frmSubterminal)
                TerminalSession.Close()
                TerminalSession.Dispose()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Finds rows by item key, which AddConnectionToList sets to the setting ID, and sets the row
    ''' icon and the State sub-item's text, colour and icon for the current status. Connecting
    ''' reuses the offline images but shows crimson text. A status outside the three cases leaves
    ''' the row unchanged. The method also serves as the handler for session StateChanged events.
    ''' </summary>
    Private Sub StateChanged(ByVal c As TerminalConnectionSetting)
        For Each itm As Infragistics.Win.UltraWinListView.UltraListViewItem In lstConnections.Items
            If itm.Key = c.ID Then
                Select Case c.ConnectionStatus
                    Case TerminalConnectionSetting.ConnectionStatusList.Offline
                        itm.Appearance.Image = My.Resources.Network_Monitors_Offline
                        itm.SubItems("State").Value = "Odpojeno"
                        itm.SubItems("State").Appearance.ForeColor = Drawing.Color.Gray
                        itm.SubItems("State").Appearance.Image = My.Resources.offline_16
                    Case TerminalConnectionSetting.ConnectionStatusList.Connecting
                        itm.Appearance.Image = My.Resources.Network_Monitors_Offline
                        itm.SubItems("State").Value = "Připojování..."
                        itm.SubItems("State").Appearance.ForeColor = Drawing.Color.Crimson
                        itm.SubItems("State").Appearance.Image = My.Resources.offline_16
                    Case TerminalConnectionSetting.ConnectionStatusList.Online
                        itm.Appearance.Image = My.Resources.Network_Monitors
                        itm.SubItems("State").Value = "Připojeno"
                        itm.SubItems("State").Appearance.ForeColor = Drawing.Color.RoyalBlue
                        itm.SubItems("State").Appearance.Image = My.Resources.online_16
                End Select
            End If
        Next
        ' The toolbar is refreshed because the Connect and Odpojit tools depend on the selected
        ' item's status.
        SetButtonLayout()
    End Sub
    ''' <summary>
    ''' Dispatches toolbar clicks by tool key. Odpojit, Connect and Edit act on the first selected
    ''' item. SetButtonLayout enables those tools only when exactly one item is selected.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Select Case e.Tool.Key
            Case "Odpojit"
                Disconnect(CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting))
            Case "DisconnectAll"
                DisconnectAll()
            Case "Connect"
                Connect(CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting))
            Case "OptimizeScreen"


            Case "StateInfo"


            Case "Add"
                ' Add passes a new empty setting to the dialog and lists the setting the dialog
                ' returns in TerminalSetting. The list is saved whether or not the dialog was
                ' confirmed.
                Dim NewConnection As New frmConnection(New TerminalConnectionSetting)
                If NewConnection.ShowDialog = Windows.Forms.DialogResult.OK Then
                    AddConnectionToList(NewConnection.TerminalSetting)
                End If
                SaveConnectionList()
            Case "Delete"
                ' Only the list row is removed. The file is then rewritten from the rows that
                ' remain.
                If MsgBox("Opravdu odstranit vybrané připojení?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    lstConnections.Items.Remove(lstConnections.SelectedItems(0))
                    SaveConnectionList()
                End If
            Case "Edit"
                ' The dialog receives the item's own setting object. UpdateConnectionToList then
                ' finds the row again by c.ID, so the returned setting must keep that ID.
                Dim NewConnection As New frmConnection(CType(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting))
                If NewConnection.ShowDialog = Windows.Forms.DialogResult.OK Then
                    UpdateConnectionToList(NewConnection.TerminalSetting)
                End If
                SaveConnectionList()
            ' Every session is closed first. The End statement then stops the process at once, and
            ' no further form closing events run.
            Case "Konec"
                DisconnectAll()
                End
            Case "Export"
                Dim Dlg As New SaveFileDialog
                ' A new dialog starts with an empty Filter, so after the append it holds only the
                ' XML entry.
                Dlg.Filter += "XML file (*.xml)|*.xml"
                If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    SaveConnectionList(Dlg.FileName)
                End If
            Case "Import"
                ' Confirmation comes before the file choice. A file that fails to load is not
                ' saved: the saved list is loaded back instead.
                If MsgBox("Přepsat všechny aktuální nastavení připojení?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim Dlg As New OpenFileDialog
                    Dlg.Multiselect = False
                    Dlg.Filter += "XML file (*.xml)|*.xml"
                    If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        LoadConnectionList(Dlg.FileName)
                        ' LoadConnectionList() with no argument reloads the default file. On
                        ' success, SaveConnectionList() writes the imported rows over the default
                        ' file.
                        If ConnectionListLoadFailed Then LoadConnectionList() Else SaveConnectionList()
                    End If
                End If
            Case "About"

            Case "IxlezaOnline"

        End Select

    End Sub

#End Region

#Region "Connection List Settings"
    ''' <summary>
    ''' Rebuilds the list from CustomFile, or from ntcconfig.xml in the personal folder when
    ''' CustomFile is empty. Each child of the root element becomes one setting. The Session element
    ''' name written on save is not checked. ID, Name, Server, User and Pwd are required. A missing
    ''' one, a missing root or malformed XML throws to the outer Catch, which ends the loop, sets
    ''' ConnectionListLoadFailed and shows the method name and the error text.
    ''' </summary>
    Private Sub LoadConnectionList(Optional ByVal CustomFile As String = "")
        Try
            ' Items and groups are cleared before the file is checked or read. A missing file
            ' leaves the list empty, and a failure partway leaves only the sessions read so far.
            ConnectionListLoadFailed = False
            Me.lstConnections.Items.Clear()
            Me.lstConnections.Groups.Clear()
            ' Exit Sub inside Try still runs Finally, so EndUpdate, the sort and SetButtonLayout
            ' also run when the file does not exist.
            lstConnections.BeginUpdate()
            ' For example, an empty CustomFile gives the personal folder path followed by
            ' \ntcconfig.xml. IIf evaluates both branches, and both are harmless string
            ' expressions here.
            Dim PersonalFolder As String = CType(IIf(CustomFile.Length > 0, CustomFile, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\ntcconfig.xml"), String)
            If Not System.IO.File.Exists(PersonalFolder) Then
                Exit Sub
            End If

            Dim doc As New System.Xml.XmlDocument
            ' With no resolver, external DTDs and entities referenced by the file are not fetched
            ' during Load.
            doc.XmlResolver = Nothing
            doc.Load(PersonalFolder)

            Dim nodesList As System.Xml.XmlNodeList
            ' If the root element has another name, SelectSingleNode returns Nothing and reading
            ' ChildNodes throws, which marks the load as failed.
            nodesList = doc.SelectSingleNode("Ixleza.7.TerminalClientConfiguration").ChildNodes

            For Each node As System.Xml.XmlNode In nodesList
                Dim setting As TerminalConnectionSetting
                Try
                    ' If this constructor throws, the fallback below repeats it with an empty
                    ' Group. So a missing Group attribute puts the session in the "" group. A
                    ' missing required attribute throws again from the fallback.
                    setting = New TerminalConnectionSetting(node.Attributes("ID").Value, node.Attributes("Group").Value, node.Attributes("Name").Value, node.Attributes("Server").Value, node.Attributes("User").Value, Utils.DeCrypt("NTC", node.Attributes("Pwd").Value))
                Catch

                    setting = New TerminalConnectionSetting(node.Attributes("ID").Value, "", node.Attributes("Name").Value, node.Attributes("Server").Value, node.Attributes("User").Value, Utils.DeCrypt("NTC", node.Attributes("Pwd").Value))
                End Try
                ' Each optional attribute has its own Try. A missing attribute makes
                ' Attributes(name) return Nothing, so .Value throws. That case, or a value that
                ' CInt or CBool cannot convert, gives the default: Port 3389, Drives and Printers
                ' True, ColorPallete 24, and False or "" for the rest.
                Try
                    setting.Port = CInt(node.Attributes("Port").Value)
                Catch
                    setting.Port = 3389
                End Try
                Try
                    setting.Drives = CBool(node.Attributes("Drives").Value)
                Catch
                    setting.Drives = True
                End Try
                Try
                    setting.Printers = CBool(node.Attributes("Printers").Value)
                Catch
                    setting.Printers = True
                End Try
                Try
                    setting.ColorPallete = CInt(node.Attributes("ColorPallete").Value)
                Catch
                    setting.ColorPallete = 24
                End Try
                Try
                    setting.ConsoleUser = CBool(node.Attributes("ConsoleUser").Value)
                Catch
                    setting.ConsoleUser = False
                End Try
                Try
                    setting.SmartSize = CBool(node.Attributes("SmartSize").Value)
                Catch
                    setting.SmartSize = False
                End Try
                Try
                    setting.Gateway = node.Attributes("Gateway").Value
                Catch
                    setting.Gateway = ""
                End Try
                Try
                    setting.ConnectionUseIxlezaSSL = CBool(node.Attributes("UseIxlezaSSL").Value)
                Catch
                    setting.ConnectionUseIxlezaSSL = False
                End Try
                Try
                    setting.ConnectionCertFileName = node.Attributes("CertFile").Value
                Catch
                    setting.ConnectionCertFileName = ""
                End Try
                Try
                    setting.ConnectionUserLogOut = CBool(node.Attributes("UserLogOut").Value)
                Catch
                    setting.ConnectionUserLogOut = False
                End Try
                ' AddConnectionToList resets the status to Offline, so every loaded row starts as
                ' disconnected.
                AddConnectionToList(setting)
            Next
        Catch ex As Exception
            ' Rows added before the failure stay in the list.
            ConnectionListLoadFailed = True
            MsgBox("Chyba v: " & System.Reflection.MethodBase.GetCurrentMethod.ToString() & vbCrLf & ex.Message.ToString())
        Finally
            SetButtonLayout()
            ' Sorting is set to None and back to Ascending, with a refresh after each step. This
            ' makes the main-column sort apply again even when Ascending was already set.
            Me.lstConnections.MainColumn.Sorting = Infragistics.Win.UltraWinListView.Sorting.None
            Me.lstConnections.Items.RefreshSort(True)
            Me.lstConnections.MainColumn.Sorting = Infragistics.Win.UltraWinListView.Sorting.Ascending
            Me.lstConnections.Items.RefreshSort(True)
            lstConnections.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' The item key is the setting ID. StateChanged and UpdateConnectionToList use it to find the
    ''' row again. The item is added to the collection before SubItems("Server") is set. Groups are
    ''' created on demand by name, and an empty name is a group too. The status is forced to
    ''' Offline, and StateChanged then paints the row.
    ''' </summary>
    Private Sub AddConnectionToList(ByVal c As TerminalConnectionSetting)
        Dim itm = New Infragistics.Win.UltraWinListView.UltraListViewItem(c.ID)
        lstConnections.Items.Add(itm)
        itm.Value = c.Name
        itm.Tag = c
        itm.SubItems("Server").Value = c.Server
        If Not lstConnections.Groups.Exists(c.Group) Then
            lstConnections.Groups.Add(c.Group)
        End If
        itm.Group = lstConnections.Groups(c.Group)
        c.ConnectionStatus = TerminalConnectionSetting.ConnectionStatusList.Offline
        StateChanged(c)
    End Sub

    ''' <summary>
    ''' The group is created before the assignment below looks it up. The existing item is found by
    ''' c.ID, then removed and re-added with its new name, server, group and setting. Unlike
    ''' AddConnectionToList, the status is not reset, so the row shows whatever status c holds.
    ''' </summary>
    Private Sub UpdateConnectionToList(ByVal c As TerminalConnectionSetting)
        If Not lstConnections.Groups.Exists(c.Group) Then
            lstConnections.Groups.Add(c.Group)
        End If
        Dim itm As Infragistics.Win.UltraWinListView.UltraListViewItem = lstConnections.Items(c.ID)
        lstConnections.Items.Remove(itm)
        lstConnections.Items.Add(itm)
        itm.Value = c.Name
        itm.Tag = c
        itm.SubItems("Server").Value = c.Server
        itm.Group = lstConnections.Groups(c.Group)
        StateChanged(c)
    End Sub

    ''' <summary>
    ''' Writes every row that has a Tag as a Session element under the root, with each setting as a
    ''' string attribute. Pwd goes through Utils.EnCrypt, the counterpart of the Utils.DeCrypt call
    ''' on load. The target path follows the same CustomFile rule as LoadConnectionList. Errors are
    ''' shown in a message box and not passed on.
    ''' </summary>
    Private Sub SaveConnectionList(Optional ByVal CustomFile As String = "")
        Try
            Dim PersonalFolder As String = CType(IIf(CustomFile.Length > 0, CustomFile, Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\ntcconfig.xml"), String)
            ' The empty file is written only when the path does not exist. xmlDocument.Save
            ' overwrites the file in either case.
            If Not System.IO.File.Exists(PersonalFolder) Then
                System.IO.File.WriteAllText(PersonalFolder, "")
            End If
            Dim xmlDocument As New System.Xml.XmlDocument()
            Dim xmlNewNode As System.Xml.XmlNode
            Dim xmlNewAttr As System.Xml.XmlAttribute
            Dim xmlDeclaration As System.Xml.XmlDeclaration = xmlDocument.CreateXmlDeclaration("1.0", "UTF-8", Nothing)

            xmlDocument.AppendChild(xmlDeclaration)
            Dim xmlFirstElement As System.Xml.XmlElement = xmlDocument.CreateElement("Ixleza.7.TerminalClientConfiguration")

            xmlDocument.AppendChild(xmlFirstElement)

            ' Search hides rows only by setting Visible, so filtered-out rows are still in Items
            ' and are saved too.
            For Each itm As Infragistics.Win.UltraWinListView.UltraListViewItem In Me.lstConnections.Items
                If itm.Tag IsNot Nothing Then
                    Dim setting As TerminalConnectionSetting = CType(itm.Tag, TerminalConnectionSetting)
                    xmlNewNode = xmlDocument.CreateElement("Session")
                    xmlFirstElement.AppendChild(xmlNewNode)

                    With setting
                        xmlNewAttr = xmlDocument.CreateAttribute("ID")
                        xmlNewAttr.Value = .ID
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Group")
                        xmlNewAttr.Value = .Group
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Name")
                        xmlNewAttr.Value = .Name
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Server")
                        xmlNewAttr.Value = .Server
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("User")
                        xmlNewAttr.Value = .User
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Pwd")
                        xmlNewAttr.Value = Utils.EnCrypt("NTC", .Pwd)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Port")
                        ' CStr of a Boolean gives True or False, which CBool reads back on load.
                        ' Port and ColorPallete are written as plain integers for CInt.
                        xmlNewAttr.Value = CStr(.Port)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Drives")
                        xmlNewAttr.Value = CStr(.Drives)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Printers")
                        xmlNewAttr.Value = CStr(.Printers)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("ColorPallete")
                        xmlNewAttr.Value = CStr(.ColorPallete)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("ConsoleUser")
                        xmlNewAttr.Value = CStr(.ConsoleUser)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("SmartSize")
                        xmlNewAttr.Value = CStr(.SmartSize)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("Gateway")
                        xmlNewAttr.Value = .Gateway
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        ' The attribute names UseIxlezaSSL and CertFile differ from the property
                        ' names. Load reads these same names.
                        xmlNewAttr = xmlDocument.CreateAttribute("UseIxlezaSSL")
                        xmlNewAttr.Value = CStr(.ConnectionUseIxlezaSSL)
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("CertFile")
                        xmlNewAttr.Value = .ConnectionCertFileName
                        xmlNewNode.Attributes.Append(xmlNewAttr)

                        xmlNewAttr = xmlDocument.CreateAttribute("UserLogOut")
                        xmlNewAttr.Value = CStr(.ConnectionUserLogOut)
                        xmlNewNode.Attributes.Append(xmlNewAttr)
                    End With


                End If
            Next

            xmlDocument.Save(PersonalFolder)

        Catch ex As Exception
            MsgBox("Chyba v: " & System.Reflection.MethodBase.GetCurrentMethod.ToString() & vbCrLf & ex.Message.ToString())
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' A right-click adds the row under the cursor to the selection. Clicks on empty space change
    ''' nothing. Because the row is added rather than replacing the selection, more than one item
    ''' can end up selected, and SetButtonLayout enables the per-item tools only for exactly one.
    ''' </summary>
    Private Sub lstConnections_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lstConnections.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lstConnections.ItemFromPoint(e.Location) Is Nothing = False Then
                lstConnections.SelectedItems.Add(lstConnections.ItemFromPoint(e.Location))
            End If

        End If

    End Sub

#Region "Search"
    Private Sub txtSearch_EditorButtonClick(sender As Object, e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtSearch.EditorButtonClick
        ' Only the editor button with key "clear" is handled. It empties the search text.
        If e.Button.Key = "clear" Then
            txtSearch.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Filters rows by a case-insensitive substring match on the item value, which holds the
    ''' connection name. For example, "srv" matches "Main SRV01" because both sides are upper-cased.
    ''' Empty text matches every name, so all rows show again. Group headers are hidden while a
    ''' filter is active and shown again when the text is empty.
    ''' </summary>
    Private Sub txtSearch_ValueChanged(sender As Object, e As EventArgs) Handles txtSearch.ValueChanged
        lstConnections.BeginUpdate()
        If txtSearch.Text.Length > 0 Then
            txtSearch.ButtonsRight.Item("clear").Visible = True
            Me.lstConnections.GroupHeadersVisible = Infragistics.Win.DefaultableBoolean.False
        Else
            txtSearch.ButtonsRight.Item("clear").Visible = False
            Me.lstConnections.GroupHeadersVisible = Infragistics.Win.DefaultableBoolean.True
        End If

        For Each itm As Infragistics.Win.UltraWinListView.UltraListViewItem In lstConnections.Items
            itm.Visible = True
        Next

        For Each itm As Infragistics.Win.UltraWinListView.UltraListViewItem In lstConnections.Items
            If itm.Value.ToString().ToUpper.Contains(txtSearch.Text.ToUpper) Then
                itm.Visible = True
            Else
                itm.Visible = False
            End If

        Next
        lstConnections.EndUpdate()
    End Sub
#End Region

#Region "Button Enable/Disable Layout"
    ''' <summary>
    ''' Delete and Edit need exactly one selected item. Connect is enabled only for an Offline item
    ''' and Odpojit only for an Online one. Both are disabled while Connecting. DisconnectAll
    ''' depends only on whether any session window exists, not on the selection.
    ''' </summary>
    Private Sub SetButtonLayout()
        If Me.lstConnections.SelectedItems.Count = 1 Then
            'Enable buttons for selected item
            UltraToolbarsManager1.Tools.Item("Delete").SharedProps.Enabled = True
            UltraToolbarsManager1.Tools.Item("Edit").SharedProps.Enabled = True

            ' DirectCast assumes every row's Tag holds a TerminalConnectionSetting, as
            ' AddConnectionToList sets it.
            Select Case DirectCast(lstConnections.SelectedItems(0).Tag, TerminalConnectionSetting).ConnectionStatus
                Case TerminalConnectionSetting.ConnectionStatusList.Connecting
                    UltraToolbarsManager1.Tools.Item("Odpojit").SharedProps.Enabled = False
                    UltraToolbarsManager1.Tools.Item("Connect").SharedProps.Enabled = False
                Case TerminalConnectionSetting.ConnectionStatusList.Offline
                    UltraToolbarsManager1.Tools.Item("Odpojit").SharedProps.Enabled = False
                    UltraToolbarsManager1.Tools.Item("Connect").SharedProps.Enabled = True
                Case TerminalConnectionSetting.ConnectionStatusList.Online
                    UltraToolbarsManager1.Tools.Item("Odpojit").SharedProps.Enabled = True
                    UltraToolbarsManager1.Tools.Item("Connect").SharedProps.Enabled = False
            End Select
        Else
            'Disable buttons for selected item
            UltraToolbarsManager1.Tools.Item("Odpojit").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools.Item("Delete").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools.Item("Edit").SharedProps.Enabled = False
            UltraToolbarsManager1.Tools.Item("Connect").SharedProps.Enabled = False
        End If
        If ActiveSessions() > 0 Then
            UltraToolbarsManager1.Tools.Item("DisconnectAll").SharedProps.Enabled = True
        Else
            UltraToolbarsManager1.Tools.Item("DisconnectAll").SharedProps.Enabled = False
        End If


    End Sub

#End Region


    ''' <summary>
    ''' Counts open frmSubterminal windows, whatever their connection status. It returns 0 when no
    ''' MDI parent is set, which lets SetButtonLayout run safely during construction.
    ''' </summary>
    Private Function ActiveSessions() As Integer
        Dim RetValue As Integer = 0
        If MDIController Is Nothing Then Return RetValue
        For Each Chld As Form In MDIController.MdiChildren
            If TypeOf Chld Is frmSubterminal Then
                RetValue += 1
            End If
        Next
        Return RetValue
    End Function

    Private Sub frmWelcome_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub frmWelcome_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
