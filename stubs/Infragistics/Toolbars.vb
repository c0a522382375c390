' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinToolbars): a toolbars
' manager that keeps its tools by key and shows them through WinForms tool strips (toolbars in
' the dock areas, popup menus as drop-downs), written from the project's callers. Draw and
' creation filters, styles and appearances beyond caption, image and enabled state are kept as
' values only; no filter is ever called.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinToolbars

    Public Enum ToolDisplayStyle
        [Default] = 0
        ImageAndText = 1
        TextOnlyAlways = 2
        ImageOnlyOnToolbars = 4
    End Enum

    Public Enum ToolbarStyle
        [Default] = 0
        Office2010 = 7
    End Enum

    Public Enum GrabHandleStyle
        [Default] = 0
        None = 1
        Hidden = 2
        OnHover = 3
    End Enum

    Public Enum DockedPosition
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum

    Public Enum StateButtonMenuDisplayStyle
        [Default] = 0
        DisplayToolImage = 1
    End Enum

    Public Enum StateButtonToolbarDisplayStyle
        [Default] = 0
        Glyph = 1
    End Enum

    ''' <summary>Properties named in PropertyChanged; IToolbar waits for DockWithinContainer (67).</summary>
    Public Enum PropertyIds
        DockWithinContainer = 67
    End Enum

    '------------------------------------------------------------------------------------------
    ' Tools
    '------------------------------------------------------------------------------------------

    ''' <summary>The appearances of a tool; the image shown is that of Appearance.</summary>
    Public Class ToolAppearances
        Public Property Appearance As New Appearance
        Public Property PressedAppearance As New Appearance
    End Class

    ''' <summary>Values that every instance of a tool (same key, same manager) shares.</summary>
    Public Class SharedProps
        Private ReadOnly _tool As ToolBase
        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _shortcut As Shortcut
        Private _displayStyle As ToolDisplayStyle

        Friend Sub New(tool As ToolBase)
            _tool = tool
        End Sub

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Changed()
            End Set
        End Property
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                Changed()
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property
        Public Property Shortcut As Shortcut
            Get
                Return _shortcut
            End Get
            Set(value As Shortcut)
                _shortcut = value
                Changed()
            End Set
        End Property
        Public Property DisplayStyle As ToolDisplayStyle
            Get
                Return _displayStyle
            End Get
            Set(value As ToolDisplayStyle)
                _displayStyle = value
                Changed()
            End Set
        End Property
        ''' <summary>
        ''' DescriptionOnMenu, MergeOrder and Spring are only stored and nothing reads them, while
        ''' Infragistics shows the description in menus, merges toolbars by MergeOrder and stretches
        ''' a spring tool across the free room.
        ''' </summary>
        Public Property DescriptionOnMenu As String = ""
        Public Property MergeOrder As Integer
        Public Property Spring As Boolean
        Public ReadOnly Property AppearancesSmall As New ToolAppearances
        Public ReadOnly Property AppearancesLarge As New ToolAppearances

        Friend ReadOnly Property Image As Image
            Get
                Return If(TryCast(AppearancesSmall.Appearance.Image, Image), TryCast(AppearancesLarge.Appearance.Image, Image))
            End Get
        End Property

        Private Sub Changed()
            Dim m = _tool.ToolbarsManager
            If m IsNot Nothing Then m.RefreshTool(_tool.Key)
        End Sub
    End Class

    ''' <summary>Values of one placement of a tool (in a toolbar or a menu).</summary>
    Public Class InstanceProps
        Public Property IsFirstInGroup As Boolean
        ''' <summary>
        ''' Kept only: each item takes the size its tool strip gives it, while Infragistics sizes
        ''' the tool instance to this width.
        ''' </summary>
        Public Property Width As Integer
    End Class

    ''' <summary>
    ''' A tool. The one in the manager's Tools is the root; toolbars and menus hold instances with
    ''' the same key, which show the root's SharedProps.
    ''' </summary>
    Public MustInherit Class ToolBase
        Protected Sub New(key As String)
            Me.Key = key
            SharedPropsInternal = New SharedProps(Me)
        End Sub

        Public ReadOnly Property Key As String
        ''' <summary>This object's own shared values (what the designer writes on root tools).</summary>
        Public ReadOnly Property SharedPropsInternal As SharedProps
        Public ReadOnly Property InstanceProps As New InstanceProps

        ''' <summary>The shared values of the root tool with this key.</summary>
        Public ReadOnly Property SharedProps As SharedProps
            Get
                Return Root.SharedPropsInternal
            End Get
        End Property

        Friend Parent As ToolsCollection

        Public ReadOnly Property ToolbarsManager As UltraToolbarsManager
            Get
                Return If(Parent Is Nothing, Nothing, Parent.Manager)
            End Get
        End Property

        Friend ReadOnly Property Root As ToolBase
            Get
                Dim m = ToolbarsManager
                Dim r = If(m Is Nothing, Nothing, m.Tools.Find(Key))
                Return If(r, Me)
            End Get
        End Property
    End Class

    Public Class ButtonTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    Public Class LabelTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    ''' <summary>
    ''' This class has no Control property, and CreateItem shows the tool as a plain clickable
    ''' button with its caption. Infragistics hosts a control inside the toolbar for this kind of
    ''' tool.
    ''' </summary>
    Public Class ControlContainerTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
    End Class

    ''' <summary>A button that stays pressed; in an option set only one tool is checked.</summary>
    Public Class StateButtonTool
        Inherits ToolBase
        Private _checked As Boolean
        Private _optionSet As OptionSet

        Public Sub New(key As String)
            MyBase.New(key)
        End Sub
        ''' <summary>The designers pass an empty option set key: the tool belongs to no option set.</summary>
        Public Sub New(key As String, optionSetKey As String)
            ' optionSetKey is ignored, so the tool starts in no option set until OptionSet is
            ' assigned. Infragistics puts the tool in the option set that has this key.
            MyBase.New(key)
        End Sub

        ''' <summary>
        ''' Both styles are only stored: a checked state button always shows a check mark in a menu
        ''' and a pressed button on a toolbar, whatever these are set to.
        ''' </summary>
        Public Property MenuDisplayStyle As StateButtonMenuDisplayStyle
        Public Property ToolbarDisplayStyle As StateButtonToolbarDisplayStyle

        Private ReadOnly Property RootState As StateButtonTool
            Get
                Return If(TryCast(Root, StateButtonTool), Me)
            End Get
        End Property

        Public Property OptionSet As OptionSet
            Get
                Return RootState._optionSet
            End Get
            Set(value As OptionSet)
                RootState._optionSet = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return RootState._checked
            End Get
            Set(value As Boolean)
                Dim r = RootState
                If r._checked = value Then Return
                r._checked = value
                Dim m = ToolbarsManager
                If m Is Nothing Then Return
                If value AndAlso r._optionSet IsNot Nothing Then
                    For Each t In m.Tools
                        Dim s = TryCast(t, StateButtonTool)
                        If s IsNot Nothing AndAlso s IsNot r AndAlso s._optionSet Is r._optionSet AndAlso s._checked Then
                            s._checked = False
                            m.RefreshTool(s.Key)
                        End If
                    Next
                End If
                m.RefreshTool(Key)
            End Set
        End Property
    End Class

    ''' <summary>A menu of tools; shown from a toolbar, by ShowPopup or as a context menu.</summary>
    Public Class PopupMenuTool
        Inherits ToolBase
        Public Sub New(key As String)
            MyBase.New(key)
            Tools = New ToolsCollection(Me)
        End Sub

        Public ReadOnly Property Tools As ToolsCollection

        ''' <summary>Opens this menu at a point on the screen.</summary>
        Public Sub ShowPopup(location As Point)
            Dim m = ToolbarsManager
            If m IsNot Nothing Then m.ShowPopup(Key, location)
        End Sub
    End Class

    ''' <summary>A group of state buttons of which only one is checked.</summary>
    Public Class OptionSet
        Public Sub New(key As String, allowAllUp As Boolean)
            Me.Key = key
            Me.AllowAllUp = allowAllUp
        End Sub
        Public ReadOnly Property Key As String
        Public Property AllowAllUp As Boolean
    End Class

    Public Class OptionSetsCollection
        Inherits Collection(Of OptionSet)
        Public Overloads Function Add(allowAllUp As Boolean, key As String) As OptionSet
            Dim s As New OptionSet(key, allowAllUp)
            Add(s)
            Return s
        End Function
        Public Function Exists(key As String) As Boolean
            Return Me.Any(Function(s) String.Equals(s.Key, key, StringComparison.OrdinalIgnoreCase))
        End Function
        Default Public Overloads ReadOnly Property Item(key As String) As OptionSet
            Get
                Return Me.First(Function(s) String.Equals(s.Key, key, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    ''' <summary>Walks a tools collection (Tools.GetEnumerator).</summary>
    Public Class ToolEnumerator
        Implements System.Collections.IEnumerator
        Private ReadOnly _tools As IList(Of ToolBase)
        Private _index As Integer = -1

        Friend Sub New(tools As IList(Of ToolBase))
            _tools = tools
        End Sub
        Public ReadOnly Property Current As ToolBase
            Get
                Return _tools(_index)
            End Get
        End Property
        Private ReadOnly Property CurrentObject As Object Implements System.Collections.IEnumerator.Current
            Get
                Return Current
            End Get
        End Property
        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            _index += 1
            Return _index < _tools.Count
        End Function
        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            _index = -1
        End Sub
    End Class

    ''' <summary>
    ''' The tools of a manager (the roots), of a popup menu or of a toolbar (instances). Keys are
    ''' matched without regard to case.
    ''' </summary>
    Public Class ToolsCollection
        Inherits OwnedItemsCollection(Of ToolBase)
        Private ReadOnly _owner As Object

        Friend Sub New(owner As Object)
            _owner = owner
        End Sub

        Friend ReadOnly Property Manager As UltraToolbarsManager
            Get
                If TypeOf _owner Is UltraToolbarsManager Then Return DirectCast(_owner, UltraToolbarsManager)
                If TypeOf _owner Is ToolBase Then Return DirectCast(_owner, ToolBase).ToolbarsManager
                If TypeOf _owner Is UltraToolbar Then Return DirectCast(_owner, UltraToolbar).Manager
                Return Nothing
            End Get
        End Property

        Friend Function Find(key As String) As ToolBase
            For Each t In Items
                If String.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase) Then Return t
            Next
            Return Nothing
        End Function

        Public Function Exists(key As String) As Boolean
            Return Find(key) IsNot Nothing
        End Function

        Default Public Overloads ReadOnly Property Item(key As String) As ToolBase
            Get
                Dim t = Find(key)
                If t Is Nothing Then Throw New KeyNotFoundException("No tool with key '" & key & "'.")
                Return t
            End Get
        End Property

        Public Sub AddRange(tools As ToolBase())
            For Each t In tools
                Add(t)
            Next
        End Sub

        ''' <summary>Adds an instance of the manager's tool with this key.</summary>
        Public Function AddTool(key As String) As ToolBase
            Dim m = Manager
            Dim root = If(m Is Nothing, Nothing, m.Tools.Find(key))
            If root Is Nothing Then Throw New ArgumentException("The manager has no tool with key '" & key & "'.")
            Dim instance = DirectCast(Activator.CreateInstance(root.GetType(), root.Key), ToolBase)
            Add(instance)
            Return instance
        End Function

        Public Shadows Function GetEnumerator() As ToolEnumerator
            Return New ToolEnumerator(Items)
        End Function

        Protected Overrides Sub Own(item As ToolBase, owned As Boolean)
            item.Parent = If(owned, Me, Nothing)
        End Sub
        Protected Overrides Sub Changed()
            Dim m = Manager
            If m IsNot Nothing Then m.RebuildToolbars()
        End Sub
    End Class

    '------------------------------------------------------------------------------------------
    ' Toolbars and settings
    '------------------------------------------------------------------------------------------

    Public Class ToolbarSettings
        ''' <summary>
        ''' None of these settings is applied: every strip uses the default WinForms border, padding
        ''' and item spacing, while Infragistics lays toolbars out with these values.
        ''' </summary>
        Public Property BorderStyleDocked As UIElementBorderStyle
        ''' <summary>
        ''' BuildStrip hides the grip of every strip, whatever this says, so no toolbar here can be
        ''' grabbed by its handle as it can with Infragistics by default.
        ''' </summary>
        Public Property GrabHandleStyle As GrabHandleStyle
        Public Property AllowCustomize As DefaultableBoolean
        ''' <summary>
        ''' Only stored: the user cannot float, hide, customize or redock toolbars in this stub,
        ''' while Infragistics offers these as the settings allow.
        ''' </summary>
        Public Property AllowFloating As DefaultableBoolean
        Public Property AllowHiding As DefaultableBoolean
        Public Property AllowDockBottom As DefaultableBoolean
        Public Property FillEntireRow As DefaultableBoolean
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingBottom As Integer
        Public Property ToolSpacing As Integer
        Public Property Appearance As New Appearance
        Public Property ToolAppearance As New Appearance
        Public Property HotTrackAppearance As New Appearance
        Public Property PressedAppearance As New Appearance
    End Class

    ''' <summary>
    ''' Only stored: the drop-downs use the default WinForms menu look, while Infragistics draws
    ''' menus and their icon area with these appearances.
    ''' </summary>
    Public Class MenuSettings
        Public Property Appearance As New Appearance
        Public Property ToolAppearance As New Appearance
        Public Property HotTrackAppearance As New Appearance
        Public Property PressedAppearance As New Appearance
        Public Property IconAreaAppearance As New Appearance
    End Class

    ''' <summary>A toolbar; the manager shows it in its top dock area, ordered by row and column.</summary>
    Public Class UltraToolbar
        Public Sub New(key As String)
            Me.Key = key
            NonInheritedTools = New ToolsCollection(Me)
        End Sub
        Public ReadOnly Property Key As String
        Public Property Text As String
        ''' <summary>
        ''' These two values only set the order of the strips. ShowStrips docks each strip to the
        ''' top in its own row, so two toolbars with the same DockedRow end up stacked. Infragistics
        ''' places toolbars that share a row side by side.
        ''' </summary>
        Public Property DockedColumn As Integer
        Public Property DockedRow As Integer
        Public Property IsMainMenuBar As Boolean
        Public ReadOnly Property NonInheritedTools As ToolsCollection
        Public ReadOnly Property Settings As New ToolbarSettings
        Friend Property Manager As UltraToolbarsManager
    End Class

    Public Class UltraToolbarsCollection
        Inherits OwnedItemsCollection(Of UltraToolbar)
        Private ReadOnly _manager As UltraToolbarsManager

        Friend Sub New(manager As UltraToolbarsManager)
            _manager = manager
        End Sub
        Public Sub AddRange(toolbars As UltraToolbar())
            For Each t In toolbars
                Add(t)
            Next
        End Sub
        Protected Overrides Sub Own(item As UltraToolbar, owned As Boolean)
            item.Manager = If(owned, _manager, Nothing)
        End Sub
        Protected Overrides Sub Changed()
            _manager.RebuildToolbars()
        End Sub
    End Class

    '------------------------------------------------------------------------------------------
    ' Events
    '------------------------------------------------------------------------------------------

    Public Class ToolClickEventArgs
        Inherits EventArgs
        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
        Public ReadOnly Property Tool As ToolBase
    End Class

    Public Class ToolDropdownEventArgs
        Inherits EventArgs
        Public Sub New(tool As ToolBase)
            Me.Tool = tool
        End Sub
        Public ReadOnly Property Tool As ToolBase
    End Class

    Public Delegate Sub ToolClickEventHandler(sender As Object, e As ToolClickEventArgs)
    Public Delegate Sub ToolDropdownEventHandler(sender As Object, e As ToolDropdownEventArgs)

    '------------------------------------------------------------------------------------------
    ' The manager
    '------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Keeps the tools and toolbars of a container. Toolbars are shown as tool strips (a menu
    ''' strip for the main menu bar) in the top dock area that names this manager; popup menu tools
    ''' open as drop-downs. Clicking a shown tool, or pressing its shortcut in the manager's form,
    ''' raises ToolClick; a state button toggles first.
    ''' </summary>
    Public Class UltraToolbarsManager
        Inherits Component
        Implements ISupportInitialize

        Private _initializing As Boolean
        Private _dockWithinContainer As Control
        Private _visible As Boolean = True
        Private ReadOnly _areas As New List(Of UltraToolbarsDockArea)
        Private ReadOnly _shownItems As New List(Of ToolStripItem)
        Private _popup As ContextMenuStrip
        Private ReadOnly _contextMenus As New Dictionary(Of Control, ContextMenuStrip)

        Public Event ToolClick As ToolClickEventHandler
        Public Event AfterToolDropdown As ToolDropdownEventHandler
        Public Event AfterToolCloseup As ToolDropdownEventHandler
        Public Event PropertyChanged As Infragistics.Win.PropertyChangedEventHandler

        Public Sub New()
            Tools = New ToolsCollection(Me)
            Toolbars = New UltraToolbarsCollection(Me)
            ToolShortcuts.Add(Me)
        End Sub
        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public ReadOnly Property Tools As ToolsCollection
        Public ReadOnly Property Toolbars As UltraToolbarsCollection
        Public ReadOnly Property OptionSets As New OptionSetsCollection
        Public ReadOnly Property ToolbarSettings As New ToolbarSettings
        Public ReadOnly Property MenuSettings As New MenuSettings
        Public Property Appearance As New Appearance
        Public Property DockAreaAppearance As New Appearance
        ''' <summary>
        ''' Style, UseOsThemes, UseAppStyling, UseFlatMode, ShowMenuShadows, RightAlignedMenus,
        ''' ShowQuickCustomizeButton and ShowFullMenusDelay are only stored, along with the two
        ''' appearances above. The strips draw with the default WinForms renderer, no
        ''' quick-customize button appears and menus always show all their items at once.
        ''' </summary>
        Public Property Style As ToolbarStyle
        Public Property UseOsThemes As DefaultableBoolean
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property ShowMenuShadows As DefaultableBoolean
        Public Property RightAlignedMenus As DefaultableBoolean
        Public Property ShowQuickCustomizeButton As Boolean = True
        Public Property ShowFullMenusDelay As Integer
        Public Property DesignerFlags As Integer
        Public Property DockWithinContainerBaseType As Type
        ''' <summary>Kept only; the tool strips draw themselves.</summary>
        Public Property DrawFilter As IUIElementDrawFilter

        Public Property DockWithinContainer As Control
            Get
                Return _dockWithinContainer
            End Get
            Set(value As Control)
                _dockWithinContainer = value
                RaiseEvent PropertyChanged(Me, New Infragistics.Win.PropertyChangedEventArgs(
                    New Infragistics.Shared.PropChangeInfo(Me, PropertyIds.DockWithinContainer, Nothing)))
            End Set
        End Property

        ''' <summary>False hides the dock areas of this manager.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                For Each a In _areas
                    a.Visible = value AndAlso a.HasStrips
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            OnEndInit()
        End Sub
        ''' <summary>Runs after the designer has set everything; shows the toolbars.</summary>
        Protected Overridable Sub OnEndInit()
            RebuildToolbars()
        End Sub

#Region "Popups"
        ''' <summary>Opens the popup menu tool with this key at the mouse position.</summary>
        Public Sub ShowPopup(key As String, owner As Control)
            ShowPopup(key, Cursor.Position)
        End Sub
        Public Sub ShowPopup(key As String, owner As Control, screenLocation As Point)
            ShowPopup(key, screenLocation)
        End Sub
        Public Sub ShowPopup(key As String, screenLocation As Point, owner As Control)
            ShowPopup(key, screenLocation)
        End Sub
        ''' <summary>Opens the popup menu tool with this key at a point on the screen.</summary>
        Public Sub ShowPopup(key As String, screenLocation As Point)
            If Not TypeOf Tools.Find(key) Is PopupMenuTool Then Return
            If _popup Is Nothing Then
                _popup = NewDropDown()
            ElseIf _popup.Visible Then
                _popup.Close()
            End If
            _popup.Tag = key
            FillMenu(_popup.Items, DirectCast(Tools.Find(key), PopupMenuTool))
            If _popup.Items.Count > 0 Then _popup.Show(screenLocation)
        End Sub

        ''' <summary>Gives the control the popup menu tool with this key as its right-click menu.</summary>
        Public Sub SetContextMenuUltra(control As Control, key As String)
            Dim menu As ContextMenuStrip = Nothing
            If Not _contextMenus.TryGetValue(control, menu) Then
                menu = NewDropDown()
                AddHandler menu.Opening, AddressOf ContextMenu_Opening
                _contextMenus(control) = menu
            End If
            menu.Tag = key
            control.ContextMenuStrip = menu
        End Sub

        Private Function NewDropDown() As ContextMenuStrip
            Dim d As New ContextMenuStrip
            AddHandler d.Opened, AddressOf DropDown_Opened
            AddHandler d.Closed, AddressOf DropDown_Closed
            Return d
        End Function

        Private Sub ContextMenu_Opening(sender As Object, e As CancelEventArgs)
            Dim menu = DirectCast(sender, ContextMenuStrip)
            Dim popup = TryCast(Tools.Find(CStr(menu.Tag)), PopupMenuTool)
            If popup IsNot Nothing Then FillMenu(menu.Items, popup)
            e.Cancel = popup Is Nothing OrElse menu.Items.Count = 0
        End Sub

        ''' <summary>The popup tool behind a drop-down: its key in a menu's Tag, or the tool itself.</summary>
        Private Function PopupOf(sender As Object) As ToolBase
            Dim tag = If(TypeOf sender Is ToolStripItem, DirectCast(sender, ToolStripItem).Tag, DirectCast(sender, ToolStripDropDown).Tag)
            If TypeOf tag Is String Then Return Tools.Find(CStr(tag))
            Return TryCast(tag, ToolBase)
        End Function

        Private Sub DropDown_Opened(sender As Object, e As EventArgs)
            Dim tool = PopupOf(sender)
            If tool IsNot Nothing Then RaiseEvent AfterToolDropdown(Me, New ToolDropdownEventArgs(tool))
        End Sub
        Private Sub DropDown_Closed(sender As Object, e As EventArgs)
            Dim tool = PopupOf(sender)
            If tool IsNot Nothing Then RaiseEvent AfterToolCloseup(Me, New ToolDropdownEventArgs(tool))
        End Sub
        Private Sub DropDownItem_Opening(sender As Object, e As EventArgs)
            Dim item = DirectCast(sender, ToolStripDropDownItem)
            FillMenu(item.DropDownItems, DirectCast(item.Tag, PopupMenuTool))
        End Sub
#End Region

#Region "Showing tools"
        Friend Sub AddDockArea(area As UltraToolbarsDockArea)
            If Not _areas.Contains(area) Then _areas.Add(area)
            RebuildToolbars()
        End Sub
        Friend Sub RemoveDockArea(area As UltraToolbarsDockArea)
            _areas.Remove(area)
        End Sub

        ''' <summary>Builds the tool strips of all toolbars again into the dock areas.</summary>
        Friend Sub RebuildToolbars()
            If _initializing OrElse _areas.Count = 0 Then Return
            _shownItems.Clear()
            For Each area In _areas
                Dim strips As New List(Of ToolStrip)
                ' Only a dock area at the Top receives strips. Areas on the Bottom, Left or Right
                ' are emptied and hidden, while Infragistics docks each toolbar at its own docked
                ' position.
                If area.DockedPosition = DockedPosition.Top Then
                    For Each bar In Toolbars.OrderBy(Function(b) b.DockedRow).ThenBy(Function(b) b.DockedColumn)
                        strips.Add(BuildStrip(bar, area))
                    Next
                End If
                area.ShowStrips(strips)
                area.Visible = _visible AndAlso area.HasStrips
            Next
        End Sub

        Private Function BuildStrip(bar As UltraToolbar, area As UltraToolbarsDockArea) As ToolStrip
            Dim strip As ToolStrip = If(bar.IsMainMenuBar, New MenuStrip, New ToolStrip)
            strip.GripStyle = ToolStripGripStyle.Hidden
            strip.Text = bar.Text
            If area.BackColor.A = 255 Then strip.BackColor = area.BackColor
            For Each t In bar.NonInheritedTools
                If t.InstanceProps.IsFirstInGroup AndAlso strip.Items.Count > 0 Then strip.Items.Add(New ToolStripSeparator)
                Dim item = CreateItem(t, False, bar.IsMainMenuBar)
                strip.Items.Add(item)
                _shownItems.Add(item)
            Next
            Return strip
        End Function

        ''' <summary>Fills a menu with the visible tools of a popup menu tool, as they are now.</summary>
        Private Sub FillMenu(items As ToolStripItemCollection, popup As PopupMenuTool)
            Dim old = items.Cast(Of ToolStripItem)().ToList()
            items.Clear()
            For Each i In old
                i.Dispose()
            Next
            Dim root = If(TryCast(popup.Root, PopupMenuTool), popup)
            For Each t In root.Tools
                If Not t.SharedProps.Visible Then Continue For
                If t.InstanceProps.IsFirstInGroup AndAlso items.Count > 0 Then items.Add(New ToolStripSeparator)
                items.Add(CreateItem(t, True, False))
            Next
        End Sub

        Private Function CreateItem(tool As ToolBase, inMenu As Boolean, inMenuBar As Boolean) As ToolStripItem
            Dim item As ToolStripItem
            If TypeOf tool Is PopupMenuTool Then
                Dim d As ToolStripDropDownItem = If(inMenu OrElse inMenuBar, New ToolStripMenuItem, DirectCast(New ToolStripDropDownButton, ToolStripDropDownItem))
                d.Tag = tool
                FillMenu(d.DropDownItems, DirectCast(tool, PopupMenuTool))
                AddHandler d.DropDownOpening, AddressOf DropDownItem_Opening
                AddHandler d.DropDownOpened, AddressOf DropDown_Opened
                AddHandler d.DropDownClosed, AddressOf DropDown_Closed
                item = d
            ElseIf TypeOf tool Is LabelTool Then
                item = New ToolStripLabel
            Else
                item = If(inMenu OrElse inMenuBar, New ToolStripMenuItem, DirectCast(New ToolStripButton, ToolStripItem))
                AddHandler item.Click, AddressOf Item_Click
            End If
            item.Tag = tool
            ApplyProps(item, inMenu)
            Return item
        End Function

        Private Shared Sub ApplyProps(item As ToolStripItem, inMenu As Boolean)
            Dim tool = DirectCast(item.Tag, ToolBase)
            Dim sp = tool.SharedProps
            item.Text = sp.Caption
            item.Enabled = sp.Enabled
            item.Available = sp.Visible
            item.Image = sp.Image
            Dim style = sp.DisplayStyle
            If style = ToolDisplayStyle.TextOnlyAlways OrElse item.Image Is Nothing Then
                item.DisplayStyle = ToolStripItemDisplayStyle.Text
            ElseIf style = ToolDisplayStyle.ImageOnlyOnToolbars AndAlso Not inMenu Then
                item.DisplayStyle = ToolStripItemDisplayStyle.Image
                item.ToolTipText = sp.Caption
            Else
                item.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End If
            Dim state = TryCast(tool, StateButtonTool)
            If TypeOf item Is ToolStripMenuItem Then
                Dim mi = DirectCast(item, ToolStripMenuItem)
                If state IsNot Nothing Then mi.Checked = state.Checked
                ' Only shown: ToolShortcuts handles the key.
                If sp.Shortcut <> Shortcut.None AndAlso inMenu Then mi.ShortcutKeyDisplayString = TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(CType(sp.Shortcut, Keys))
            ElseIf TypeOf item Is ToolStripButton AndAlso state IsNot Nothing Then
                DirectCast(item, ToolStripButton).Checked = state.Checked
            End If
        End Sub

        ''' <summary>Shows a changed tool in the toolbars (menus are filled when they open).</summary>
        Friend Sub RefreshTool(key As String)
            For Each item In _shownItems
                If String.Equals(DirectCast(item.Tag, ToolBase).Key, key, StringComparison.OrdinalIgnoreCase) Then ApplyProps(item, False)
            Next
        End Sub

        Private Sub Item_Click(sender As Object, e As EventArgs)
            ClickTool(DirectCast(DirectCast(sender, ToolStripItem).Tag, ToolBase))
        End Sub

        ''' <summary>
        ''' Clicks the visible, enabled tool with this shortcut when the key is pressed in the
        ''' manager's form: that of DockWithinContainer, or else of a control handling ToolClick,
        ''' while that control is shown and the manager is visible.
        ''' </summary>
        Friend Function ProcessShortcut(key As Keys, focused As Control) As Boolean
            Dim tool = Tools.FirstOrDefault(Function(t) t.SharedProps.Shortcut <> Shortcut.None AndAlso CType(t.SharedProps.Shortcut, Keys) = key AndAlso t.SharedProps.Enabled AndAlso t.SharedProps.Visible)
            If tool Is Nothing OrElse Not _visible Then Return False
            Dim homes As IEnumerable(Of Object) = {_dockWithinContainer}
            If _dockWithinContainer Is Nothing AndAlso ToolClickEvent IsNot Nothing Then homes = ToolClickEvent.GetInvocationList().Select(Function(d) d.Target)
            Dim forms = homes.OfType(Of Control)().Where(Function(h) h.Visible).Select(Function(h) h.FindForm()).ToList()
            Dim c = focused
            While c IsNot Nothing AndAlso Not forms.Any(Function(f) f Is c)
                c = c.Parent
            End While
            If c Is Nothing Then Return False
            ClickTool(tool)
            Return True
        End Function

        ''' <summary>A click on a tool: a state button toggles first, then ToolClick.</summary>
        Private Sub ClickTool(tool As ToolBase)
            Dim state = TryCast(tool, StateButtonTool)
            If state IsNot Nothing Then
                Dim os = state.OptionSet
                If Not (state.Checked AndAlso os IsNot Nothing AndAlso Not os.AllowAllUp) Then state.Checked = Not state.Checked
            End If
            RaiseEvent ToolClick(Me, New ToolClickEventArgs(tool))
        End Sub
#End Region

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each a In _areas.ToList()
                    a.ShowStrips(New List(Of ToolStrip))
                Next
                _areas.Clear()
                _shownItems.Clear()
                For Each pair In _contextMenus
                    If pair.Key.ContextMenuStrip Is pair.Value Then pair.Key.ContextMenuStrip = Nothing
                    pair.Value.Dispose()
                Next
                _contextMenus.Clear()
                If _popup IsNot Nothing Then _popup.Dispose()
                _popup = Nothing
                ToolShortcuts.Remove(Me)
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' The one way a tool's SharedProps.Shortcut works, for a tool in a toolbar, the menu bar or a
    ''' popup menu alike: a key pressed in a form goes to the managers (UltraToolbarsManager.ProcessShortcut).
    ''' </summary>
    Friend Class ToolShortcuts
        Implements IMessageFilter
        Private Shared ReadOnly Managers As New List(Of WeakReference)

        Shared Sub New()
            Application.AddMessageFilter(New ToolShortcuts)
        End Sub
        Friend Shared Sub Add(manager As UltraToolbarsManager)
            SyncLock Managers
                Managers.RemoveAll(Function(w) w.Target Is Nothing)
                Managers.Add(New WeakReference(manager))
            End SyncLock
        End Sub
        Friend Shared Sub Remove(manager As UltraToolbarsManager)
            SyncLock Managers
                Managers.RemoveAll(Function(w) w.Target Is manager)
            End SyncLock
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Const WM_KEYDOWN = &H100, WM_SYSKEYDOWN = &H104
            If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
            Dim focused = Control.FromChildHandle(m.HWnd)
            If focused Is Nothing Then Return False
            Dim key = CType(m.WParam.ToInt32(), Keys) Or Control.ModifierKeys
            Dim all As List(Of UltraToolbarsManager)
            SyncLock Managers
                all = Managers.Select(Function(w) TryCast(w.Target, UltraToolbarsManager)).Where(Function(x) x IsNot Nothing).ToList()
            End SyncLock
            Dim handled = False
            For Each manager In all
                If manager.ProcessShortcut(key, focused) Then handled = True
            Next
            Return handled
        End Function
    End Class

    ''' <summary>
    ''' The strip along one side of the container where the manager shows its toolbars; docks
    ''' itself to its side and takes the height (or width) of the tool strips in it.
    ''' </summary>
    Public Class UltraToolbarsDockArea
        Inherits Control

        Private _position As DockedPosition
        Private _manager As UltraToolbarsManager

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Dock = DockStyle.Top
        End Sub

        Public Property DockedPosition As DockedPosition
            Get
                Return _position
            End Get
            Set(value As DockedPosition)
                _position = value
                Select Case value
                    Case DockedPosition.Bottom : Dock = DockStyle.Bottom
                    Case DockedPosition.Left : Dock = DockStyle.Left
                    Case DockedPosition.Right : Dock = DockStyle.Right
                    Case Else : Dock = DockStyle.Top
                End Select
                If _manager IsNot Nothing Then _manager.RebuildToolbars()
            End Set
        End Property

        Public Property ToolbarsManager As UltraToolbarsManager
            Get
                Return _manager
            End Get
            Set(value As UltraToolbarsManager)
                If _manager IsNot Nothing Then _manager.RemoveDockArea(Me)
                _manager = value
                If value IsNot Nothing Then value.AddDockArea(Me)
            End Set
        End Property

        Friend ReadOnly Property HasStrips As Boolean
            Get
                Return Controls.OfType(Of ToolStrip)().Any()
            End Get
        End Property

        Friend Sub ShowStrips(strips As List(Of ToolStrip))
            SuspendLayout()
            For Each old In Controls.OfType(Of ToolStrip)().ToList()
                Controls.Remove(old)
                old.Dispose()
            Next
            Dim vertical = _position = DockedPosition.Left OrElse _position = DockedPosition.Right
            Dim extent = 0
            ' Docked controls stack from the last added, so the first toolbar is added last.
            For i = strips.Count - 1 To 0 Step -1
                Dim s = strips(i)
                If vertical Then
                    s.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
                    s.Dock = DockStyle.Left
                    extent += s.PreferredSize.Width
                Else
                    s.Dock = DockStyle.Top
                    extent += s.PreferredSize.Height
                End If
                Controls.Add(s)
            Next
            If vertical Then Width = extent Else Height = extent
            ResumeLayout()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _manager IsNot Nothing Then _manager.RemoveDockArea(Me)
            MyBase.Dispose(disposing)
        End Sub
    End Class

    '------------------------------------------------------------------------------------------
    ' Elements named by the project's draw filters (never created: the tool strips draw).
    '------------------------------------------------------------------------------------------

    Public Class PopupMenuControlUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class PopupMenuItemAreaUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class PopupMenuSideStripUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class PopupMenuItemUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class PopupMenuItemImageAreaUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class PopupMenuSeparatorItemUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ToolSeparatorUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ButtonToolUIElement
        Inherits ButtonUIElementBase
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class ArrowUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class CheckMarkUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class CheckMarkImageUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win
    ''' <summary>The separator colour that IToolbar's draw filter reads from a menu's resolved appearance.</summary>
    Partial Public Structure AppearanceData
        Public Property BackColorDisabled2 As Color
    End Structure
End Namespace
