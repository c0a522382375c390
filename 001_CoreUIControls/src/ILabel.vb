' Wraps a label so its text can be translated at run time, hides it by licence level and paints it
' double-buffered. The text is recorded as it is set until Translate is first called. Translate
' then combines that record with the shared TSaver language and mode settings to restore, load or
' save the text. Ctrl+Left-click in on-demand mode edits a translation through frmTranslator.
' Licence checks run in ValidateLicenceLevel and in every Visible assignment through the shadowed
' property.
Imports Infragistics.Win.Misc
Imports Core.UI.Controls.Licencing
Public Class ILabel : Inherits UltraLabel : Implements ITranslatable : Implements ILicenceDependent
    Public Sub New()
        Me.AutoTranslate = True
        Me.Translated = False
        Me.DynamicValue = False
        Me.OriginValue = ""
        Me.LicenceLevel = LicenceLevels._independent
        Me.LicencesAllowed = New List(Of LicenceLevels)
        ' All painting happens in WM_PAINT through an off-screen buffer, which reduces flicker on
        ' repaint.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
#Region "Translation"
    Public Property AutoTranslate As Boolean
    Private Property Translated As Boolean
    Private Property DynamicValue As Boolean
    Private Property OriginValue As String
    ''' <summary>
    ''' In the basic language the recorded original text is restored, so switching back undoes
    ''' earlier translations. Modes not listed fall to Case Else and leave the text untouched.
    ''' LoadObject receives the current text, which may already be a translation from an earlier
    ''' call.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True
        If Not Me.DesignMode And AutoTranslate Then
            Select Case Me.DynamicValue
                Case False
                    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                        Me.Text = OriginValue
                    Else
                        Select Case TSaver.EnableTranslationMode
                            Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                                Me.Text = TSaver.LoadObject(Me, "text", Me.Text)
                            Case TSaver.TranslatorMode._WriteUntranslated
                                TSaver.SaveObject(Me, "text", Me.Text)
                            Case Else
                        End Select
                    End If
                Case True
                    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then Me.Text = "[D]"
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Once Translate has run, later text changes neither replace OriginValue nor mark the label
    ''' dynamic. Before that, any text differing from the first non-empty text sets DynamicValue,
    ''' and nothing clears it again.
    ''' </summary>
    Private Sub Me_TextChanged() Handles MyBase.TextChanged
        If Not Me.DesignMode And AutoTranslate And Not Translated Then
            If OriginValue.Length = 0 And Me.Text.Length > 0 Then
                OriginValue = Me.Text
            Else
                If OriginValue.Length > 0 Then
                    If OriginValue <> Me.Text Then
                        DynamicValue = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' ModifierKeys is compared for equality, so Ctrl must be the only modifier; Ctrl+Shift+click
    ''' does nothing. A dynamic label shows a message instead of the dialog, because its text no
    ''' longer matches the stored original.
    ''' </summary>
    Private Sub ILabel_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate And Not DynamicValue Then
                If e.Button = Windows.Forms.MouseButtons.Left And Windows.Forms.Control.ModifierKeys = Keys.Control Then
                    Dim frmT As New frmTranslator(Me, "text", OriginValue)
                    If frmT.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Me.Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValue, TSaver.ActiveLanguage, True)
                    End If
                    frmT.Dispose()
                End If
            Else
                If AutoTranslate And e.Button = Windows.Forms.MouseButtons.Left And Windows.Forms.Control.ModifierKeys = Keys.Control Then
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disabled controls receive no mouse events, so in on-demand mode the label is kept enabled to
    ''' accept the translation click.
    ''' </summary>
    Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            Me.Enabled = True
        End If
    End Sub
#End Region
#Region "Licences"
    Public Property LicenceLevel As LicenceLevels
    Public Property LicencesAllowed As List(Of LicenceLevels)
    ''' <summary>
    ''' With a non-empty list, the label stays only if the list holds the current licence level or
    ''' _independent. With an empty list, LicenceLevel must be _independent or not above the current
    ''' level.
    ''' </summary>
    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(LicenceLevels._independent) Then Me.Visible = False
            Else
                ' Derived from LicenceLevel.
                If Not LicenceLevel = LicenceLevels._independent And LicenceLevel > Licencing.Licencing.LicenceLevel Then Me.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Example: with LicencesAllowed empty and LicenceLevel above the current level, Visible = True
    ''' is turned into False. Setting False always hides the label, and the getter reports the base
    ''' visibility unchanged.
    ''' </summary>
    Shadows Property Visible() As Boolean Implements ILicenceDependent.Visible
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
                If LicenceLevel = LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            End If
        End Set
    End Property
#End Region
End Class
