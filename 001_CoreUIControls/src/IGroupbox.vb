' Wraps a group box so its caption can be translated at run time and so it hides itself by licence
' level. TextChanged tracks the caption until Translate runs. That gives Translate the original
' caption to restore, or a dynamic flag telling it to skip the caption, and both read the shared
' TSaver settings. In on-demand mode a Ctrl+Left-click opens frmTranslator for the caption.
' ValidateLicenceLevel and the shadowed Visible setter apply one licence rule, so callers cannot
' show the box past it.
Imports Infragistics.Win.Misc
Imports Core.UI.Controls.Licencing
Public Class IGroupBox
    Inherits UltraGroupBox
    Implements ITranslatable
    Implements ILicenceDependent

    ''' <summary>
    ''' An empty OriginValue lets the first non-empty caption be captured. An empty LicencesAllowed
    ''' list makes LicenceLevel, here _independent, the deciding licence rule.
    ''' </summary>
    Public Sub New()
        Me.AutoTranslate = True
        Me.Translated = False
        Me.DynamicValue = False
        Me.OriginValue = ""
        Me.LicenceLevel = LicenceLevels._independent
        Me.LicencesAllowed = New List(Of LicenceLevels)
    End Sub
#Region "Translation"
    Public Property AutoTranslate As Boolean
    Private Property Translated As Boolean
    Private Property DynamicValue As Boolean
    Private Property OriginValue As String
    ''' <summary>
    ''' Translated is set first, even in design mode or with AutoTranslate off, and this ends
    ''' caption tracking in TextChanged. In the basic language a non-dynamic caption returns to
    ''' OriginValue; in other languages it is loaded or saved through TSaver according to the mode.
    ''' A dynamic caption changes only to the "[D]" marker, and only under _ShowTranslated.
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
    ''' Example: a caption set to "Options" becomes OriginValue. A later change before Translate, to
    ''' "Options (3)" or back to empty, differs from it and marks the box dynamic for good.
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
    ''' Only non-dynamic captions can be translated on demand, keyed on OriginValue. The text is
    ''' reloaded from TSaver only when the dialog returns OK, and the dialog is disposed either way.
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
    ''' Acts only after the control is created and can only hide it. Assigning Me.Visible here goes
    ''' through the shadowed setter below.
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
