' Wraps the date-time editor as a time-only field with a fixed appearance, translatable null text,
' licence-gated visibility, an ICS text snapshot and a custom draw filter. Setting NullText raises
' NullTextChanged. Before Translate has run, the value set while OriginValue is empty becomes
' OriginValue, and any later value marks the text as dynamic, which keeps it out of translation.
' Translate then loads or saves the null text through TSaver, depending on the translator mode.
' The Layout handler reapplies format, mask and button settings on every layout pass, and the
' culture refresh resets the time format.
Imports Core.UI.Culture
Imports Core.UI.Controls.Licencing
Imports System.ComponentModel

Public Class ITimeEditor
    Inherits Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Implements ITranslatable
    Implements ILicenceDependent
    Implements ICS.ICSControlled
    Implements IKeyboardNavigationSupport
    Implements ICultureDependent

    Public Event NullTextChanged()
    ''' <summary>
    ''' Raises NullTextChanged on every set through this type, even when the value is unchanged.
    ''' Setting it through a base-class reference skips the event and the OriginValue bookkeeping.
    ''' </summary>
    Public Shadows Property NullText As String
        Get
            Return MyBase.NullText
        End Get
        Set(value As String)
            MyBase.NullText = value
            RaiseEvent NullTextChanged()
        End Set
    End Property

    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property ButtonStyle As Infragistics.Win.UIElementButtonStyle
        Get
            Return MyBase.ButtonStyle
        End Get
        Set(value As Infragistics.Win.UIElementButtonStyle)
            MyBase.ButtonStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Reads as False and always writes False to the base whatever value is given, so OS themes
    ''' cannot be switched on through this type.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property UseOsThemes As Infragistics.Win.DefaultableBoolean
        Get
            Return Infragistics.Win.DefaultableBoolean.False
        End Get
        Set(value As Infragistics.Win.DefaultableBoolean)
            MyBase.UseOsThemes = Infragistics.Win.DefaultableBoolean.False
        End Set
    End Property

    ''' <summary>
    ''' Like UseOsThemes, this pins app styling off in both directions.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property UseAppStyling As Boolean
        Get
            Return False
        End Get
        Set(value As Boolean)
            MyBase.UseAppStyling = False
        End Set
    End Property

    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Becomes True on the first Translate call and is never reset here. After that,
    ''' NullTextChanged stops recording OriginValue and stops detecting dynamic values.
    ''' </summary>
    Private Property Translated As Boolean = False
    ''' <summary>
    ''' Set when NullText changes a second time before translation. It then blocks both Translate
    ''' and the Ctrl+click translator for this control.
    ''' </summary>
    Private Property DynamicValue As Boolean = False
    Private Property OriginValue As String = ""


    ''' <summary>
    ''' Die Beschriftungen des Steuerelementes werden entsprechend der aktuellen Sprache angepasst.
    ''' </summary>
    ''' <remarks></remarks>
  Public Sub Translate() Implements ITranslatable.Translate
    ' Set before any NullText assignment below, so the NullTextChanged raised by those assignments
    ' leaves OriginValue and DynamicValue alone.
    Translated = True
    If Not DesignMode And AutoTranslate And Not Me.DynamicValue Then

      If Me.DynamicValue Then
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then
          NullText = "[D]"
        End If
      Else
        ' When the active language is the basic language, the recorded original is restored, so
        ' switching back undoes an earlier translation.
        Select Case True
          Case TSaver.BasicLanguage = TSaver.ActiveLanguage
            NullText = OriginValue
          Case Else
            Select Case TSaver.EnableTranslationMode
              Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated,
                   TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                ' Looks up the stored text for this control under the key "nulltext", passing the
                ' current text along with it.
                Me.NullText = TSaver.LoadObject(Me, "nulltext", NullText)
              Case TSaver.TranslatorMode._WriteUntranslated
                ' In write mode the current text is stored and NullText stays as it is. Modes not
                ' listed here leave the control untouched.
                TSaver.SaveObject(Me, "nulltext", NullText)
            End Select
        End Select
      End If
    End If

  End Sub

  ''' <summary>
  ''' Erzwingt Aussehen des Steuerelementes. Schriftarte, Position, Symbole, etc.
  ''' Ebenso werden hier weitere Programmdefaults übertragen, die für das ganze Programm gelten.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' Runs on every layout pass, so these values override anything set in the designer or in
        ' code. The button and spin styles are cast from raw numbers.
        Me.Appearance.BorderColor = System.Drawing.Color.FromArgb(190, 190, 190)
        ButtonStyle = CType(4, Infragistics.Win.UIElementButtonStyle)
        FormatString = Core.UI.Culture.DateTime.ShortTime
        MaskInput = "{time}"
    DropDownButtonDisplayStyle = Infragistics.Win.ButtonDisplayStyle.Always
    SpinButtonDisplayStyle = CType(1, Infragistics.Win.ButtonDisplayStyle)
    ButtonStyle = CType(4, Infragistics.Win.UIElementButtonStyle)

        ' Disabled controls get no mouse events, so on-demand mode forces the control enabled so
        ' that the Ctrl+click handler below can fire.
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Me.Enabled = True
    End Sub
    Private Sub Me_NullTextChanged() Handles Me.NullTextChanged
        ' Example: the designer sets "--:--", so OriginValue becomes "--:--". If code then sets
        ' "none" before Translate, DynamicValue becomes True and the control is skipped by
        ' translation. An empty value leaves OriginValue empty, so the next value is captured
        ' instead.
        If AutoTranslate = False Then Exit Sub

        If Not Translated Then
            If OriginValue.Length = 0 Then
                OriginValue = NullText
            Else
                DynamicValue = True
            End If
        End If
    End Sub

  Private Sub ILabel_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
    ' Only a left click with Ctrl alone matches, because ModifierKeys must equal Keys.Control
    ' exactly, so Ctrl+Shift does nothing. A static text opens the translator with OriginValue as
    ' the source.
    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
      If AutoTranslate And Not DynamicValue Then
        If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Windows.Forms.Keys.Control Then
          Dim frm As New frmTranslator(Me, "nulltext", OriginValue)
          ' On OK, the text for the active language is reloaded. Translated is already True at
          ' this point only if Translate has run; otherwise this assignment counts toward the
          ' OriginValue and DynamicValue bookkeeping.
          If frm.ShowDialog = Windows.Forms.DialogResult.OK Then Me.NullText = TSaver.LoadObjectOnDemand(Me, "nulltext", OriginValue, TSaver.ActiveLanguage, True)
          ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
          frm.Dispose()
        End If
      Else
        If AutoTranslate And e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Windows.Forms.Keys.Control Then MsgBox("Dynamic control. Can't be translated outside a code.")
      End If
    End If
  End Sub

  Public Property LicenceLevel As LicenceLevels = LicenceLevels._independent
  Public Property LicencesAllowed As New List(Of LicenceLevels)
  ''' <summary>
  ''' Same licence rules as the text editor: it only hides the control, and a non-empty
  ''' LicencesAllowed overrides the LicenceLevel threshold.
  ''' </summary>
  Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
    If Me.Created Then
      If LicencesAllowed.Count > 0 Then
        If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(LicenceLevels._independent) Then Me.Visible = False
      Else
        If LicenceLevel <> LicenceLevels._independent AndAlso LicenceLevel > Licencing.Licencing.LicenceLevel Then Me.Visible = False
      End If
    End If
  End Sub
  ''' <summary>
  ''' Shadowed, so the licence gate applies only to calls made through this type or
  ''' ILicenceDependent.
  ''' </summary>
  Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
    Get
      Return MyBase.Visible
    End Get
    Set(value As Boolean)
      If LicencesAllowed.Count > 0 Then
        If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(LicenceLevels._independent) Then
          MyBase.Visible = value
        Else
          MyBase.Visible = False
        End If
      Else
        If LicenceLevel = LicenceLevels._independent OrElse LicenceLevel <= Licencing.Licencing.LicenceLevel Then MyBase.Visible = value Else MyBase.Visible = False
      End If
    End Set
  End Property

  Private iICSEnabled As Boolean = False
  Public Property ICSEnabled As Boolean Implements ICS.ICSControlled.ICSEnabled
    Get
      Return iICSEnabled
    End Get
    Set(value As Boolean)
      iICSEnabled = Value
    End Set
  End Property

  Private iICSFieldDescription As String = ""
  Public Property ICSFieldDescription As String Implements ICS.ICSControlled.ICSFieldDescription
    Get
      Return iICSFieldDescription
    End Get
    Set(value As String)
      iICSFieldDescription = Value
    End Set
  End Property

  Private iICSCaptionControl As Control = Nothing
  Public Property ICSCaptionControl As Control Implements ICS.ICSControlled.ICSCaptionControl
    Get
      Return iICSCaptionControl
    End Get
    Set(value As Control)
      iICSCaptionControl = value
    End Set
  End Property

  Private iICSValueOriginal As Object = Nothing
  Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
    ' Stores the displayed Text, not the date value, so ICSValueOriginal and ICSValueNew compare
    ' formatted strings.
    iICSValueOriginal = Me.Text
  End Sub
  Public ReadOnly Property ICSValueNew As Object Implements ICS.ICSControlled.ICSValueNew
    Get
      Return Me.Text
    End Get
  End Property
  Public ReadOnly Property ICSValueOriginal As Object Implements ICS.ICSControlled.ICSValueOriginal
    Get
      Return iICSValueOriginal
    End Get
  End Property

  ''' <summary>
  ''' Reapplies the short-time format after a culture change. The Layout handler sets it again on
  ''' the next layout pass.
  ''' </summary>
  Private Sub Me_Refresh() Implements ICultureDependent.Refresh
    Me.FormatString = Core.UI.Culture.DateTime.ShortTime
  End Sub

  Sub New()
    Call MyBase.New()
    ' Each editor gets its own filter instance, and the border is set to solid once here.
    DrawFilter = New ITimeEditorDrawFilter
    Me.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
  End Sub
End Class

''' <summary>
''' Custom painting hook: the editor asks GetPhasesToFilter which draw phases to route to
''' DrawElement for each UI element, and DrawElement returns True when a phase counts as handled, so
''' the default drawing for it is skipped.
''' </summary>
Public Class ITimeEditorDrawFilter
    Implements Infragistics.Win.IUIElementDrawFilter

    Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter
        ' Calendar drop-down button elements get one set of phase flags and every other element
        ' gets another; both are raw numeric values.
        If TypeOf drawParams.Element Is Infragistics.Win.UltraWinSchedule.MonthViewMulti.CalendarDropDownButtonUIElement Then
            Return CType(136, Infragistics.Win.DrawPhase)
        End If
        Return CType(32768, Infragistics.Win.DrawPhase)
    End Function

    Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
        Try
            ' Returning False keeps the default drawing for a phase. Phase 1 hits an empty case
            ' and falls through to the final Return True, and in phase 128 only ButtonUIElement
            ' drawing is taken over.
            Select Case drawPhase
                Case CType(512, Infragistics.Win.DrawPhase)
                    Return False
                Case CType(2048, Infragistics.Win.DrawPhase)
                    Return False
                Case CType(1, Infragistics.Win.DrawPhase)
                Case CType(128, Infragistics.Win.DrawPhase)
                    If TypeOf drawParams.Element Is Infragistics.Win.ButtonUIElement Then
                        Return True
                    Else
                        Return False
                    End If
                Case CType(8, Infragistics.Win.DrawPhase)
                    Return True

            End Select
        Catch ex As Exception

        End Try
        Return True
    End Function
End Class
