' A drop-down button that applies the same translation and licence-based visibility scheme as
' IDateEditor, but to Text instead of null text. TextChanged keeps the first non-empty text as the
' original until Translate runs, and a later, different text marks the button dynamic. Translate
' and the Ctrl+click translator treat dynamic buttons differently. Licence rules filter every
' Visible assignment, and ValidateLicenceLevel hides the button when the current licence does not
' allow it.
Imports Infragistics.Win.Misc

Public Class IStandardDropdownButton
    Inherits UltraDropDownButton
    Implements ITranslatable, ILicenceDependent


#Region "ITranslatable"
    Public Property AutoTranslate As Boolean
    Private Property Translated As Boolean
    Private Property DynamicValue As Boolean
    Private Property OriginValue As String

    ''' <summary>
    ''' Translated is set first, so the Text assignments below are not captured by Me_TextChanged.
    ''' Unlike IDateEditor, a dynamic button is not skipped here: it keeps its text except in
    ''' _ShowTranslated mode, where it shows the "[D]" marker. A non-dynamic button restores
    ''' OriginValue in the basic language, or loads or saves under the "text" key.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True

        If DesignMode = False And AutoTranslate = True Then
            Select Case DynamicValue
                Case 0
                    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                        Text = OriginValue
                        Return
                    End If

                    Select Case TSaver.EnableTranslationMode
                        Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                            Text = TSaver.LoadObject(Me, "text", Text)
                        Case TSaver.TranslatorMode._WriteUntranslated
                            TSaver.SaveObject(Me, "text", Text)
                    End Select

                Case 1
                    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then Text = "[D]"
            End Select
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Only non-empty text is captured as the original, and a later change marks the button dynamic
    ''' only if it differs from that original. For example, "" then "Save" leaves OriginValue "Save"
    ''' and DynamicValue False, and a later "Close" sets DynamicValue True.
    ''' </summary>
    Private Sub Me_TextChanged() Handles Me.TextChanged
        If DesignMode = False And AutoTranslate = True And Translated = False Then
            If OriginValue.Length = 0 And Text.Length > 0 Then
                OriginValue = Text
            Else
                If OriginValue.Length > 0 Then
                    If OriginValue <> Text Then DynamicValue = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The same on-demand flow as IDateEditor, but for the "text" key. The dialog is disposed
    ''' explicitly because ShowDialog forms are not disposed when they close.
    ''' </summary>
    Private Sub ILabel_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Return
        If AutoTranslate = True And DynamicValue = False Then
            If e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then
                Dim frmTranslator As New frmTranslator(Me, "text", OriginValue)
                If frmTranslator.ShowDialog = DialogResult.OK Then
                    Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValue, TSaver.ActiveLanguage, True)
                End If
                frmTranslator.Dispose()
            End If
        Else
            If AutoTranslate = True And e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then MsgBox("Dynamic control. Can't be translated outside a code.")
        End If
    End Sub

    ''' <summary>
    ''' Keeps the button enabled in translate-on-demand mode, so the Ctrl+click above can still
    ''' reach it.
    ''' </summary>
    Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Me.Enabled = True
    End Sub

#Region "Licenceing"
    ''' <summary>
    ''' The same licence rules as IDateEditor: a non-empty LicencesAllowed overrides LicenceLevel,
    ''' and _independent passes either check.
    ''' </summary>
    Public Property LicenceLevel As Licencing.LicenceLevels
    Public Property LicencesAllowed As List(Of Licencing.LicenceLevels)

    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) = False And LicencesAllowed.Contains(Licencing.LicenceLevels._independent) = False Then
                    Visible = False
                End If
            Else
                If LicenceLevel <> Licencing.LicenceLevels._independent Then
                    If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                        Visible = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters each assignment through the licence rules, so True cannot make an unlicensed button
    ''' visible.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                If LicenceLevel = Licencing.LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If

        End Set
    End Property

#End Region
    ''' <summary>
    ''' OriginValue starts empty, not Nothing, because Me_TextChanged reads its Length.
    ''' LicencesAllowed starts empty, so LicenceLevel, which defaults to _independent, decides
    ''' visibility.
    ''' </summary>
    Public Sub New()
        AutoTranslate = True
        Translated = False
        DynamicValue = False
        OriginValue = ""
        LicenceLevel = Licencing.LicenceLevels._independent
        LicencesAllowed = New List(Of Licencing.LicenceLevels)
    End Sub
End Class
