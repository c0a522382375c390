' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinDock), written from the
' project's callers: the IDockingArea interface of the house docked panels, and a dock manager
' that keeps its layout settings as values. The project docks no panes through it, so it shows
' nothing of its own and raises no pane events; its draw filter is kept, never called.
Imports System.ComponentModel

Namespace Infragistics.Win.UltraWinDock

    ''' <summary>A control that docks along a side of a window, with its rank among such controls.</summary>
    Public Interface IDockingArea
        ReadOnly Property PriorityLevel As Integer
    End Interface

    Public Enum NavigatorStyle
        [Default] = 0
        FlatList = 1
        ToolbarTool = 2
    End Enum

    Public Enum DragIndicatorStyle
        [Default] = 0
        Outline = 1
    End Enum

    Public Enum DragWindowStyle
        [Default] = 0
        Outline = 1
    End Enum

    Public Enum CaptionStyle
        [Default] = 0
        Office2007 = 1
    End Enum

    Public Enum WindowStyle
        [Default] = 0
        VisualStudio2005 = 1
    End Enum

    Public Enum Location
        [Default] = 0
        Bottom = 1
    End Enum

    Public Class NavigatorSettings
        Public Property Enabled As Boolean
        Public Property NavigatorStyle As NavigatorStyle
        Public Property IsPreviewVisible As DefaultableBoolean
    End Class

    Public Class DockGroupSettings
        Public Property TabAreaAppearance As New Appearance
        Public Property TabLocation As Location
        Public Property TabSizing As Infragistics.Win.UltraWinTabs.TabSizing
        Public Property TabStyle As Infragistics.Win.UltraWinTabs.TabStyle
    End Class

    Public Class DockPaneSettings
        Public Property BorderStyleCaption As UIElementBorderStyle
        Public Property BorderStylePane As UIElementBorderStyle
        Public Property CanDisplayAsMdiChild As DefaultableBoolean
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property Appearance As New Appearance
        Public Property CaptionAppearance As New Appearance
        Public Property ActiveCaptionAppearance As New Appearance
        Public Property SelectedSlidingGroupAppearance As New Appearance
        Public Property TabAppearance As New Appearance
        Public Property SelectedTabAppearance As New Appearance
        Public Property ActiveTabAppearance As New Appearance
    End Class

    Public Class BeforeNavigatorDisplayedEventArgs
        Inherits CancelEventArgs
    End Class

    Public Class InitializeNavigatorItemEventArgs
        Inherits EventArgs
    End Class

    Public Class InitializePaneEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>Keeps the docking layout settings of a window as values.</summary>
    Public Class UltraDockManager
        Inherits Component

        Private _visible As Boolean = True

        Public Event BeforeNavigatorDisplayed(sender As Object, e As BeforeNavigatorDisplayedEventArgs)
        Public Event InitializeNavigatorItem(sender As Object, e As InitializeNavigatorItemEventArgs)
        Public Event InitializePane(sender As Object, e As InitializePaneEventArgs)
        Public Event PropertyChanged As Infragistics.Win.PropertyChangedEventHandler

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        ''' <summary>
        ''' This stub's serialization constructor reads nothing from info, so every setting keeps
        ''' its default. The Infragistics dock manager restores its saved settings from that data.
        ''' </summary>
        Protected Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        End Sub

        Public Overridable Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
            End Set
        End Property

        ''' <summary>Kept only; nothing is drawn through it.</summary>
        Public Property DrawFilter As IUIElementDrawFilter
        Public ReadOnly Property NavigatorSettings As New NavigatorSettings
        Public ReadOnly Property DefaultGroupSettings As New DockGroupSettings
        Public ReadOnly Property DefaultPaneSettings As New DockPaneSettings
        Public Property DragIndicatorStyle As DragIndicatorStyle
        Public Property DragWindowStyle As DragWindowStyle
        Public Property DragWindowColor As Color
        Public Property AnimationEnabled As Boolean = True
        Public Property AutoHideDelay As Integer
        Public Property BorderStyleSplitterBars As UIElementBorderStyle
        Public Property BorderStyleUnpinnedTabArea As UIElementBorderStyle
        Public Property CaptionStyle As CaptionStyle
        Public Property CaptionButtonStyle As UIElementButtonStyle
        Public Property CompressUnpinnedTabs As Boolean = True
        Public Property SplitterBarWidth As Integer
        Public Property SplitterBarAppearance As New Appearance
        Public Property UnpinnedTabAreaAppearance As New Appearance
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
        Public Property VerticalCaptionGrabHandleHeight As Integer
        Public Property WindowStyle As WindowStyle
        Public Property ImageSizeCaption As Size
        Public Property ImageSizeTab As Size
    End Class

    Public Class PaneCaptionUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

    Public Class PaneCaptionTextAreaUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

End Namespace
