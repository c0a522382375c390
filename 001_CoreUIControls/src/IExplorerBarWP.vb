' Subclass of IExplorerBar that installs its own draw filter and forces a fixed flat look on every
' Layout event: explorer-bar style, three columns, white group areas, light gray (230) borders and
' 64x64 group header images. Appearance, UseOsThemes, UseAppStyling and ViewStyle are shadowed and
' hidden from the property grid and designer serialization. UseOsThemes and UseAppStyling always
' read and write False. Because the Layout handler reapplies every setting, a caller's change to
' any of these values lasts only until the next layout pass.
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>
''' Explorerbar mit Absatz-Elementen, welche ein- und ausgeklappt werden können.
''' </summary>
Public Class IExplorerBarWP
    Inherits IExplorerBar

    ''' <summary>
    ''' The draw filter is set before any layout runs, so the first paint already gets the light
    ''' gray header and item-area borders.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.DrawFilter = New IExplorerBarWPDrawFilter

    End Sub


    ''' <summary>
    ''' Passes straight through to the base. It is hidden and not serialized because the Layout
    ''' handler sets its BackColor and gradient itself.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.[Never])>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Appearance As Appearance
        Get
            Return MyBase.Appearance
        End Get

        Set(value As Appearance)
            MyBase.Appearance = value
        End Set

    End Property


    ''' <summary>
    ''' The getter always reports False. The setter ignores the value passed and writes False to the
    ''' base, so OS themes cannot be switched on through this control.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.[Never])>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property UseOsThemes As DefaultableBoolean
        Get
            Return DefaultableBoolean.False
        End Get

        Set(value As DefaultableBoolean)
            MyBase.UseOsThemes = DefaultableBoolean.False
        End Set

    End Property


    ''' <summary>
    ''' Works the same way as UseOsThemes: reads are always False, and any assigned value is
    ''' replaced by False.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.[Never])>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property UseAppStyling As Boolean
        Get
            Return False
        End Get

        Set(value As Boolean)
            MyBase.UseAppStyling = False
        End Set

    End Property


    ''' <summary>
    ''' A hidden pass-through; the Layout handler forces Standard on every layout anyway.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.[Never])>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property ViewStyle As UltraExplorerBarViewStyle
        Get
            Return MyBase.ViewStyle
        End Get

        Set(value As UltraExplorerBarViewStyle)
            MyBase.ViewStyle = value
        End Set

    End Property


    ''' <summary>
    ''' Runs on every Layout event, not once. Each pass restores all of these values, so edits made
    ''' elsewhere to style, columns, colors or margins are overwritten the next time layout happens.
    ''' </summary>
    Private Sub IExplorerBarWP_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

        MyBase.Style = UltraExplorerBarStyle.ExplorerBar
        ' Goes through the shadowed setter, which writes False to the base whatever is assigned.
        Me.UseOsThemes = DefaultableBoolean.False
        Me.UseAppStyling = False
        Me.UseLargeGroupHeaderImages = DefaultableBoolean.True
        ' Groups are laid out in three columns with 10 pixels between them.
        Me.ColumnCount = 3
        Me.ColumnSpacing = 10

        MyBase.GroupSettings.BorderStyleItemArea = UIElementBorderStyle.Solid
        MyBase.GroupSettings.HeaderButtonStyle = UIElementButtonStyle.Button


        ' The control background is light gray (245), so the white group and item areas set below
        ' stand out against it.
        Me.Appearance.BackColor = Color.FromArgb(245, 245, 245)
        Me.Appearance.BackGradientStyle = GradientStyle.None


        ' This border color (230) is the same gray the draw filter uses for its borders, so header
        ' and item-area edges match.
        MyBase.GroupSettings.AppearancesLarge.HeaderAppearance.BorderColor = Color.FromArgb(230, 230, 230)
        MyBase.GroupSettings.AppearancesLarge.HeaderAppearance.BackColor = Color.White
        MyBase.GroupSettings.AppearancesLarge.HeaderAppearance.FontData.SizeInPoints = 13
        MyBase.GroupSettings.AppearancesLarge.HeaderAppearance.ForeColor = Color.DimGray

        MyBase.GroupSettings.AppearancesLarge.ActiveHeaderAppearance.BackColor = Color.White

        MyBase.GroupSettings.AppearancesSmall.Appearance.BorderColor = Color.FromArgb(230, 230, 230)
        MyBase.GroupSettings.AppearancesSmall.Appearance.BackColor = Color.White

        MyBase.ItemSettings.AppearancesSmall.Appearance.BackColor = Color.Transparent

        MyBase.GroupSettings.AppearancesSmall.ItemAreaAppearance.BackColor = Color.White
        MyBase.GroupSettings.AppearancesLarge.ItemAreaAppearance.BackColor = Color.White

        ' 64x64 images are used for group headers because large header images are enabled, both
        ' here and at the start of the handler.
        MyBase.ImageSizeLarge = New Size(64, 64)
        MyBase.UseLargeGroupHeaderImages = DefaultableBoolean.True

        Me.ViewStyle = UltraExplorerBarViewStyle.Standard

        ' Items do not highlight under the mouse, but group headers do.
        MyBase.ItemSettings.HotTracking = DefaultableBoolean.[False]

        MyBase.GroupSettings.HotTracking = DefaultableBoolean.True

        ' Leaves a 10 pixel gap below each group's item area, with no side margins, so groups
        ' stretch across their column.
        MyBase.GroupSettings.ItemAreaOuterMargins.Bottom = 10
        MyBase.GroupSettings.ItemAreaOuterMargins.Left = 0
        MyBase.GroupSettings.ItemAreaOuterMargins.Right = 0

    End Sub

End Class
