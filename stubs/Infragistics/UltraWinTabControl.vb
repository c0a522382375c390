' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinTabControl): a tab control
' on the WinForms TabControl, written from the project's callers. Each visible tab shows its page
' (an UltraTabPageControl, a TabPage); selecting a tab shows its page.
' Appearances, styles and filters are kept as plain values; no filter is called.
Imports System.ComponentModel
Imports System.Linq
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabs

Namespace Infragistics.Win.UltraWinTabControl

    Public Enum ViewStyle
        [Default] = 0
        Office2003 = 1
    End Enum

    Public Enum UltraTabControlStyle
        [Default] = 0
        VisualStudio = 1
    End Enum

    ''' <summary>The page a tab shows.</summary>
    Public Class UltraTabPageControl
        Inherits TabPage
    End Class

    ''' <summary>The page of controls the designer shares among the tabs; it is not a tab itself.</summary>
    Public Class UltraTabSharedControlsPage
        Inherits TabPage
    End Class

    Public Class UltraTab
        Implements ITabItem

        Friend Owner As UltraTabControl
        Private _text As String = ""
        Private _page As UltraTabPageControl
        Private _visible As Boolean = True

        Public Property Key As String = ""
        Public Property Appearance As New Appearance

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                If _page IsNot Nothing Then _page.Text = value
            End Set
        End Property

        Public Property TabPage As UltraTabPageControl
            Get
                Return _page
            End Get
            Set(value As UltraTabPageControl)
                _page = value
                If value IsNot Nothing Then value.Text = _text
                If Owner IsNot Nothing Then Owner.SyncPages()
            End Set
        End Property

        ''' <summary>A hidden tab loses its place in the tab row until it is shown again.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.SyncPages()
            End Set
        End Property

        Public Property Selected As Boolean
            Get
                Return Owner IsNot Nothing AndAlso Owner.SelectedTab Is Me
            End Get
            Set(value As Boolean)
                If value AndAlso Owner IsNot Nothing Then Owner.SelectedTab = Me
            End Set
        End Property

        Public ReadOnly Property Index As Integer Implements ITabItem.Index
            Get
                Return If(Owner Is Nothing, -1, Owner.Tabs.IndexOf(Me))
            End Get
        End Property
    End Class

    Public Class UltraTabsCollection
        Inherits KeyedItemsCollection(Of UltraTab)

        Private ReadOnly _owner As UltraTabControl
        Friend Sub New(owner As UltraTabControl)
            _owner = owner
        End Sub
        Protected Overrides Function KeyOf(item As UltraTab) As String
            Return item.Key
        End Function
        Public Sub AddRange(tabs As UltraTab())
            For Each t In tabs
                Add(t)
            Next
        End Sub
        Protected Overrides Sub Own(item As UltraTab, owned As Boolean)
            item.Owner = If(owned, _owner, Nothing)
        End Sub
        Protected Overrides Sub Changed()
            _owner.SyncPages()
        End Sub
    End Class

    Public Class TabHeaderAreaUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    ''' <summary>The control's root element; the TabControl draws the tabs, so it has no children.</summary>
    Public Class UltraTabControlUIElement
        Inherits ControlUIElementBase
        Friend Sub New(owner As UltraTabControl)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class UltraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        Private _sharedPage As UltraTabSharedControlsPage
        Private _tabOrientation As TabOrientation

        Public Sub New()
            Tabs = New UltraTabsCollection(Me)
            ControlUIElement = New UltraTabControlUIElement(Me)
        End Sub

        Public ReadOnly Property Tabs As UltraTabsCollection
        Public ReadOnly Property ControlUIElement As UltraTabControlUIElement

        ''' <summary>
        ''' In this stub, Style, ViewStyle and the styling values and appearances below are only
        ''' stored. The WinForms TabControl draws its tabs its own way and never reads them, whereas
        ''' in Infragistics these settings change how the tabs look.
        ''' </summary>
        Public Property Style As UltraTabControlStyle
        Public Property ViewStyle As ViewStyle
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseHotTracking As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property UseMnemonics As DefaultableBoolean
        Public Property TextOrientation As TextOrientation
        Public Property TabLayoutStyle As TabLayoutStyle
        Public Property TextRenderingMode As TextRenderingMode
        Public Property TabButtonStyle As UIElementButtonStyle
        Public Property TabPadding As Size
        Public Property TabSize As Size
        Public Property ImageSize As Size
        Public Property SpaceBeforeTabs As DefaultableInteger
        Public Property InterTabSpacing As DefaultableInteger
        Public Property InterRowSpacing As DefaultableInteger
        Public ReadOnly Property TabPageMargins As New Margins
        Public Shadows Property Appearance As New Appearance
        Public Property ActiveTabAppearance As New Appearance
        Public Property SelectedTabAppearance As New Appearance
        Public Property HotTrackAppearance As New Appearance
        Public Property ClientAreaAppearance As New Appearance
        Public Property TabHeaderAreaAppearance As New Appearance
        Public Property ScrollTrackAppearance As New Appearance
        Public Property ScrollButtonAppearance As New Appearance
        Public Property TabListButtonAppearance As New Appearance
        Public Property CloseButtonAppearance As New Appearance
        Public Property HotTrackCloseButtonAppearance As New Appearance
        Public Property PressedCloseButtonAppearance As New Appearance
        ''' <summary>
        ''' DrawFilter and CreationFilter are only stored in this stub, and no element is created or
        ''' drawn through them. Infragistics, by contrast, calls these filters as it builds and
        ''' paints the control's UI elements.
        ''' </summary>
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property CreationFilter As IUIElementCreationFilter

        ''' <summary>Top or left tab row, handed on as the TabControl's alignment.</summary>
        Public Property TabOrientation As TabOrientation
            Get
                Return _tabOrientation
            End Get
            Set(value As TabOrientation)
                _tabOrientation = value
                Alignment = If(value = TabOrientation.LeftTop, TabAlignment.Left, TabAlignment.Top)
            End Set
        End Property

        Public Property SharedControlsPage As UltraTabSharedControlsPage
            Get
                Return _sharedPage
            End Get
            Set(value As UltraTabSharedControlsPage)
                _sharedPage = value
                SyncPages()
            End Set
        End Property

        Public Shadows Property SelectedTab As UltraTab
            Get
                Return Tabs.FirstOrDefault(Function(t) t.TabPage IsNot Nothing AndAlso t.TabPage Is MyBase.SelectedTab)
            End Get
            Set(value As UltraTab)
                If value IsNot Nothing AndAlso value.TabPage IsNot Nothing AndAlso TabPages.Contains(value.TabPage) Then MyBase.SelectedTab = value.TabPage
            End Set
        End Property

        Public Function TabFromPoint(point As Point) As UltraTab
            For i = 0 To TabCount - 1
                Dim page = TabPages(i)
                If GetTabRect(i).Contains(point) Then Return Tabs.FirstOrDefault(Function(t) t.TabPage Is page)
            Next
            Return Nothing
        End Function

        ''' <summary>The TabControl's pages: those of the visible tabs, in tab order.</summary>
        Friend Sub SyncPages()
            Dim pages As New List(Of TabPage)
            For Each t In Tabs
                If t.TabPage Is Nothing Then t.TabPage = New UltraTabPageControl
                If t.Visible Then pages.Add(t.TabPage)
            Next
            If Not TabPages.Cast(Of TabPage).SequenceEqual(pages) Then
                Dim selected = SelectedTab
                TabPages.Clear()
                TabPages.AddRange(pages.ToArray())
                SelectedTab = selected
            End If
        End Sub

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInit() Implements ISupportInitialize.EndInit
            SyncPages()
        End Sub
    End Class

End Namespace

Namespace Infragistics.Win
    Partial Public MustInherit Class UIElement
        ''' <summary>Takes the element out of its parent's children.</summary>
        Public Sub Dispose()
            If Parent IsNot Nothing Then Parent.ChildElements.Remove(Me)
        End Sub
    End Class
End Namespace
