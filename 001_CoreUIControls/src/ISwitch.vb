''' <summary>
''' A check editor styled as a borderless image button that shows an off or an on picture depending
''' on its checked state, each with a hover variant. The constructor turns off app styling and OS
''' themes so that the transparent appearances and images are not overridden, and it installs the
''' NoFocusRect draw filter. MouseEnter swaps both appearances to the hover images and MouseLeave
''' restores the normal ones. Layout also restores the normal images and middle alignment, so a
''' layout pass while the pointer is over the control replaces the hover image.
''' </summary>
Public Class ISwitch
    Inherits Infragistics.Win.UltraWinEditors.UltraCheckEditor


    Public Sub New()
        MyBase.New()
        Style = Infragistics.Win.EditCheckStyle.Button
        Appearance.Image = My.Resources.btn_off
        Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        Appearance.BorderColor = Color.Transparent
        Appearance.BackColor = Color.Transparent
        Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        CheckedAppearance.Image = My.Resources.btn_on
        CheckedAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        CheckedAppearance.BorderColor = Color.Transparent
        CheckedAppearance.BackColor = Color.Transparent
        CheckedAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        UseAppStyling = False
        UseOsThemes = Infragistics.Win.DefaultableBoolean.False
        ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
        DrawFilter = New DrawFilters.NoFocusRect
    End Sub

    Private Sub ISwitch_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Appearance.Image = My.Resources.btn_off
        CheckedAppearance.Image = My.Resources.btn_on
        Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        CheckedAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
    End Sub
    Private Sub ISwitch_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter
        Appearance.Image = My.Resources.btn_off_hov
        CheckedAppearance.Image = My.Resources.btn_on_hov
        Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        CheckedAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle

    End Sub
    Private Sub ISwitch_MouseLeave(sender As Object, e As System.EventArgs) Handles Me.MouseLeave
        Appearance.Image = My.Resources.btn_off
        CheckedAppearance.Image = My.Resources.btn_on
        Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        CheckedAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
    End Sub

End Class
