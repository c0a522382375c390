' Styles the tab control like ITabControlBase, with these differences: a transparent client-area
' border, tab style value 5, tabs starting 10 pixels in and tighter tab padding. SetBaseLaoyut
' rewrites the style on every Layout event and overwrites designer or code settings each time.
' Double buffering is switched on once, at construction.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl

Public Class ITabControlItems
  Inherits ITabControl
  Public Sub New()
    ' Set once here, not in SetBaseLaoyut; buffered painting draws off-screen first, which limits
    ' flicker on repaint.
    DoubleBuffered = True
  End Sub

  Private Sub SetBaseLaoyut()
    ViewStyle = CType(2, UltraWinTabControl.ViewStyle)
    UseOsThemes = DefaultableBoolean.False
    UseAppStyling = False
    TabPageMargins.Top = 05
    TabPageMargins.Bottom() = 00
    TabPageMargins.Left = 00
    TabPageMargins.Right = 00

    ActiveTabAppearance.BackColor = Color.FromArgb(1, 141, 192)
    ActiveTabAppearance.BackColor2 = Color.FromArgb(0, 94, 141)
    ActiveTabAppearance.BackGradientStyle = GradientStyle.Vertical
    ActiveTabAppearance.BackGradientAlignment = GradientAlignment.Element
    ActiveTabAppearance.BorderColor = Color.Transparent
    ActiveTabAppearance.FontData.Bold = DefaultableBoolean.False

    Appearance.BackColor = Color.WhiteSmoke
    Appearance.BackGradientStyle = GradientStyle.None
    Appearance.BorderColor = Color.Transparent
    Appearance.BorderColor2 = Color.Transparent
    Appearance.BorderColor3DBase = Color.Transparent
    Appearance.ForeColor = Color.FromArgb(0, 94, 141)
    Appearance.FontData.SizeInPoints = 10

    ClientAreaAppearance.BackGradientStyle = GradientStyle.None
    ClientAreaAppearance.BorderColor = Color.Transparent
    ClientAreaAppearance.BorderColor2 = Color.Transparent

    SelectedTabAppearance.BackColor = Color.FromArgb(0, 94, 141)
    SelectedTabAppearance.BackColor2 = Color.FromArgb(0, 94, 141)
    SelectedTabAppearance.ForeColor = Color.White

    TabHeaderAreaAppearance.BackColor = Color.WhiteSmoke
    TabHeaderAreaAppearance.BackGradientStyle = GradientStyle.None

    Style = CType(5, UltraTabControlStyle)

    SpaceBeforeTabs = 10
    ' Horizontal padding of -2 with vertical 1 packs the tabs closer than ITabControlBase's 4 by
    ' 4.
    TabPadding = New Size(-2, 1)

  End Sub

  Private Sub ITabControlItems_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
    SetBaseLaoyut()
  End Sub
End Class
