' Extends the Infragistics button with runtime text translation and licence-based visibility.
' Before the first Translate call, the first non-empty text is recorded as the origin value, and
' any later different text marks the button as dynamic. Translate then restores, loads or saves
' the static text through TSaver according to the active language and translation mode, while a
' dynamic button gets at most a marker. In on-demand mode a Ctrl+left click opens the translator
' dialog. Visibility follows the allowed licence list or, when that list is empty, the single
' minimum licence level.
Imports Infragistics.Win.Misc
Imports Core.UI.Culture

Public Class IStandardButton : Inherits UltraButton : Implements ITranslatable,ILicenceDependent

    Public Sub New()
    End Sub

#Region "Translation"

#Region "Properties"

    Property AutoTranslate As Boolean = True
    Private Property Translated() As Boolean = False
    Private Property DynamicValue() As Boolean = False
    Private Property OriginValue() As String = ""

#End Region

#Region "Methods"

    Sub Translate() Implements ITranslatable.Translate
        Dim fa As Boolean = True
        ' Set before any Text assignment so the TextChanged handler stops tracking origin and
        ' dynamic state once translation has run.
        Translated = True
        If Not Me.DesignMode And Me.AutoTranslate Then
            Select Case Me.DynamicValue
                Case False
                    ' When the active language is the basic one, the recorded origin text is
                    ' restored instead of being looked up.
                    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                        Me.Text = Me.OriginValue
                        Exit Sub
                    End If
                    Select Case TSaver.EnableTranslationMode
                        Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                            Me.Text = TSaver.LoadObject(Me, "text", Me.Text)
                        ' In this mode the current text is saved for translators and the caption
                        ' is left unchanged.
                        Case TSaver.TranslatorMode._WriteUntranslated
                            TSaver.SaveObject(Me, "text", Me.Text)
                            Return
                    End Select
                ' fa is True, so this is the dynamic-text branch, and only the show-translated
                ' mode replaces the text, with "[D]".
                Case fa
                    Select Case TSaver.EnableTranslationMode
                        Case TSaver.TranslatorMode._ShowTranslated
                            Me.Text = "[D]"
                    End Select
            End Select
        End If

    End Sub

    Private Sub Me_TextChanged() Handles Me.TextChanged
        If Not Me.DesignMode And Me.AutoTranslate And Not Me.Translated Then
            ' Example: designer text "Save" becomes OriginValue; a later change to "Save (3)"
            ' differs and sets DynamicValue, which keeps the button out of static translation.
            If Me.OriginValue.Length = 0 And Me.Text.Length > 0 Then
                Me.OriginValue = Me.Text
                Exit Sub
            End If
            If Me.OriginValue.Length > 0 Then
                If Me.OriginValue <> Me.Text Then Me.DynamicValue = True Else Exit Sub
            End If
        End If
    End Sub

    Private Sub ILabel_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If Me.AutoTranslate And Not Me.DynamicValue Then
                ' Needs the Control key alone, so Ctrl+Shift+click does not match ModifierKeys =
                ' Keys.Control.
                If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    Dim _transframe As New frmTranslator(Me, "text", Me.OriginValue)
                    If _transframe.ShowDialog = DialogResult.OK Then
                        ' The dialog is seeded with the origin text, and on OK the stored
                        ' translation for the active language replaces the caption.
                        Me.Text = TSaver.LoadObjectOnDemand(Me, "text", Me.OriginValue, TSaver.ActiveLanguage, True)
                    End If
                    _transframe.Dispose()
                End If
            Else
                If Me.AutoTranslate And e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub Me_Layout(sender As Object, e As Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            ' Disabled controls receive no mouse events, so re-enabling keeps Ctrl+click
            ' translation reachable in on-demand mode.
            Me.Enabled = True
        End If
    End Sub

#End Region

#End Region

#Region " Licence "

    Property LicenceLevel As Licencing.LicenceLevels = Core.UI.Controls.Licencing.LicenceLevels._independent
    Property LicencesAllowed As New List(Of Core.UI.Controls.Licencing.LicenceLevels)

    Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                ' A non-empty allowed list overrides LicenceLevel: the button stays only if the
                ' current licence or _independent is listed. This method only ever hides, and only
                ' once the control is created.
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) OrElse LicencesAllowed.Contains(Core.UI.Controls.Licencing.LicenceLevels._independent) Then
                    Return
                Else
                    Me.Visible = False
                    Return
                End If
            End If
            If LicenceLevel <> Licencing.LicenceLevels._independent Then
                ' Compares enum order, so a button needing a level above the current licence is
                ' hidden, while an equal or lower level leaves it as it is.
                If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                    Me.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Declared Overloads, so this check runs only when Visible is set through this type or
    ''' ILicenceDependent, not through a Control reference.
    ''' </summary>
    Public Overloads Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) OrElse LicencesAllowed.Contains(Core.UI.Controls.Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value
                    Return
                Else
                    MyBase.Visible = False
                    Return
                End If
            End If
            If LicenceLevel = Licencing.LicenceLevels._independent OrElse LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                MyBase.Visible = value
            Else
                MyBase.Visible = False
            End If
        End Set
    End Property

#End Region

End Class
