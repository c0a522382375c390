' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinTabs): the tab settings
' shared by the tab control and the tabbed MDI and dock managers, written from the project's
' callers. The values are kept; the elements exist for the project's draw and creation filters.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinTabs

    Public Enum TabStyle
        [Default] = 0
        VisualStudio2005 = 1
    End Enum

    Public Enum TabSizing
        [Default] = 0
        Fixed = 1
    End Enum

    Public Enum TabLayoutStyle
        [Default] = 0
        SingleRowAutoSize = 1
    End Enum

    ''' <summary>Where the tab row lies, then where the tabs start in it.</summary>
    Public Enum TabOrientation
        [Default] = 0
        TopLeft = 1
        LeftTop = 2
    End Enum

    Public Enum TextOrientation
        [Default] = 0
        Horizontal = 1
    End Enum

    Public Enum TabCloseButtonLocation
        [Default] = 0
    End Enum

    Public Enum TabCloseButtonVisibility
        [Default] = 0
    End Enum

    ''' <summary>A tab as the tab elements know it.</summary>
    Public Interface ITabItem
        ReadOnly Property Index As Integer
    End Interface

    Public Class TabItemButtonUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement, tabItem As ITabItem)
            MyBase.New(parent)
            Me.TabItem = tabItem
        End Sub
        Public ReadOnly Property TabItem As ITabItem
    End Class

    Public Class TabRowUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement)
            MyBase.New(parent)
        End Sub
    End Class

End Namespace
