''' <summary>
''' Preconfigures a masked edit for entering an IPv4 address. The input mask gives four
''' three-position numeric groups separated by literal dots, and the loop caps each number section
''' at 255 so every group stays within one octet's range. The constructor also sets an overall
''' maximum, an empty null text, a "..." starting text, spin buttons on the right, and a default
''' size, location and name.
''' </summary>
Public Class IIPv4Editor
    Inherits Infragistics.Win.UltraWinMaskedEdit.UltraMaskedEdit
    Implements IKeyboardNavigationSupport
    Public Sub New()
        MyBase.ClipMode = CType(4, Infragistics.Win.UltraWinMaskedEdit.MaskMode)
        MyBase.DisplayMode = CType(4, Infragistics.Win.UltraWinMaskedEdit.MaskMode)
        MyBase.EditAs = CType(6, Infragistics.Win.UltraWinMaskedEdit.EditAsType)
        MyBase.InputMask = "nnn\.nnn\.nnn\.nnn"
        MyBase.Location = New System.Drawing.Point(92, 102)
        MyBase.MaxValue = "255.255.255.255"
        MyBase.Name = "UltraMaskedEdit1"
        MyBase.NullText = ""
        MyBase.Size = New System.Drawing.Size(112, 20)
        MyBase.SpinButtonDisplayStyle = Infragistics.Win.SpinButtonDisplayStyle.OnRight
        MyBase.SpinButtonStyle = CType(4, Infragistics.Win.UIElementButtonStyle)
        MyBase.TabIndex = 0
        Me.Text = "..."
        For Each sp As Infragistics.Win.UltraWinMaskedEdit.SectionBase In MyBase.Sections
            If TypeOf sp Is Infragistics.Win.UltraWinMaskedEdit.NumberSection Then
                CType(sp, Infragistics.Win.UltraWinMaskedEdit.NumberSection).MaxValue = 255
            End If
        Next
    End Sub
End Class
