' Splitter that hides itself according to licence rules and paints its own flat look. If
' LicencesAllowed has entries, the splitter may show only when that list holds the application's
' current licence level or _independent. Otherwise its own LicenceLevel must be _independent or no
' higher than the current level. The Visible setter applies this rule on every assignment, and
' ValidateLicenceLevel re-applies it once the control is created. The Layout handler sets fixed
' colours, mouse enter and leave swap the border colour, and IFormSplitterDrawFilter paints that
' border colour.
Imports Core.UI.Controls.Licencing
Public Class IFormSplitter
  Inherits Infragistics.Win.Misc.UltraSplitter
  Implements ILicenceDependent

  ''' <summary>
  ''' Minimum licence level, used only while LicencesAllowed is empty. The constructor sets it to
  ''' _independent, meaning no restriction. It is compared with the current level by enum order.
  ''' </summary>
  Public Property LicenceLevel As LicenceLevels
  ''' <summary>
  ''' Explicit list of allowed levels; when it is non-empty it takes precedence over LicenceLevel.
  ''' It must not be Nothing, because both the setter and ValidateLicenceLevel read Count directly.
  ''' </summary>
  Public Property LicencesAllowed As List(Of LicenceLevels)

  ''' <summary>
  ''' Does nothing until the handle is created, and it can only hide the splitter, never show it.
  ''' The assignment below goes through the shadowed Visible setter.
  ''' </summary>
  Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
    If Created Then
      If LicencesAllowed.Count > 0 Then
        ' Hides the splitter only when neither the current level nor _independent is in the list.
        If (Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(LicenceLevels._independent)) Then
          Visible = False
        End If
      Else
        ' Example: with an empty list, LicenceLevel ranked 3 and current level ranked 2, the
        ' splitter is hidden; at current level 3 or above it stays as it is.
        If Me.LicenceLevel <> LicenceLevels._independent And Me.LicenceLevel > Licencing.Licencing.LicenceLevel Then
          Visible = False
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Shadows the base property, so code holding a base-class reference bypasses this check. Setting
  ''' False always hides the splitter. Setting True takes effect only when the licence rule passes.
  ''' </summary>
  Public Shadows Property Visible() As Boolean Implements ILicenceDependent.Visible
    Get
      Return MyBase.Visible
    End Get
    Set(ByVal Value As Boolean)
      If LicencesAllowed.Count > 0 Then
        If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(LicenceLevels._independent) Then
          MyBase.Visible = Value
        Else
          MyBase.Visible = False
        End If
      Else
        ' Same rule as ValidateLicenceLevel, inverted: an _independent splitter accepts any value,
        ' and otherwise the value holds only if LicenceLevel does not exceed the current level.
        If Me.LicenceLevel = LicenceLevels._independent Or Me.LicenceLevel <= Licencing.Licencing.LicenceLevel Then
          MyBase.Visible = Value
        Else
          MyBase.Visible = False
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' This and the following appearance properties are re-declared only to hide them from the
  ''' property grid and from designer serialization; reads and writes go straight to the base.
  ''' </summary>
  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property UseOsThemes As Infragistics.Win.DefaultableBoolean
    Get
      Return MyBase.UseOsThemes
    End Get
    Set(ByVal value As Infragistics.Win.DefaultableBoolean)
      MyBase.UseOsThemes = value
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property UseAppStyling As Infragistics.Win.DefaultableBoolean
    Get
      ' The base property is a plain Boolean here, so True maps to DefaultableBoolean.True and
      ' False to DefaultableBoolean.False.
      Return If(MyBase.UseAppStyling, Infragistics.Win.DefaultableBoolean.True, Infragistics.Win.DefaultableBoolean.False)
    End Get
    Set(ByVal value As Infragistics.Win.DefaultableBoolean)
      ' Both Default and True become True; only an explicit False turns app styling off.
      MyBase.UseAppStyling = (value <> Infragistics.Win.DefaultableBoolean.False)
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property Appearance As Infragistics.Win.Appearance
    Get
      Return MyBase.Appearance
    End Get
    Set(ByVal value As Infragistics.Win.Appearance)
      MyBase.Appearance = value
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property ButtonAppearance As Infragistics.Win.Appearance
    Get
      Return MyBase.ButtonAppearance
    End Get
    Set(ByVal value As Infragistics.Win.Appearance)
      MyBase.ButtonAppearance = value
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property CollapsedAppearance As Infragistics.Win.Appearance
    Get
      Return MyBase.CollapsedAppearance
    End Get
    Set(ByVal value As Infragistics.Win.Appearance)
      MyBase.CollapsedAppearance = value
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property CollapsedButtonAppearance As Infragistics.Win.Appearance
    Get
      Return MyBase.CollapsedButtonAppearance
    End Get
    Set(ByVal value As Infragistics.Win.Appearance)
      MyBase.CollapsedButtonAppearance = value
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property HotTrackingButtonAppearance As Infragistics.Win.Appearance
    Get
      Return MyBase.HotTrackingButtonAppearance
    End Get
    Set(ByVal value As Infragistics.Win.Appearance)
      MyBase.HotTrackingButtonAppearance = value
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property HotTrackingAppearance As Infragistics.Win.Appearance
    Get
      Return MyBase.HotTrackingAppearance
    End Get
    Set(ByVal value As Infragistics.Win.Appearance)
      MyBase.HotTrackingAppearance = value
    End Set
  End Property

  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Always),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overridable Shadows Property BorderStyle As Infragistics.Win.UIElementBorderStyle
    Get
      Return MyBase.BorderStyle
    End Get
    Set(ByVal value As Infragistics.Win.UIElementBorderStyle)
      MyBase.BorderStyle = value
    End Set
  End Property

  ''' <summary>
  ''' Defaults to no licence restriction with an empty list, and attaches the draw filter that
  ''' paints the side borders.
  ''' </summary>
  Public Sub New()
    LicenceLevel = LicenceLevels._independent
    LicencesAllowed = New List(Of LicenceLevels)
    Me.DrawFilter = New IFormSplitterDrawFilter
  End Sub

  ''' <summary>
  ''' Runs on every layout pass, so it overrides any designer values for these settings. Because
  ''' BorderStyle is None, the border comes from the draw filter, coloured by
  ''' Appearance.BorderColor.
  ''' </summary>
  Private Sub IFormSplitter_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
    Me.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
    Me.UseAppStyling = Infragistics.Win.DefaultableBoolean.False
    Me.Appearance.BackColor = Color.FromArgb(211, 211, 211)
    Me.Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.None
    Me.Appearance.BorderColor = Color.FromArgb(195, 195, 195)

    Me.UseHotTracking = Infragistics.Win.DefaultableBoolean.True
    Me.HotTrackingAppearance.BackColor = Color.FromArgb(0, 94, 141)
    Me.HotTrackingAppearance.BorderColor = Color.FromArgb(0, 94, 141)

    Me.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
  End Sub

  ''' <summary>
  ''' Darkens the border while the pointer is over the splitter; the draw filter reads this colour
  ''' on the next paint.
  ''' </summary>
  Private Sub IFormSplitter_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
    Me.Appearance.BorderColor = Color.FromArgb(0, 74, 121)
  End Sub

  Private Sub IFormSplitter_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
    ' Restores the same gray that the Layout handler sets.
    Me.Appearance.BorderColor = Color.FromArgb(195, 195, 195)
  End Sub

End Class

''' <summary>
''' Draw filter used by IFormSplitter to draw its two long border sides in the splitter's current
''' Appearance.BorderColor.
''' </summary>
Public Class IFormSplitterDrawFilter
  Implements Infragistics.Win.IUIElementDrawFilter

  ''' <summary>
  ''' Both branches return False, so the default drawing of the phase still runs after the extra
  ''' borders are drawn.
  ''' </summary>
  Public Function DrawElement(drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement

    If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawBorders And TypeOf drawParams.Element Is Infragistics.Win.Misc.UltraSplitterControlUIElement Then

      Dim element As Infragistics.Win.Misc.UltraSplitterControlUIElement = DirectCast(drawParams.Element, Infragistics.Win.Misc.UltraSplitterControlUIElement)
      ' The docking edge picks the sides. For example, a splitter docked Left is vertical and gets
      ' its Left and Right sides drawn. Fill or None docking draws nothing here.
      Select Case element.Splitter.Dock
        Case DockStyle.Left, DockStyle.Right
          drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Solid, Windows.Forms.Border3DSide.Left Or Windows.Forms.Border3DSide.Right, element.Splitter.Appearance.BorderColor, element.RectInsideBorders, element.RectInsideBorders)
        Case DockStyle.Top, DockStyle.Bottom
          drawParams.DrawBorders(Infragistics.Win.UIElementBorderStyle.Solid, Windows.Forms.Border3DSide.Top Or Windows.Forms.Border3DSide.Bottom, element.Splitter.Appearance.BorderColor, element.RectInsideBorders, element.RectInsideBorders)
      End Select
      Return False
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Requests BeforeDrawBorders only for the splitter control element; other elements are given
  ''' BeforeDrawElement, where DrawElement returns False.
  ''' </summary>
  Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
    If TypeOf drawParams.Element Is Infragistics.Win.Misc.UltraSplitterControlUIElement Then
      Return Infragistics.Win.DrawPhase.BeforeDrawBorders
    Else
      Return Infragistics.Win.DrawPhase.BeforeDrawElement
    End If
  End Function
End Class
