' Gives the tab control a fixed flat look. OS themes and application styling are off, the active
' tab has a vertical blue gradient, the selected tab is solid blue with white text, the header and
' background are white smoke, and the client area has a blue border. SetBaseLaoyut rewrites every
' one of these properties each time Layout fires, so designer or code settings for them are
' overwritten at the next layout.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl

Public Class ITabControlBase
  Inherits ITabControl
  Public Sub New()
  End Sub

  Private Sub SetBaseLaoyut()
    ViewStyle = CType(2, UltraWinTabControl.ViewStyle)
    UseOsThemes = DefaultableBoolean.False
    UseAppStyling = False
    ' Only a 5-pixel gap above the page content; the other three sides sit flush.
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
    ClientAreaAppearance.BorderColor = Color.FromArgb(0, 94, 141)
    ClientAreaAppearance.BorderColor2 = Color.Transparent

    SelectedTabAppearance.BackColor = Color.FromArgb(0, 94, 141)
    SelectedTabAppearance.BackColor2 = Color.FromArgb(0, 94, 141)
    SelectedTabAppearance.ForeColor = Color.White

    TabHeaderAreaAppearance.BackColor = Color.WhiteSmoke
    TabHeaderAreaAppearance.BackGradientStyle = GradientStyle.None

    Style = CType(12, UltraTabControlStyle)

    SpaceBeforeTabs = 00
    TabPadding = New Size(4, 004)

  End Sub

  ''' <summary>
  ''' Because the style is reapplied on every layout rather than once, changes to any property set
  ''' here must be made in SetBaseLaoyut to last.
  ''' </summary>
  Private Sub ITabControlItems_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
    SetBaseLaoyut()
  End Sub
End Class
