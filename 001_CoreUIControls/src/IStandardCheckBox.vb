Imports Core.UI.Culture
Imports Core.UI.Controls.TSaver
Imports Core.UI.Controls.ICS
Imports Core.UI.Controls.Licencing

''' <summary>
''' Checkbox with a translatable caption, licence-gated visibility and yes/no values for change
''' auditing.
''' </summary>
Public Class IStandardCheckBox
	Inherits Infragistics.Win.UltraWinEditors.UltraCheckEditor
	Implements ITranslatable
	Implements ILicenceDependent
	Implements ICS.ICSControlled

#Region "Translation support"

	Public Property AutoTranslate As Boolean = True
	Private Property Translated As Boolean = False
	Private Property DynamicValue As Boolean = False
	Private Property OriginValue As String = ""

	Public Sub Translate() Implements ITranslatable.Translate
		' Set first so that text assigned below is not treated as a dynamic change by
		' Me_TextChanged.
		Me.Translated = True

		If Not Me.DesignMode And Me.AutoTranslate Then
			If Not Me.DynamicValue Then
				' static text
				If BasicLanguage = ActiveLanguage Then
					' In the basic language the stored original caption is restored, undoing any
					' earlier translation.
					Me.Text = OriginValue
				Else
					Select Case EnableTranslationMode
						Case TSaver.TranslatorMode._Translate, _
								TSaver.TranslatorMode._ShowUntranslated, _
								TSaver.TranslatorMode._ShowTranslated, _
								TSaver.TranslatorMode._TranslateOnDemand
							' The current text is passed as the fallback when no translation is
							' loaded.
							Me.Text = LoadObject(Me, "text", Me.Text)
						Case TSaver.TranslatorMode._WriteUntranslated
							SaveObject(Me, "text", Me.Text)
					End Select
				End If
			Else
				' Dynamic value
				If EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then
					Me.Text = "[D]"
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Until Translate runs, the first non-empty text becomes OriginValue and any later different
	''' text marks the caption dynamic, so Translate leaves it alone.
	''' </summary>
	Private Sub Me_TextChanged() Handles Me.TextChanged
		If Not Me.DesignMode And Me.AutoTranslate And Not Me.Translated Then
			If Me.OriginValue.Length = 0 And Me.Text.Length > 0 Then
				Me.OriginValue = Me.Text
			ElseIf Me.OriginValue.Length > 0 Then
				If Me.OriginValue <> Me.Text Then
					Me.DynamicValue = True
				End If
			End If
		End If
	End Sub

	Private Sub ILabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
		If EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
			If Me.AutoTranslate And Not Me.DynamicValue Then
				' Ctrl+left click opens the translator keyed by the original caption, not the
				' current text.
				If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
					' Load translation form
					Dim f As New frmTranslator(Me, "text", Me.OriginValue)
					If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
						Me.Text = LoadObjectOnDemand(Me, "text", Me.OriginValue, ActiveLanguage, True)
					End If
					f.Dispose()
				End If
			Else
				If Me.AutoTranslate And e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
					' Dynamic control can't be translated outside a code.
					MsgBox("Dynamic control. Can't be translated outside a code.")
				End If
			End If
		End If
	End Sub

	Private Sub Me_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
		If EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
			' In on-demand mode every layout re-enables the box, since a disabled control receives
			' no mouse clicks.
			Me.Enabled = True
		End If
	End Sub

#End Region

#Region "Licencing support"

	''' <summary>
	''' Store licence id.
	''' </summary>
	Public Property LicenceLevel() As LicenceLevels = LicenceLevels._independent

	''' <summary>
	''' Store multiple licence id. If set, LicenceLevel is ignored.
	''' </summary>
	Public Property LicencesAllowed() As List(Of LicenceLevels) = New List(Of LicenceLevels)

	''' <summary>
	''' Function to force check of licence level and control visibility.
	''' </summary>
	Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
		' Only hides, never shows, and does nothing before the handle is created.
		If Me.Created Then
			' A non-empty list overrides LicenceLevel; containing _independent allows every
			' licence.
			If Me.LicencesAllowed.Count > 0 Then
				' Validation based on set LicencesAllowed
				If Not Me.LicencesAllowed.Contains(Core.UI.Controls.Licencing.Licencing.LicenceLevel) And Not Me.LicencesAllowed.Contains(LicenceLevels._independent) Then
					Me.Visible = False
				End If
			Else
				' Validation based on LicenceLevel
				If Not Me.LicenceLevel = LicenceLevels._independent Then
					' Most strict licence, show it at all occasions
					If Me.LicenceLevel > Core.UI.Controls.Licencing.Licencing.LicenceLevel Then
						Me.Visible = False
					End If
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Visibility ruled by the licence.
	''' </summary>
	Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
		Get
			Return MyBase.Visible
		End Get
		Set(value As Boolean)

			' The requested value applies only when the licence permits, so setting True cannot
			' reveal an excluded control. Being Shadows, this check is bypassed when set through a
			' Control reference.
			If Me.LicencesAllowed.Count > 0 Then
				' Set according to LicencesAllowed
				If Me.LicencesAllowed.Contains(Core.UI.Controls.Licencing.Licencing.LicenceLevel) Or Me.LicencesAllowed.Contains(LicenceLevels._independent) Then
					MyBase.Visible = value
				Else
					MyBase.Visible = False
				End If
			Else
				' Set according to LicenceLevel
				If Me.LicenceLevel = LicenceLevels._independent Then
					MyBase.Visible = value
				Else
					' Most strict licence, show it at all occasions
					If Me.LicenceLevel <= Core.UI.Controls.Licencing.Licencing.LicenceLevel Then
						MyBase.Visible = value
					Else
						MyBase.Visible = False
					End If
				End If
			End If
		End Set
	End Property

#End Region

#Region "ICS support"

	Private iICSEnabled As Boolean = False
	Private iICSFieldDescription As String = ""
	Private iICSCaptionControl As Windows.Forms.Control = Nothing
	Private iICSValueOriginal As Object = Nothing

	''' <summary>
	''' ICS could be disable for single field.
	''' </summary>
	Public Property ICSEnabled() As Boolean Implements ICS.ICSControlled.ICSEnabled
		Get
			Return iICSEnabled
		End Get
		Set(ByVal value As Boolean)
			iICSEnabled = value
		End Set
	End Property


	''' <summary>
	''' Description of the represented value.
	''' </summary>
	Public Property ICSFieldDescription() As String Implements ICS.ICSControlled.ICSFieldDescription
		Get
			' Follows the caption, so the description is in the active language.
			Return Me.Text
		End Get
		Set(ByVal value As String)
			iICSFieldDescription = Me.Text
		End Set
	End Property


	''' <summary>
	''' Control which is acting as caption for the ICS control.
	''' </summary>
	Public Property ICSCaptionControl() As System.Windows.Forms.Control Implements ICS.ICSControlled.ICSCaptionControl
		Get
			Return Me
		End Get
		Set(ByVal value As System.Windows.Forms.Control)
			iICSCaptionControl = Me
		End Set
	End Property


	''' <summary>
	''' Save origin value of the control.
	''' </summary>
	Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
		' Call before editing so ICSValueOriginal holds the pre-edit state; until then it is
		' Nothing. Stored as translated text, matching ICSValueNew.
		Select Case Me.Checked
			Case True
				iICSValueOriginal = TSaver.TranslateObject("ANO")
			Case False
				iICSValueOriginal = TSaver.TranslateObject("NE")
			Case Else
				iICSValueOriginal = TSaver.TranslateObject("(není informace)")
		End Select
	End Sub


	''' <summary>
	''' Return new value of the control.
	''' </summary>
	Public ReadOnly Property ICSValueNew() As Object Implements ICS.ICSControlled.ICSValueNew
		Get
			Select Case Me.Checked
				Case True
					Return TSaver.TranslateObject("ANO")
				Case False
					Return TSaver.TranslateObject("NE")
			End Select
			Return TSaver.TranslateObject("(není informace)")
		End Get
	End Property


	''' <summary>
	''' Return origin value.
	''' </summary>
	Public ReadOnly Property ICSValueOriginal() As Object Implements ICS.ICSControlled.ICSValueOriginal
		Get
			Return iICSValueOriginal
		End Get
	End Property

#End Region

End Class
