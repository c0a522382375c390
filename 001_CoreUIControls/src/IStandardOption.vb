' A Windows Forms radio button that translates its caption, hides itself by licence level and
' reports its checked state for change tracking. TextChanged records the first caption as the
' source text and flags captions set later by code as dynamic, until Translate runs. Translate
' then restores, loads or saves the caption through TSaver. In on-demand mode, Ctrl+left-click
' opens frmTranslator for the caption. ValidateLicenceLevel and the shadowed Visible setter share
' one rule: a non-empty LicencesAllowed list decides, otherwise LicenceLevel is compared with the
' current licence. ICSSaveValue snapshots the checked state so that ICSValueNew can be compared
' against it.
Imports Core.UI.Controls.Licencing
Imports System.ComponentModel

Public Class IStandardOption
    Inherits System.Windows.Forms.RadioButton
    Implements ITranslatable
    Implements ILicenceDependent
    Implements ICS.ICSControlled

    ''' <summary>
    ''' When False, Translate leaves the caption alone (it still marks the control as translated)
    ''' and Ctrl+click does nothing.
    ''' </summary>
    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Set by the first Translate call; from then on TextChanged stops tracking, so captions that
    ''' Translate itself assigns are never mistaken for dynamic ones.
    ''' </summary>
    Private Property Translated As Boolean = False
    Private Property DynamicValue As Boolean = False
    ''' <summary>
    ''' Source-language caption: the first non-empty Text seen before translation, such as the
    ''' caption set in the designer.
    ''' </summary>
    Private Property OriginValue As String = ""

    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True
        If Not Me.DesignMode And AutoTranslate = True Then
            Select Case DynamicValue
                Case False
                    ' When the active language equals the basic one, the source caption is
                    ' restored; if no caption was ever recorded, this sets Text to empty.
                    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                        Me.Text = OriginValue
                    Else
                        Select Case TSaver.EnableTranslationMode
                            Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                                ' The caption returned by TSaver.LoadObject for this control under
                                ' the "text" key replaces Text; the current Text is passed along
                                ' with it.
                                Me.Text = TSaver.LoadObject(Me, "text", Me.Text)
                            Case TSaver.TranslatorMode._WriteUntranslated
                                ' Writes the current caption out under the "text" key without
                                ' changing what is shown.
                                TSaver.SaveObject(Me, "text", Me.Text)
                        End Select
                    End If
                Case True
                    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then
                        ' Dynamic captions are never looked up; in _ShowTranslated mode they are
                        ' replaced by a marker so they stand out on screen.
                        Me.Text = "[D]"
                    End If
            End Select
        End If
    End Sub
    Private Sub Me_TextChanged() Handles Me.TextChanged
        If Not Me.DesignMode And AutoTranslate = True And Not Translated Then
            ' Example: the designer sets "Yes", so OriginValue becomes "Yes"; code later sets "Yes
            ' (3)" before Translate, which differs and marks the control dynamic. Setting "Yes"
            ' again changes nothing.
            If OriginValue.Length = 0 And Me.Text.Length > 0 Then
                OriginValue = Me.Text
            Else
                If OriginValue.Length > 0 Then
                    If OriginValue <> Me.Text Then DynamicValue = True
                End If
            End If
        End If
    End Sub
    Private Sub ILabel_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate And Not DynamicValue Then

                ' ModifierKeys must equal Control exactly, so Ctrl+Shift+click does not open the
                ' translator.
                If e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then
                    Dim t As New frmTranslator(Me, "text", OriginValue)
                    If t.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' On OK, the caption for the active language is reloaded from TSaver using
                        ' the source text, not the text currently shown.
                        Me.Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValue, TSaver.ActiveLanguage, True)
                    End If
                    t.Dispose()
                End If
            Else
                If AutoTranslate And e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                End If
            End If
        End If
    End Sub

    Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            ' A disabled control gets no mouse events, so in on-demand mode the control is kept
            ' enabled and Ctrl+click can still reach MouseDown.
            Me.Enabled = True
        End If
    End Sub

    Public Property LicenceLevel As Licencing.LicenceLevels = LicenceLevels._independent
    Public Property LicencesAllowed As New List(Of Licencing.LicenceLevels)
    ''' <summary>
    ''' Only ever hides the control and never shows it; it acts only once the control is Created,
    ''' and applies the same rule as the Visible setter.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Created Then
            If LicencesAllowed.Count > 0 Then
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(LicenceLevels._independent) Then
                    Visible = False
                End If
            Else
                ' Example: with an empty allowed list, a control whose LicenceLevel comes after
                ' the current licence in the enum order is hidden; _independent is never hidden
                ' here.
                If LicenceLevel <> LicenceLevels._independent And LicenceLevel > Licencing.Licencing.LicenceLevel Then
                    Visible = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Because Visible is shadowed, the licence rule applies only when Visible is set through this
    ''' type or ILicenceDependent; a set made through a Control reference skips it.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                If LicenceLevel = LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If

        End Set
    End Property

    Private iICSEnabled As Boolean = False
    Private iICSFieldDescription As String = ""
    Private iICSCaptionControl As System.Windows.Forms.Control = Nothing
    Private iICSValueOriginal As Object = Nothing
    Public Shadows Property ICSEnabled() As Boolean Implements ICS.ICSControlled.ICSEnabled
        Get
            Return iICSEnabled
        End Get
        Set(ByVal value As Boolean)
            iICSEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Reads back the radio button's current caption as the field description.
    ''' </summary>
    Public Shadows Property ICSFieldDescription() As String Implements ICS.ICSControlled.ICSFieldDescription
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            iICSFieldDescription = MyBase.Text
        End Set
    End Property

    ''' <summary>
    ''' Reports the option itself as its caption control, since the radio button carries its own
    ''' caption.
    ''' </summary>
    Public Shadows Property ICSCaptionControl() As System.Windows.Forms.Control Implements ICS.ICSControlled.ICSCaptionControl
        Get
            Return Me
        End Get
        Set(value As System.Windows.Forms.Control)
            iICSCaptionControl = Me

        End Set
    End Property

    ''' <summary>
    ''' Snapshots the checked state as a translated caption. ICSValueNew builds the same caption
    ''' from the current state, so the two differ only if Checked changed after this call.
    ''' </summary>
    Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
        Select Case (Checked)
            Case True
                iICSValueOriginal = TSaver.TranslateObject("ANO")
            Case False
                iICSValueOriginal = TSaver.TranslateObject("NE")
            Case Else
                iICSValueOriginal = TSaver.TranslateObject("(není informace)")

        End Select

    End Sub

    Public Shadows ReadOnly Property ICSValueOriginal() As Object Implements ICS.ICSControlled.ICSValueOriginal
        Get
            Return iICSValueOriginal
        End Get
    End Property


    ' Tuto vlastnost použijte, chcete-li mít k dispozici hodnotu nové a staré hodnoty
    Public Shadows ReadOnly Property ICSValueNew() As Object Implements ICS.ICSControlled.ICSValueNew
        Get
            Select Case (Checked)
                Case True
                    Return TSaver.TranslateObject("ANO")
                Case False
                    Return TSaver.TranslateObject("NE")
                Case Else
                    Return TSaver.TranslateObject("(není informace)")
            End Select
        End Get
    End Property
End Class
