' Stand-in for the Infragistics WinForms suite (Infragistics.Win.SupportDialogs.FilterUIProvider):
' the component that styles a grid's filter menu, written from the project's callers. It keeps its
' settings as plain values; no menu of its own is built.
Imports Infragistics.Win

Namespace Infragistics.Win.SupportDialogs.FilterUIProvider

    Public Enum FilterUIProviderViewStyle
        [Default] = 0
        Standard = 1
        Office2007 = 2
        Office2010 = 3
    End Enum

    Public Class FilterUIProviderButtonSettings
        Public Property ShowOkCancel As Boolean
        Public ReadOnly Property OkAppearance As New Appearance
    End Class

    Public Class BeforeMenuPopulateEventArgs
        Inherits EventArgs
    End Class

    Public Class UltraGridFilterUIProvider
        Inherits System.ComponentModel.Component

        Public Property ViewStyle As FilterUIProviderViewStyle
        Public ReadOnly Property ButtonSettings As New FilterUIProviderButtonSettings
        Public Event BeforeMenuPopulate As EventHandler(Of BeforeMenuPopulateEventArgs)
    End Class

End Namespace
