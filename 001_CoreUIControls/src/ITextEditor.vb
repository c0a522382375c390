' Text editor that adds four features: translation of its NullText placeholder, licence-driven
' visibility, original-versus-current value tracking for ICS, and a painted focus marker. The
' first NullText assigned before Translate runs is kept as OriginValue, and any later assignment
' before then marks the text dynamic, which Translate leaves alone. Translate, the Visible setter
' and ValidateLicenceLevel read global state from TSaver and Licencing.Licencing. ICSValueOriginal
' stays Nothing until ICSSaveValue is called.
Imports Infragistics.Win.UltraWinEditors

Public Class ITextEditor
  Inherits UltraTextEditor
  Implements ITranslatable
  Implements ILicenceDependent
  Implements ICS.ICSControlled
  Implements IKeyboardNavigationSupport

#Region "NULLTEXT"
  Public Shadows Event NullTextChanged()
  ''' <summary>
  ''' Hides the base NullText so each assignment through this type raises NullTextChanged;
  ''' assignments made through a base-typed reference skip the event and are not recorded.
  ''' </summary>
  Public Overloads Property NullText As String
    Get
      Return MyBase.NullText
    End Get
    Set(ByVal value As String)
      MyBase.NullText = value
      RaiseEvent NullTextChanged()
    End Set
  End Property
#End Region

#Region "TRANSLATE"
#Region "PROPERTY"
  Public Property AutoTranslate As Boolean
  Private Property Translated As Boolean
  Private Property DynamicValue As Boolean
  Private Property OriginValue As String
#End Region

#Region "EVENT"
  Public Event OnLanguageChange()
#End Region

#Region "METHODS"
  Public Sub Translate() Implements ITranslatable.Translate
    ' Set before the early exits, so the first call stops Me_NullTextChanged from recording later
    ' assignments, even in design mode or with AutoTranslate off.
    Translated = True
    If DesignMode Then Exit Sub
    If AutoTranslate = False Then Exit Sub
    If DynamicValue = True Then Exit Sub

    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
      NullText = OriginValue
    Else
      Select Case TSaver.EnableTranslationMode
        Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
          NullText = TSaver.LoadObject(Me, "nulltext", NullText)
        Case TSaver.TranslatorMode._WriteUntranslated
          ' In this mode the current text is saved, and NullText keeps its value.
          TSaver.SaveObject(Me, "nulltext", NullText)
      End Select
    End If

    RaiseEvent OnLanguageChange()
  End Sub
#End Region

#Region "HANDLES"
  Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
    ' Re-enabled on each layout in on-demand mode; a disabled control gets no MouseDown, so the
    ' Ctrl+click handler below could not run.
    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Enabled = True
  End Sub

  Private Sub Me_NullTextChanged() Handles Me.NullTextChanged
    If AutoTranslate = True And Translated = False Then
      ' Example: NullText = "Search" sets OriginValue to "Search"; a second assignment of "Name"
      ' before Translate sets DynamicValue, and Translate then exits early. Assigning an empty
      ' string first leaves OriginValue empty, so the next value is still taken as the origin.
      If OriginValue.Length = 0 Then
        OriginValue = NullText
      Else
        DynamicValue = True
      End If
    End If
  End Sub

  Private Sub ILabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
    If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub
    If AutoTranslate = True Then
      ' The equality test on ModifierKeys requires Ctrl alone; a left click with Ctrl+Shift does
      ' nothing.
      If e.Button = Windows.Forms.MouseButtons.Left And System.Windows.Forms.Control.ModifierKeys = System.Windows.Forms.Keys.Control Then
        Dim T = New frmTranslator(Me, "nulltext", OriginValue)
        If T.ShowDialog = Windows.Forms.DialogResult.OK Then
          ' Only an OK result reloads the text for the active language; the dialog is disposed
          ' either way.
          NullText = TSaver.LoadObjectOnDemand(Me, "nulltext", OriginValue, TSaver.ActiveLanguage, True)
        End If : T.Dispose()
      End If
    End If
  End Sub
#End Region
#End Region

#Region "LICENCE"
  Public Property LicenceLevel As Core.UI.Controls.Licencing.LicenceLevels
  Public Property LicencesAllowed As List(Of Core.UI.Controls.Licencing.LicenceLevels)
  Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
    ' Calls made before the handle exists change nothing.
    If Created = False Then Exit Sub
    ' A non-empty allowed list overrides LicenceLevel and hides the control unless the current
    ' licence or _independent is listed; otherwise LicenceLevel is a minimum compared by enum
    ' order. This method only hides, never shows.
    If LicencesAllowed.Count > 0 Then
      If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(Core.UI.Controls.Licencing.LicenceLevels._independent) Then
        Visible = False
      End If
    Else
      If LicenceLevel <> Core.UI.Controls.Licencing.LicenceLevels._independent Then
        If LicenceLevel > Licencing.Licencing.LicenceLevel Then Visible = False
      End If
    End If
  End Sub

  Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
    Get
      Return MyBase.Visible
    End Get
    Set(value As Boolean)
      ' Same rules as ValidateLicenceLevel, so setting True on an unlicensed control leaves it
      ' hidden, while False always hides.
      If LicencesAllowed.Count > 0 Then
        If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
          MyBase.Visible = value
        Else
          MyBase.Visible = False
        End If
      Else
        If LicenceLevel = Licencing.LicenceLevels._independent OrElse LicenceLevel <= Licencing.Licencing.LicenceLevel Then
          MyBase.Visible = value
        Else
          MyBase.Visible = False
        End If
      End If
    End Set
  End Property
#End Region

#Region "ICS"
  Private iICSEnabled As Boolean
  Private iICSFieldDescription As String
  Private iICSCaptionControl As System.Windows.Forms.Control
  Private iICSValueOriginal As Object

  Public Property ICSEnabled As Boolean Implements Controls.ICS.ICSControlled.ICSEnabled
    Get
      Return iICSEnabled
    End Get
    Set(value As Boolean)
      iICSEnabled = value
    End Set
  End Property
  Public Property ICSFieldDescription As String Implements Controls.ICS.ICSControlled.ICSFieldDescription
    Get
      Return iICSFieldDescription
    End Get
    Set(value As String)
      iICSFieldDescription = value
    End Set
  End Property
  Public Property ICSCaptionControl As System.Windows.Forms.Control Implements Controls.ICS.ICSControlled.ICSCaptionControl
    Get
      Return iICSCaptionControl
    End Get
    Set(value As System.Windows.Forms.Control)
      iICSCaptionControl = value
    End Set
  End Property

  Public Sub ICSSaveValue() Implements Controls.ICS.ICSControlled.ICSSaveValue
    ' Snapshot to compare against ICSValueNew, which reads Text live.
    iICSValueOriginal = Me.Text
  End Sub
  Public ReadOnly Property ICSValueNew As Object Implements Controls.ICS.ICSControlled.ICSValueNew
    Get
      Return Me.Text
    End Get
  End Property
  Public ReadOnly Property ICSValueOriginal As Object Implements Controls.ICS.ICSControlled.ICSValueOriginal
    Get
      Return iICSValueOriginal
    End Get
  End Property
#End Region

  Public Sub New()
    AutoTranslate = True
    Translated = False
    DynamicValue = False
    ' Must be an empty string, not Nothing, because Me_NullTextChanged reads its Length.
    OriginValue = ""
    LicenceLevel = Core.UI.Controls.Licencing.LicenceLevels._independent
    ' An empty list selects threshold mode; with LicenceLevel _independent the control is visible
    ' by default.
    LicencesAllowed = New List(Of Licencing.LicenceLevels)

    iICSEnabled = False
    iICSFieldDescription = ""
    iICSCaptionControl = Nothing
    iICSValueOriginal = Nothing

    ShowFocus = True
    IsEntered = False

    DrawFilter = New ITextBoxDrawFilter
    ' User painting with buffering lets the Paint handler below draw the focus marker over the
    ' control.
    SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
  End Sub

#Region "FOCUS"
  Public Property ShowFocus As Boolean
  Private IsEntered As Boolean

  Private Sub ITextEditor_Leave(sender As Object, e As EventArgs) Handles MyBase.Leave
    IsEntered = False
    Invalidate()
  End Sub

  Private Sub ITextEditor_Enter(sender As Object, e As EventArgs) Handles MyBase.Enter
    IsEntered = True
    Invalidate()
  End Sub

  Private Sub ITextEditor_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    If ShowFocus Then
      If IsEntered Then
        Using Br As New SolidBrush(Color.RoyalBlue)

          ' The marker is a 2-pixel bar down the left edge plus single pixels at x = 2 on the
          ' first and last rows; with Height 22 the bar covers y 0 to 21 and the dots sit at y 0
          ' and 21.
          e.Graphics.FillRectangle(Br, New Rectangle(0, 0, 2, Height))

          e.Graphics.FillRectangle(Br, New Rectangle(2, 0, 1, 1))
          e.Graphics.FillRectangle(Br, New Rectangle(2, Height - 1, 1, 1))

        End Using
      End If
    End If
  End Sub
#End Region
End Class
