' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinTabbedMdi): tabbed MDI
' on WinForms MDI, written from the project's callers. The MDI children of MdiParent fill the
' MDI area without frames, with a strip of tab buttons over it to switch between them (and a
' button that closes the selected one).
' Appearances and tab styles are kept as values only.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinTabbedMdi

    ''' <summary>
    ''' Gives the MDI children shown in MdiParent a ToolStripButton on one strip docked over the MDI
    ''' area, makes each such child frameless and docked to fill, and raises the selecting and
    ''' closing events from the parent's MdiChildActivate and the children's FormClosing and
    ''' FormClosed; unlike the Infragistics manager, there is a single strip with no tab groups, and
    ''' the settings and appearance objects change nothing on screen.
    ''' </summary>
    Public Enum MdiClientBorderStyle
        [Default] = 0
    End Enum

    Public Class MdiTabGroupSettings
        Public Property ButtonStyle As UIElementButtonStyle
        Public Property TabButtonStyle As UIElementButtonStyle
        Public Property CloseButtonLocation As Infragistics.Win.UltraWinTabs.TabCloseButtonLocation
        Public Property TabStyle As Infragistics.Win.UltraWinTabs.TabStyle
        ''' <summary>
        ''' MaxTabWidth and TabHeight are stored only: the Infragistics manager sizes its tabs by
        ''' them, while here the ToolStrip sizes each tab button to its text.
        ''' </summary>
        Public Property MaxTabWidth As Integer
        Public Property TabHeight As Integer
        Public Property ShowButtonSeparators As DefaultableBoolean
        Public Property ShowTabListButton As DefaultableBoolean
        Public Property SpaceAfterTabs As DefaultableInteger
        Public Property SpaceBeforeTabs As DefaultableInteger
        Public Property TabAreaAppearance As New Appearance
        Public ReadOnly Property TabAreaMargins As New Margins
    End Class

    Public Class MdiTabSettings
        Public Property CloseButtonVisibility As Infragistics.Win.UltraWinTabs.TabCloseButtonVisibility
        ''' <summary>
        ''' DisplayFormIcon is not applied: the tab buttons here show only the form's text, whereas
        ''' Infragistics can draw the form's icon on the tab.
        ''' </summary>
        Public Property DisplayFormIcon As DefaultableBoolean
        Public Property HotTrack As DefaultableBoolean
        Public Property TabAppearance As New Appearance
        Public Property ActiveTabAppearance As New Appearance
        Public Property SelectedTabAppearance As New Appearance
        Public Property HotTrackTabAppearance As New Appearance
    End Class

    ''' <summary>The tab of one MDI child form.</summary>
    Public Class MdiTab
        Private ReadOnly _manager As UltraTabbedMdiManager
        Friend ReadOnly Button As ToolStripButton

        Friend Sub New(manager As UltraTabbedMdiManager, form As Form)
            _manager = manager
            Me.Form = form
            Button = New ToolStripButton(form.Text) With {.Tag = Me}
        End Sub

        Public ReadOnly Property Form As Form
        ''' <summary>True while the tab's form is the active MDI child.</summary>
        Public ReadOnly Property IsFormActive As Boolean
            Get
                Return _manager.MdiParent IsNot Nothing AndAlso _manager.MdiParent.ActiveMdiChild Is Form
            End Get
        End Property
    End Class

    Public Class MdiTabEventArgs
        Inherits EventArgs
        Public Sub New(tab As MdiTab)
            Me.Tab = tab
        End Sub
        Public ReadOnly Property Tab As MdiTab
    End Class

    Public Class CancelableMdiTabEventArgs
        Inherits CancelEventArgs
        Public Sub New(tab As MdiTab)
            Me.Tab = tab
        End Sub
        Public ReadOnly Property Tab As MdiTab
    End Class

    Public Delegate Sub MdiTabEventHandler(sender As Object, e As MdiTabEventArgs)
    Public Delegate Sub CancelableMdiTabEventHandler(sender As Object, e As CancelableMdiTabEventArgs)

    ''' <summary>
    ''' Gives each MDI child of MdiParent a tab. InitializeTab is raised when a child is first
    ''' shown; TabSelecting (cancelable) and TabSelected when another child becomes active, by its
    ''' tab or otherwise; TabClosing (cancelable) when a child is about to close.
    ''' </summary>
    Public Class UltraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize

        Private _mdiParent As Form
        Private _client As MdiClient
        Private _strip As ToolStrip
        Private ReadOnly _tabs As New List(Of MdiTab)
        Private _selected As MdiTab

        Public Event InitializeTab As MdiTabEventHandler
        Public Event TabSelecting As CancelableMdiTabEventHandler
        Public Event TabSelected As MdiTabEventHandler
        Public Event TabClosing As CancelableMdiTabEventHandler

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Appearance As New Appearance
        Public Property BorderStyle As MdiClientBorderStyle
        Public ReadOnly Property TabGroupSettings As New MdiTabGroupSettings
        Public ReadOnly Property TabSettings As New MdiTabSettings
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean

        Public Property MdiParent As Form
            Get
                Return _mdiParent
            End Get
            Set(value As Form)
                If _mdiParent IsNot Nothing Then
                    RemoveHandler _mdiParent.ControlAdded, AddressOf Parent_ControlAdded
                    RemoveHandler _mdiParent.MdiChildActivate, AddressOf Parent_MdiChildActivate
                End If
                _mdiParent = value
                If value Is Nothing Then Return
                AddHandler value.ControlAdded, AddressOf Parent_ControlAdded
                AddHandler value.MdiChildActivate, AddressOf Parent_MdiChildActivate
                For Each c In value.Controls.OfType(Of MdiClient)()
                    Attach(c)
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' The designer sets MdiParent before IsMdiContainer, so the MDI client may come later.
        Private Sub Parent_ControlAdded(sender As Object, e As ControlEventArgs)
            If TypeOf e.Control Is MdiClient Then Attach(DirectCast(e.Control, MdiClient))
        End Sub

        Private Sub Attach(client As MdiClient)
            If _client Is client Then Return
            _client = client
            AddHandler client.ControlAdded, AddressOf Client_ControlAdded
            For Each f In client.Controls.OfType(Of Form)()
                Watch(f)
            Next
        End Sub

        Private Sub Client_ControlAdded(sender As Object, e As ControlEventArgs)
            If TypeOf e.Control Is Form Then Watch(DirectCast(e.Control, Form))
        End Sub

        Private Sub Watch(f As Form)
            RemoveHandler f.VisibleChanged, AddressOf Child_VisibleChanged
            AddHandler f.VisibleChanged, AddressOf Child_VisibleChanged
            If f.Visible Then TabOf(f)
        End Sub

        ''' <summary>The tab of a child form, made (and announced) when the form first needs one.</summary>
        Private Function TabOf(f As Form) As MdiTab
            Dim tab = _tabs.FirstOrDefault(Function(t) t.Form Is f)
            If tab IsNot Nothing Then Return tab
            tab = New MdiTab(Me, f)
            _tabs.Add(tab)
            AddHandler tab.Button.Click, AddressOf TabButton_Click
            AddHandler f.TextChanged, AddressOf Child_TextChanged
            AddHandler f.FormClosing, AddressOf Child_FormClosing
            AddHandler f.FormClosed, AddressOf Child_FormClosed
            Strip.Items.Add(tab.Button)
            _strip.Visible = True
            ' Filling the MDI area without a frame, the form shows as the content of its tab.
            f.FormBorderStyle = FormBorderStyle.None
            f.WindowState = FormWindowState.Normal
            f.Dock = DockStyle.Fill
            RaiseEvent InitializeTab(Me, New MdiTabEventArgs(tab))
            Return tab
        End Function

        ''' <summary>The tab strip, docked last so that it lies over the MDI area.</summary>
        Private ReadOnly Property Strip As ToolStrip
            Get
                If _strip Is Nothing Then
                    _strip = New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = DockStyle.Top}
                    ' The forms have no frame here, so the strip closes the selected one.
                    Dim close As New ToolStripButton("×") With {.Alignment = ToolStripItemAlignment.Right}
                    ' This close button always sits at the right end of the strip and closes the
                    ' selected form, whatever TabGroupSettings.CloseButtonLocation or
                    ' TabSettings.CloseButtonVisibility say; in Infragistics those settings place
                    ' or hide the close button.
                    AddHandler close.Click, Sub() If _selected IsNot Nothing Then _selected.Form.Close()
                    _strip.Items.Add(close)
                    _mdiParent.Controls.Add(_strip)
                    _strip.BringToFront()
                End If
                Return _strip
            End Get
        End Property

        Private Sub Child_VisibleChanged(sender As Object, e As EventArgs)
            Dim f = DirectCast(sender, Form)
            If f.Visible Then
                TabOf(f).Button.Visible = True
            ElseIf _tabs.Any(Function(t) t.Form Is f) Then
                TabOf(f).Button.Visible = False
            End If
        End Sub

        Private Sub Child_TextChanged(sender As Object, e As EventArgs)
            Dim f = DirectCast(sender, Form)
            TabOf(f).Button.Text = f.Text
        End Sub

        Private Sub TabButton_Click(sender As Object, e As EventArgs)
            Dim tab = DirectCast(DirectCast(sender, ToolStripItem).Tag, MdiTab)
            If tab IsNot _selected Then SelectTab(tab)
        End Sub

        Private Sub SelectTab(tab As MdiTab)
            Dim args As New CancelableMdiTabEventArgs(tab)
            RaiseEvent TabSelecting(Me, args)
            If args.Cancel Then Return
            _selected = tab
            tab.Form.Activate()
            Selected(tab)
        End Sub

        Private Sub Parent_MdiChildActivate(sender As Object, e As EventArgs)
            Dim f = _mdiParent.ActiveMdiChild
            If f Is Nothing OrElse f.IsDisposed Then Return
            Dim tab = TabOf(f)
            If tab Is _selected Then Return
            Dim args As New CancelableMdiTabEventArgs(tab)
            RaiseEvent TabSelecting(Me, args)
            If args.Cancel AndAlso _selected IsNot Nothing Then
                _selected.Form.Activate()
            ElseIf Not args.Cancel Then
                Selected(tab)
            End If
        End Sub

        Private Sub Selected(tab As MdiTab)
            _selected = tab
            For Each t In _tabs
                t.Button.Checked = t Is tab
            Next
            RaiseEvent TabSelected(Me, New MdiTabEventArgs(tab))
        End Sub

        Private Sub Child_FormClosing(sender As Object, e As FormClosingEventArgs)
            If e.Cancel Then Return
            Dim args As New CancelableMdiTabEventArgs(TabOf(DirectCast(sender, Form)))
            RaiseEvent TabClosing(Me, args)
            If args.Cancel Then e.Cancel = True
        End Sub

        Private Sub Child_FormClosed(sender As Object, e As FormClosedEventArgs)
            Dim f = DirectCast(sender, Form)
            Dim tab = _tabs.FirstOrDefault(Function(t) t.Form Is f)
            If tab Is Nothing Then Return
            RemoveHandler f.VisibleChanged, AddressOf Child_VisibleChanged
            RemoveHandler f.TextChanged, AddressOf Child_TextChanged
            RemoveHandler f.FormClosing, AddressOf Child_FormClosing
            RemoveHandler f.FormClosed, AddressOf Child_FormClosed
            _tabs.Remove(tab)
            _strip.Items.Remove(tab.Button)
            tab.Button.Dispose()
            _strip.Visible = _tabs.Count > 0
            If _selected Is tab Then
                _selected = Nothing
                Dim active = _mdiParent.ActiveMdiChild
                Dim nextTab = If(_tabs.FirstOrDefault(Function(t) t.Form Is active), _tabs.LastOrDefault(Function(t) t.Form.Visible))
                If nextTab IsNot Nothing Then SelectTab(nextTab)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then MdiParent = Nothing
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
