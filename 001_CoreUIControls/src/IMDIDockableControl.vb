' Builds a dockable MDI panel whose caption, group name, visibility and colours are set by the
' host. Until translation runs, the first non-empty caption is kept as the original text, and
' Translate loads or saves the caption by that key through TSaver. In on-demand mode, Translate
' also adds a small button that opens frmTranslator. Visibility is filtered by licence: both
' ValidateLicenceLevel and the shadowed Visible setter apply the same allowed-list-then-level
' rule. InitControl and CloseControl use IsInitialized so that their events alternate and never
' repeat.
Imports System.ComponentModel

Public Class IMDIDockableControl
    Inherits IUserControl
    Implements ITranslatable, ILicenceDependent
#Region "Translation"
    'Property for form labels Translate
    Private WithEvents BtnTranslate As Button

    ''' <summary>
    ''' The button is created inside Translate and added to Controls, so it is released here
    ''' together with the panel.
    ''' </summary>
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If BtnTranslate IsNot Nothing Then BtnTranslate.Dispose()
    End Sub

    Public Sub Translate() Implements ITranslatable.Translate
        'start translation here
        If Not Translated And TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            BtnTranslate = New Button
            With BtnTranslate
                .Image = My.Resources.translate_button
                .ImageAlign = Drawing.ContentAlignment.MiddleCenter
                .Location = New Point(0, 0)
                .Text = ""
                .Size = New Drawing.Size(18, 18)
                .BringToFront()
                .FlatStyle = FlatStyle.Popup
            End With
            Controls.Add(BtnTranslate)
        End If
        Translated = True
        If Not DesignMode And AutoTranslate Then
            ' When the active language is the basic one, the remembered original caption is
            ' restored and nothing is loaded or saved.
            If TSaver.BasicLanguage = TSaver.ActiveLanguage Then Me.TextCaption = OriginValue : Exit Sub
            Select Case TSaver.EnableTranslationMode
                Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                    Me.TextCaption = TSaver.LoadObject(Me, "TextCaption", Me.TextCaption)
                Case TSaver.TranslatorMode._WriteUntranslated
                    TSaver.SaveObject(Me, "TextCaption", Me.TextCaption)
            End Select
        End If
    End Sub


    Private Sub Me_TextChanged() Handles Me.TextCaptionChanged
        If Not DesignMode And AutoTranslate Then
            ' Only the first non-empty caption is kept, so later translated captions never replace
            ' the key text passed to TSaver and frmTranslator.
            If OriginValue.Length = 0 And TextCaption.Length > 0 Then OriginValue = TextCaption : Exit Sub
        End If
    End Sub

    Private Sub BtnTranslate_Click(sender As Object, e As EventArgs) Handles BtnTranslate.Click
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate Then
                With New frmTranslator(Me, "TextCaption", OriginValue)
                    ' The caption is reloaded for the active language only when the dialog returns
                    ' OK. Cancelling leaves the caption unchanged.
                    If .ShowDialog = System.Windows.Forms.DialogResult.OK Then Me.TextCaption = TSaver.LoadObjectOnDemand(Me, "TextCaption", OriginValue, TSaver.ActiveLanguage, True)
                    .Dispose()
                End With
            End If
        End If
    End Sub

    Private Sub Me_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            ' In on-demand mode the panel is kept enabled and the translate button is raised above
            ' child controls on every layout pass, so it stays clickable.
            Me.Enabled = True
            If Me.BtnTranslate IsNot Nothing Then Me.BtnTranslate.BringToFront()
        End If

    End Sub

#Region "Translator Helper"
    Public Property AutoTranslate As Boolean = True
    Private Property Translated As Boolean = False
    Private Property OriginValue As String = ""
#End Region
#End Region

#Region "Licencing"
    Public Property LicenceLevel As Licencing.LicenceLevels = Licencing.LicenceLevels._independent
    Public Property LicencesAllowed As List(Of Licencing.LicenceLevels) = New List(Of Licencing.LicenceLevels)

    Public Sub ValidateLicenceLevel() Implements ILicenceDependent.ValidateLicenceLevel
        ' Nothing happens until the control has been created. A non-empty LicencesAllowed list
        ' overrides LicenceLevel.
        If Me.Created Then
            If LicencesAllowed.Count > 0 Then
                If Not LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) And Not LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then Me.Visible = False : Exit Sub
            Else
                ' A level of _independent never hides the panel. Any other level hides it when it
                ' is ranked above the current licence level.
                If LicenceLevel <> Licencing.LicenceLevels._independent Then
                    If LicenceLevel > Licencing.Licencing.LicenceLevel Then Me.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The setter applies the same rule as ValidateLicenceLevel, so a request to show a panel the
    ''' licence does not allow still results in hidden, while hiding is always passed through.
    ''' </summary>
    Public Shadows Property Visible As Boolean Implements ILicenceDependent.Visible
        Get
            Return MyBase.Visible
        End Get
        Set(value As Boolean)
            If LicencesAllowed.Count > 0 Then
                If LicencesAllowed.Contains(Licencing.Licencing.LicenceLevel) Or LicencesAllowed.Contains(Licencing.LicenceLevels._independent) Then
                    MyBase.Visible = value : Exit Property
                Else
                    MyBase.Visible = False : Exit Property
                End If
            Else
                If LicenceLevel = Licencing.LicenceLevels._independent Or LicenceLevel <= Licencing.Licencing.LicenceLevel Then
                    MyBase.Visible = value : Exit Property
                Else
                    MyBase.Visible = False : Exit Property
                End If
            End If
        End Set
    End Property
#End Region

#Region "MDIForm"
    Public Event TextCaptionChanged(Ctl As IMDIDockableControl)

    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    Public Overloads Property TextCaption As String
        Get
            Return iTextCaption
        End Get
        Set(value As String)
            ' The event is raised on every set, even when the value does not change.
            iTextCaption = value
            RaiseEvent TextCaptionChanged(Me)
        End Set
    End Property
    Private iTextCaption As String = ""

    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    Public Property GroupName As String
        Get
            ' Each read translates the stored key. GroupNameUntranslated returns the raw key for
            ' grouping or lookup.
            Return TSaver.TranslateObject(iGroupName)
        End Get
        Set(value As String)
            iGroupName = value
            ' Changing the group raises the caption event too, so listeners refresh when either
            ' value changes.
            RaiseEvent TextCaptionChanged(Me)
        End Set
    End Property
    Private iGroupName As String = "(ostatní)"

    <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
    Public ReadOnly Property GroupNameUntranslated As String
        Get
            Return iGroupName
        End Get
    End Property

    Public Property TextDescription As String = ""
    Public Property InitialClosed As Boolean = True

    Public Event StatusChange(Text As String, Arg As Object)

    Public Property IsInitialized As Boolean = False
    Public Event OnInitControl()
    Public Event OnCloseControl()
    Public Sub InitControl()
        ' This guard, together with the one in CloseControl, means repeated InitControl calls
        ' raise OnInitControl only once until CloseControl resets the flag.
        If Not IsInitialized Then
            RaiseEvent OnInitControl()
            IsInitialized = True
        End If
    End Sub
    Public Sub CloseControl()
        If IsInitialized Then
            RaiseEvent OnCloseControl()
            IsInitialized = False
        End If
    End Sub

#End Region

#Region "MDI Colors"
    <EditorBrowsable(EditorBrowsableState.Always)>
    <Browsable(False)>
    Public Overrides Property BackColor As Color
        Get
            ' The getter always returns this fixed colour, and the setter ignores the given value,
            ' so the panel colour cannot be changed.
            Return Color.FromArgb(40, 55, 65)
        End Get
        Set(value As Color)
            MyBase.BackColor = Color.FromArgb(40, 55, 65)
        End Set
    End Property
    <EditorBrowsable(EditorBrowsableState.Always)>
    <Browsable(False)>
    Public Overrides Property BackgroundImage As Image
        Get
            ' A background image can never be set. Both the getter and the setter force Nothing.
            Return Nothing
        End Get
        Set(value As Image)
            MyBase.BackgroundImage = Nothing
        End Set
    End Property
#End Region


End Class
