' Wraps the Infragistics calendar combo as a date editor with null-text translation, licence-based
' visibility, a change-tracking snapshot of its text and a display format taken from the culture
' settings. The constructor sets the translation and licence defaults and installs
' IDateEditorDrawFilter, which decides per draw phase how each UI element is painted. Handle
' creation rebuilds the drop-down date buttons. Every Layout pass reapplies the border colour,
' button style and culture format, so outside changes to them do not last. NullText assignments
' feed Me_NullTextChanged, which keeps the first value as the untranslated original until
' Translate has run.
Imports System.ComponentModel
Imports Core.UI.Culture
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinSchedule
Imports Infragistics.Win.UltraWinSchedule.MonthViewMulti
Public Class IDateEditor
    Inherits UltraCalendarCombo
    Implements ITranslatable, ILicenceDependent, ICS.ICSControlled, IKeyboardNavigationSupport, ICultureDependent

    ''' <summary>
    ''' Runs on each layout pass, so the border colour, button style and format set here overwrite
    ''' any value assigned elsewhere. In translate-on-demand mode the control is forced enabled, so
    ''' it can still receive the Ctrl+click that opens the translator.
    ''' </summary>
    Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Me.Appearance.BorderColor = Color.FromArgb(190, 190, 190)
        ButtonStyle = CType(4, Infragistics.Win.UIElementButtonStyle)
        ICultureDependent_Refresh()
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Raised on every NullText assignment, including the ones made by Translate and by the
    ''' translator dialog.
    ''' </summary>
    Public Event NullTextChanged()

    ''' <summary>
    ''' Translatable alias of the base NullDateLabel. Only assignments through NullText raise
    ''' NullTextChanged, so only they let the original text be captured.
    ''' </summary>
    Public Property NullText() As String
        Get
            Return NullDateLabel
        End Get
        Set(value As String)
            NullDateLabel = value
            RaiseEvent NullTextChanged()
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and the debugger so that callers use NullText instead. It only
    ''' forwards to the base label and raises no event.
    ''' </summary>
    <Browsable(False)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    Public Shadows Property NullDateLabel As String
        Get
            Return MyBase.NullDateLabel
        End Get
        Set(value As String)
            MyBase.NullDateLabel = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the base Value and, if reading it throws, converts the displayed Text to
    ''' a date instead.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property DateTime As Date
        Get
            Try
                DateTime = MyBase.Value
            Catch ex As Exception
                DateTime = Text
            End Try

        End Get
        Set(value As Date)
            MyBase.Value = value
        End Set
    End Property
    ''' <summary>
    ''' ButtonStyle, UseOsThemes and UseAppStyling are hidden from the designer, the editor and
    ''' serialization, so forms do not persist values that the constructor and the Layout handler
    ''' set.
    ''' </summary>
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
    ''' Reads as False whatever the base holds, and any assignment writes False to the base, so OS
    ''' themes stay off.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property UseOsThemes As Infragistics.Win.DefaultableBoolean
        Get
            Return DefaultableBoolean.False
        End Get
        Set(value As Infragistics.Win.DefaultableBoolean)
            MyBase.UseOsThemes = DefaultableBoolean.False
        End Set
    End Property

    ''' <summary>
    ''' Pinned the same way as UseOsThemes: app styling reads False and is forced off whatever value
    ''' is assigned.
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


#Region "ITranslatable"
    ''' <summary>
    ''' Translated becomes True once Translate has run, and after that NullText changes are no
    ''' longer captured. DynamicValue marks a control whose null text was assigned again before
    ''' translation. OriginValue holds the first, untranslated value.
    ''' </summary>
    Public Property AutoTranslate As Boolean
    Private Property Translated As Boolean
    Private Property DynamicValue As Boolean
    Private Property OriginValue As String

    ''' <summary>
    ''' Translated is set first, so the NullText assignments below do not touch OriginValue or
    ''' DynamicValue. In the basic language the original text is restored. Otherwise, depending on
    ''' the translator mode, the text is loaded through TSaver under the "nulltext" key with the
    ''' current text passed in, or it is saved under that key.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Translated = True

        If DesignMode = False And AutoTranslate = True And DynamicValue = False Then
            Select Case DynamicValue
                Case 0
                    If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
                        NullText = OriginValue
                        Return
                    End If

                    Select Case TSaver.EnableTranslationMode
                        Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                            NullText = TSaver.LoadObject(Me, "nulltext", NullText)
                        Case TSaver.TranslatorMode._WriteUntranslated
                            TSaver.SaveObject(Me, "nulltext", NullText)
                    End Select
                Case 1
                    If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then NullText = "[D]"
            End Select
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The first NullText value assigned before translation becomes OriginValue, and any later
    ''' assignment before Translate marks the control dynamic. For example, setting "x" and then "y"
    ''' leaves OriginValue "x" and DynamicValue True, which blocks on-demand translation.
    ''' </summary>
    Private Sub Me_NullTextChanged() Handles Me.NullTextChanged
        If AutoTranslate = False Then Return
        If Translated = False Then
            If OriginValue.Length = 0 Then
                OriginValue = NullText
            Else
                DynamicValue = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' In translate-on-demand mode, a Ctrl+left click on a non-dynamic control opens frmTranslator
    ''' for the "nulltext" key and, on OK, reloads the text for the active language. On a dynamic
    ''' control the same click only shows a message. ModifierKeys must equal Control exactly, so
    ''' Ctrl+Shift does nothing.
    ''' </summary>
    Private Sub ILabel_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If TSaver.EnableTranslationMode <> TSaver.TranslatorMode._TranslateOnDemand Then Return
        If AutoTranslate = True And DynamicValue = False Then
            If e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then
                Dim frmTranslator As New frmTranslator(Me, "nulltext", OriginValue)
                If frmTranslator.ShowDialog = DialogResult.OK Then
                    NullText = TSaver.LoadObjectOnDemand(Me, "nulltext", OriginValue, TSaver.ActiveLanguage, True)
                End If
                ' Disposed explicitly because a form shown with ShowDialog is not disposed when it
                ' closes.
                frmTranslator.Dispose()
            End If
        Else
            If AutoTranslate = True And e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then MsgBox("Dynamic control. Can't be translated outside a code.")
        End If
    End Sub
#Region "Licenceing"
    ''' <summary>
    ''' A non-empty LicencesAllowed takes precedence: the control is shown only if the list holds
    ''' the current licence level or _independent. When the list is empty, LicenceLevel acts as a
    ''' minimum; _independent passes, and any other value must not exceed the current level.
    ''' </summary>
    Public Property LicenceLevel As Licencing.LicenceLevels
    Public Property LicencesAllowed As List(Of Licencing.LicenceLevels)

    ''' <summary>
    ''' Acts only after the control has been created, and it can only hide the control, never show
    ''' it again.
    ''' </summary>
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
    ''' Every assignment passes through the same licence rules, so setting True on an unlicensed
    ''' control still leaves it hidden, while setting False hides it in every case.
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

#Region "ICS"
    ''' <summary>
    ''' The ICS members only store values for their callers.
    ''' </summary>
    Private iICSEnabled As Boolean = False

    Public Property ICSEnabled As Boolean Implements ICS.ICSControlled.ICSEnabled
        Get
            Return iICSEnabled
        End Get
        Set(value As Boolean)
            iICSEnabled = value
        End Set
    End Property
    Private iICSFieldDescription As String = ""
    Public Property ICSFieldDescription As String Implements ICS.ICSControlled.ICSFieldDescription
        Get
            Return iICSFieldDescription
        End Get
        Set(value As String)
            iICSFieldDescription = value
        End Set
    End Property
    Private iICSCaptionControl As System.Windows.Forms.Control = Nothing
    Public Property ICSCaptionControl As System.Windows.Forms.Control Implements ICS.ICSControlled.ICSCaptionControl
        Get
            Return iICSCaptionControl
        End Get
        Set(value As System.Windows.Forms.Control)
            iICSCaptionControl = value
        End Set
    End Property
    ''' <summary>
    ''' ICSSaveValue snapshots Text, and ICSValueNew reads Text live, so the two can be compared for
    ''' changes. Before the first ICSSaveValue call the original is Nothing.
    ''' </summary>
    Private iICSValueOriginal As Object = Nothing
    Public Sub ICSSaveValue() Implements ICS.ICSControlled.ICSSaveValue
        iICSValueOriginal = Text
    End Sub
    Public ReadOnly Property ICSValueNew As Object Implements ICS.ICSControlled.ICSValueNew
        Get
            Return Text
        End Get
    End Property
    Public ReadOnly Property ICSValueOriginal As Object Implements ICS.ICSControlled.ICSValueOriginal
        Get
            Return iICSValueOriginal
        End Get
    End Property

#End Region
    ''' <summary>
    ''' OriginValue must start as an empty string rather than Nothing, because Me_NullTextChanged
    ''' reads its Length. BorderStyle is assigned twice, and the final value is None.
    ''' </summary>
    Public Sub New()
        AutoTranslate = True
        Translated = False
        DynamicValue = False
        OriginValue = ""
        LicenceLevel = Licencing.LicenceLevels._independent
        LicencesAllowed = New List(Of Licencing.LicenceLevels)
        DrawFilter = New IDateEditorDrawFilter
        BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        UseFlatMode = Infragistics.Win.DefaultableBoolean.True
        UseAppStyling = False
        UseOsThemes = Infragistics.Win.DefaultableBoolean.False
        ButtonStyle = CType(4, Infragistics.Win.UIElementButtonStyle)
        BorderStyle = Infragistics.Win.UIElementBorderStyle.None
    End Sub
    ''' <summary>
    ''' Hidden from designer serialization, so the buttons built at runtime are not written into
    ''' form code.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property DateButtons As CalendarCombo.DateButtonsCollection
        Get
            Return MyBase.DateButtons
        End Get
    End Property
    ''' <summary>
    ''' Clears the collection, then adds today and yesterday buttons whose captions go through
    ''' TSaver.TranslateObject. The yesterday date is fixed from Now at the moment this runs.
    ''' </summary>
    Private Sub CreateDateButtons()
        DateButtons.Clear()
        If DateButtons.Exists("TodayBtn") = False Then
            Dim btToday As New CalendarCombo.DateButton
            With btToday
                .Key = "TodayBtn"
                .Caption = Core.UI.Controls.TSaver.TranslateObject("Dnes")
                .Action = CType(0, DateButtonAction)
            End With
            DateButtons.Add(btToday)
        End If
        If DateButtons.Exists("YesterdayBtn") = False Then
            Dim btYesterday As New CalendarCombo.DateButton
            With btYesterday
                .Key = "YesterdayBtn"
                .Caption = Core.UI.Controls.TSaver.TranslateObject("Včera")
                .Action = CType(0, DateButtonAction)
                .Type = CType(5, DateButtonType)
                .Date = Now.AddDays(-1)
            End With
            DateButtons.Add(btYesterday)
        End If
    End Sub

#Region "Culture"

    ''' <summary>
    ''' Builds the format from the culture's short date pattern and, when ShowTime is on, appends a
    ''' space and the short time pattern. It is called from Layout and from the ShowTime setter.
    ''' </summary>
    Private Sub ICultureDependent_Refresh() Implements ICultureDependent.Refresh
        If Not iShowTime Then
            Me.Format = Core.UI.Culture.DateTime.ShortDate
        Else
            Me.Format = Core.UI.Culture.DateTime.ShortDate & " " & Core.UI.Culture.DateTime.ShortTime
        End If
    End Sub

#End Region


    ''' <summary>
    ''' The buttons are built once the handle exists, so recreating the handle rebuilds them.
    ''' </summary>
    Private Sub IDateEditor_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        CreateDateButtons()
    End Sub

    ''' <summary>
    ''' Setting ShowTime reapplies the format at once instead of waiting for the next layout pass.
    ''' </summary>
    Private iShowTime As Boolean = False
    Public Property ShowTime() As Boolean
        Get
            Return iShowTime
        End Get
        Set(value As Boolean)
            iShowTime = value
            ICultureDependent_Refresh()
        End Set
    End Property
End Class

''' <summary>
''' The draw filter installed by IDateEditor. It asks for one set of draw phases for the calendar
''' drop-down button and another set for every other element.
''' </summary>
Public Class IDateEditorDrawFilter
    Implements IUIElementDrawFilter

    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter
        If TypeOf drawParams.Element Is CalendarDropDownButtonUIElement Then Return CType(136, DrawPhase)
        Return CType(32768, DrawPhase)
    End Function

    ''' <summary>
    ''' Any phase not matched by the Select, and any exception, falls through to the final True. So
    ''' does the phase with the empty case. In the ButtonUIElement case, only button elements return
    ''' True.
    ''' </summary>
    Public Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
        Try

            Select Case drawPhase
                Case Is = CType(512, DrawPhase)
                    Return False
                Case Is = CType(2048, DrawPhase)
                    Return False
                Case Is = CType(1, DrawPhase)
                Case Is = CType(128, DrawPhase)
                    If TypeOf drawParams.Element Is ButtonUIElement Then Return True
                    Return False
                Case Is = CType(8, DrawPhase)
                    Return True
            End Select
        Catch ex As Exception
        End Try
        Return True
    End Function
End Class
