' Configures a grid filter UI provider by fixing its view style and the OK/Cancel button
' appearance in the constructor. It exposes ViewStyle as read-only and hidden, so the constructor
' value stays in place.
Imports System.ComponentModel
Imports Infragistics.Win

Public Class IGridFilterProvider
    Inherits Infragistics.Win.SupportDialogs.FilterUIProvider.UltraGridFilterUIProvider

    Public Sub New()
        MyBase.ViewStyle = CType(4, SupportDialogs.FilterUIProvider.FilterUIProviderViewStyle)
        MyBase.ButtonSettings.ShowOkCancel = True

        With MyBase.ButtonSettings.OkAppearance
            .BackColor = Color.FromArgb(180, 180, 180)
            .BorderColor = Color.Gainsboro
            .BorderColor2 = Color.Transparent
            .BorderColor3DBase = Color.Transparent
        End With
    End Sub

    ''' <summary>
    ''' Shadows removes the setter, and these attributes keep the property out of the designer and
    ''' its serialized code.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)> _
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property ViewStyle As SupportDialogs.FilterUIProvider.FilterUIProviderViewStyle
        Get
            Return MyBase.ViewStyle
        End Get
    End Property

    Private Sub IGridFilterProvider_BeforeMenuPopulate(sender As Object, e As SupportDialogs.FilterUIProvider.BeforeMenuPopulateEventArgs) Handles MyBase.BeforeMenuPopulate

    End Sub
End Class
