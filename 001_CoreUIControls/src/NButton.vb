' A clickable Infragistics-styled button that adds text translation, licence-based visibility and
' a latching checked state. Translation depends on the first non-empty Text being captured as
' OriginValue before Translate runs, and on-demand mode lets a Ctrl+left-click open a translator
' dialog for that source text. Licence checks hide the control either by an explicit allowed-level
' list or by comparing a minimum level with the current licence level. Mouse events switch between
' default and pressed colours, while the Checked flag freezes those handlers so the checked look
' persists.
Imports Core.UI.Controls.Extensions

Public Class NButton
    Implements ITranslatable
    Implements ILicenceDependent


#Region "Translation"

    Public Property AutoTranslate As Boolean = True

    ''' <summary>
    ''' Set at the start of Translate, after which TextChanged no longer captures OriginValue.
    ''' </summary>
    Private Property Translated As Boolean = False
    ''' <summary>
    ''' Source-language text that every translation lookup, save and dialog is keyed on; it stays
    ''' empty until Text first becomes non-empty.
    ''' </summary>
    Private Property OriginValue As String = ""


    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True
        ' When the basic and active languages match, the untranslated source text is restored.
        ' Otherwise the listed display modes load a translation for key "text", and
        ' _WriteUntranslated records the source text while leaving Text unchanged. Any other mode
        ' leaves Text as it is.
        If Not Me.DesignMode And AutoTranslate Then
            If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                Text = OriginValue
            Else
                Select Case TSaver.EnableTranslationMode
                    Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                        Text = TSaver.LoadObject(Me, "text", OriginValue)
                    Case TSaver.TranslatorMode._WriteUntranslated
                        TSaver.SaveObject(Me, "text", OriginValue)
                End Select
            End If
        End If
    End Sub

    Private Sub Me_TextChanged() Handles Me.TextChanged
        ' Only the first non-empty Text seen before Translate is kept, so later translated text
        ' never replaces the source. Text must therefore be set before Translate is called, or
        ' OriginValue stays empty for good.
        If Not Me.DesignMode And AutoTranslate And Not Translated Then
            If OriginValue.Length = 0 And Text.Length > 0 Then
                OriginValue = Text
            End If
        End If
    End Sub

    Private Sub ILabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate Then
                ' A Ctrl+left-click opens the translator for this control's source text. Only an
                ' OK result reloads the text in the active language, and the dialog is disposed
                ' either way.
                If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    Dim c As New frmTranslator(Me, "text", OriginValue)
                    If c.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        Me.Text = TSaver.LoadObjectOnDemand(Me, "text", OriginValue, TSaver.ActiveLanguage, True)
                    End If
                    c.Dispose()
                End If
            Else
                ' Controls with AutoTranslate off get a message instead of the editor, because
                ' their text is set by code.
                If Not AutoTranslate And e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                    MsgBox("Dynamic control. Can't be translated outside a code.")
                End If
            End If
        End If
    End Sub

    Private Sub Me_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles MyBase.Layout
        ' A disabled control receives no mouse input, so in on-demand mode it is forced enabled to
        ' keep the Ctrl+click editor reachable.
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            Me.Enabled = True
        End If
    End Sub

#End Region


#Region "LicenceProvider"

    Public Property LicenceLevel As Licencing.LicenceLevels = Licencing.LicenceLevels._independent
    ''' <summary>
    ''' A non-empty list takes precedence over LicenceLevel. The control stays visible only if the
    ''' list holds the current licence level or _independent.
    ''' </summary>
    Public Property LicencesAllowed As New List(Of Licencing.LicenceLevels)


    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        ' Runs only once the handle exists, and it can only hide the control, never show it. With
        ' an empty list, a LicenceLevel other than _independent that is greater than the current
        ' level hides it.
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    Me.Visible = False
                End If
            Else
                If Not LicenceLevel = Licencing.LicenceLevels._independent Then
                    If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                        Me.Visible = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shadows the base property so that any caller setting Visible is filtered by the same licence
    ''' rules. A True request is turned into False when the licence does not allow the control,
    ''' while False always passes through.
    ''' </summary>
    Public Overloads Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value
                Else
                    MyBase.Visible = False
                End If
            Else
                If Not LicenceLevel = Licencing.LicenceLevels._independent Then
                    If LicenceLevel > Licencing.Licencing.LicenceLevel Then
                        MyBase.Visible = False
                    Else
                        MyBase.Visible = value
                    End If
                Else
                    MyBase.Visible = value
                End If
            End If
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Backing field for Checked. While it is True, SetPressedAppearance and SetDefaultAppearance
    ''' return at once, so mouse events cannot overwrite the checked colours.
    ''' </summary>
    Private iChecked As Boolean = False


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Chains to the parameterless constructor, then registers with the container so the button
        ' is disposed along with it.
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' This call is required by the Windows form designer.
        InitializeComponent()

        Appearance.BackColor = Color.LightGray
        Appearance.BackColor2 = Color.Gainsboro
        Appearance.BackColorAlpha = Infragistics.Win.Alpha.Transparent
        Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.BackwardDiagonal
        Appearance.BorderColor = Color.DarkGray
        Appearance.FontData.BoldAsString = "False"
        Appearance.TextHAlignAsString = "Center"
        Appearance.TextVAlignAsString = "Middle"
        Me.BorderStyleInner = Infragistics.Win.UIElementBorderStyle.Dashed
        Me.BorderStyleOuter = Infragistics.Win.UIElementBorderStyle.ThickSolid
        Me.InnerBorderPadding = New System.Drawing.Size(2, 2)
        Me.Name = "UltraLabel1"
        Me.Size = New System.Drawing.Size(90, 29)
        Me.TabIndex = 7
        Me.UseAppStyling = False
        Me.UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
        Me.UseHotTracking = Infragistics.Win.DefaultableBoolean.[True]

        ' Sets the hot-track colours, which the lines above do not set, so the button starts in
        ' the same state as after a mouse release.
        SetDefaultAppearance()

    End Sub


    Private Sub NButton_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        SetDefaultAppearance()
    End Sub


    Private Sub NButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Mouse down shows the pressed colours, and mouse up, click or leave restores the
        ' defaults, so leaving while the button is held also clears the pressed look.
        SetPressedAppearance()
    End Sub


    Private Sub NButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        SetDefaultAppearance()
    End Sub


    Private Sub NButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        SetDefaultAppearance()
    End Sub


    Public Sub SetPressedAppearance()
        If iChecked Then Return
        Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Appearance.BackColor = Color.Gray
        Appearance.BackColor2 = Color.DimGray
        Appearance.BorderColor = Color.FromArgb(64, 64, 64)
        HotTrackAppearance.BackColor = Color.Silver
        HotTrackAppearance.BackColor2 = Color.DarkGray
        HotTrackAppearance.ForeColor = Color.White
        HotTrackAppearance.BorderColor = Color.DimGray
        HotTrackAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
    End Sub


    Public Sub SetDefaultAppearance()
        If iChecked Then Return
        Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.BackwardDiagonal
        Appearance.BackColor = Color.LightGray
        Appearance.BackColor2 = Color.Gainsboro
        Appearance.BorderColor = Color.DarkGray
        HotTrackAppearance.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        HotTrackAppearance.BackColor = Color.CornflowerBlue
        HotTrackAppearance.BackColor2 = Color.RoyalBlue
        HotTrackAppearance.ForeColor = Color.White
        HotTrackAppearance.BorderColor = Color.FromArgb(0, 100, 180)
    End Sub


    Property Checked As Boolean
        Get
            Return iChecked
        End Get
        Set(ByVal value As Boolean)
            ' The flag is stored before the appearance call so that SetDefaultAppearance sees
            ' False and is not skipped when unchecking.
            iChecked = value
            If value Then
                SetCheckedAppearance()
            Else
                SetDefaultAppearance()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Unlike the other two appearance methods, this one does not check iChecked, so it applies
    ''' whenever it is called.
    ''' </summary>
    Public Sub SetCheckedAppearance()
        Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        Appearance.BackColor = Color.Silver
        Appearance.BackColor2 = Color.LightGray
        Appearance.BackGradientStyle = Infragistics.Win.GradientStyle.ForwardDiagonal
        HotTrackAppearance.BackColor = Color.Silver
        HotTrackAppearance.BackColor2 = Color.LightGray
        HotTrackAppearance.ForeColor = Color.Black
        HotTrackAppearance.BorderColor = Color.DarkGray
    End Sub


End Class
