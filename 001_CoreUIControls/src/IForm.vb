' Provides a common base window for the program's forms. It adds resize handling and a drop shadow
' for borderless windows, per-screen saving of window position and size, caption and control
' translation, change tracking of edited values, keyboard shortcuts, and a manager for owned child
' forms. The constructor sets defaults and shows a wait cursor. Load raises InitializeLayout and
' Load, translates the form, records the original values of tracked controls and marks the form
' initialized. Shown hides the wait cursor. Closing with OK compares the tracked values and raises
' ICSChangeTracked, which is forwarded to EventManager. Activated and Deactivate keep the shared
' ChildFormsManager.LastActiveForm current.
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization

<DesignerSerializer(GetType(FormSerializer), GetType(CodeDomSerializer))>
Partial Public Class IForm
    Inherits Form
#Region "Needed by Aero"
    Private Const GCL_STYLE As Integer = -26
    ''' <summary>
    ''' Set each time CreateParams is read, which happens when the window handle is created. WndProc
    ''' reads it later to decide whether to adjust the DWM frame, so it reflects composition as it
    ''' was at handle creation.
    ''' </summary>
    Dim m_aeroEnabled As Boolean

    ''' <summary>
    ''' Added to the window class style only when composition is off, so the window still gets a
    ''' shadow without DWM.
    ''' </summary>
    Const CS_DROPSHADOW = &H20000
    Const WM_NCPAINT = &H85
    Const WM_ACTIVATEAPP = &H1C

    ''' <summary>
    ''' Passed by reference to DwmExtendFrameIntoClientArea. The four fields must stay in this
    ''' order, because the native call reads them by position.
    ''' </summary>
    Public Structure MARGINS
        Public leftWidth As Integer
        Public rightWidth As Integer
        Public topHeight As Integer
        Public bottomHeight As Integer
    End Structure

    ''' <summary>
    ''' Declare Auto binds these to the DWM library at the first call. This is why CheckAeroEnabled
    ''' tests the OS version before any of them is used.
    ''' </summary>
    Public Declare Auto Function DwmExtendFrameIntoClientArea Lib "dwmapi.dll" (ByVal hWnd As IntPtr, ByRef pMarInset As MARGINS) As Integer

    Public Declare Auto Function DwmSetWindowAttribute Lib "dwmapi.dll" (ByVal hwnd As IntPtr, ByVal attr As Integer, ByRef attrValue As Integer, ByVal attrSize As Integer) As Integer

    Public Declare Auto Function DwmIsCompositionEnabled Lib "dwmapi.dll" (ByRef pfEnabled As Integer) As Integer

    Private Sub IForm_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
    End Sub
    Private Sub IForm_Layout(sender As Object, e As EventArgs) Handles Me.Shown, Me.Activated, Me.Deactivate
    End Sub


    ''' <summary>
    ''' Runs when the handle is created. It recomputes m_aeroEnabled and adds the class drop shadow
    ''' only when composition is unavailable, so the window never gets both a DWM frame and a class
    ''' shadow.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            m_aeroEnabled = CheckAeroEnabled()

            Dim cp As CreateParams = MyBase.CreateParams
            If Not (m_aeroEnabled) Then
                cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            End If

            Return cp
        End Get
    End Property

    ''' <summary>
    ''' The DWM library exists only on NT version 6 and later, so older systems return False without
    ''' calling it. The call's return code is ignored. If the call fails, enabled stays 0 and the
    ''' result is False.
    ''' </summary>
    Private Function CheckAeroEnabled() As Boolean
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6 Then
            Dim enabled As Integer = 0
            DwmIsCompositionEnabled(enabled)
            Return (enabled = 1)
        Else
            Return False
        End If
    End Function

    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            ' Applies only to a normal-state window that is not an MDI container, and only when
            ' composition was on at handle creation. The DWM attribute is set and the frame is
            ' extended one pixel at the top. The message then still falls through to
            ' MyBase.WndProc below.
            Case WM_NCPAINT
                If Not Me.IsMdiContainer And Me.WindowState = FormWindowState.Normal Then
                    If (m_aeroEnabled) Then
                        Dim v = 2
                        DwmSetWindowAttribute(Me.Handle, 2, v, 4)
                        Dim margins As MARGINS = New MARGINS() With {
                            .bottomHeight = 0,
                            .leftWidth = 0,
                            .rightWidth = 0,
                            .topHeight = 1
                        }
                        DwmExtendFrameIntoClientArea(Me.Handle, margins)
                    End If
                End If
            ' Handled only for borderless windows with MaximizeBox on. A 4-pixel band along each
            ' edge is treated as a resize zone, and each handled case sets m.Result and returns
            ' without calling the base handler.
            Case &H84
                If Me.MaximizeBox And Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
                    ' LParam packs two signed 16-bit screen coordinates. Shifting left then
                    ' arithmetically right by 16 sign-extends the low word, so negative X values
                    ' on monitors left of the primary survive. Example: 0x0064FFF6 gives X = -10
                    ' and Y = 100.
                    Dim pt As Point = New Point((m.LParam.ToInt32() << 16) >> 16, m.LParam.ToInt32() >> 16)
                    pt = PointToClient(pt)
                    ' Top and left are measured from the client origin (0), but right and bottom
                    ' from the outer Width and Height. Example: with Width 800, isRight holds for
                    ' X from 797 to 799.
                    Dim isTop As Boolean = pt.Y < Me.ClientRectangle.Y + 4
                    Dim isLeft As Boolean = pt.X < Me.ClientRectangle.X + 4
                    Dim isRight As Boolean = pt.X > Me.Width - 4
                    Dim isBottom As Boolean = pt.Y > Me.Height - 4

                    ' Corners are tested before single edges, so a point inside two bands gets the
                    ' corner code rather than an edge code.
                    If isTop And isLeft Then
                        m.Result = CType(&HD, IntPtr)
                        Return
                    ElseIf isTop And isRight Then
                        m.Result = CType(&HE, IntPtr)
                        Return
                    ElseIf isBottom And isLeft Then
                        m.Result = CType(&H10, IntPtr)
                        Return
                    ElseIf isBottom And isRight Then
                        m.Result = CType(&H11, IntPtr)
                        Return
                    ElseIf isLeft Then
                        m.Result = CType(&HA, IntPtr)
                        Return
                    ElseIf isTop Then
                        m.Result = CType(&HC, IntPtr)
                        Return
                    ElseIf isRight Then
                        m.Result = CType(&HB, IntPtr)
                        Return
                    ElseIf isBottom Then
                        m.Result = CType(&HF, IntPtr)
                        Return
                    End If

                    ' Any point outside the bands gets this fixed code, and base processing is
                    ' skipped so it is not overridden.
                    m.Result = CType(&H2, IntPtr)
                    Return
                End If
        End Select

        ' Every message not handled above, including the non-client paint message after the DWM
        ' adjustment, is handled by the base form.
        MyBase.WndProc(m)
    End Sub
    Public ReadOnly Property Key As String
        Get
            ' The key is the simple name of the assembly defining the form's runtime type, an
            ' underscore, and the form's Name. Example: assembly Sales with form frmOrder gives
            ' "Sales_frmOrder". Two forms sharing a Name in one assembly therefore share saved
            ' window settings.
            Return System.Reflection.Assembly.GetAssembly(Me.GetType).GetName.Name & "_" & Me.Name.ToString
        End Get
    End Property
#End Region

#Region "Form Style, Properties"

    Public Sub New()

        ' Every field is set here before any designer code in a derived constructor runs. The Text
        ' and TextDescription setters rely on iText and iTextDescription already being strings.
        AllowSaveUserConfiguration = True
        FormConfigurationBackup = Nothing
        ' Hooks the shared style object's StyleChanged event through the WithEvents field, so
        ' every form repaints when the style changes.
        StyleControlEvents = IMDIStyle.StyleControlEvents
        EscAutoClose = True
        AutoWaitCursor = True
        HandleKeyDownEvent_CtrlS = True
        HandleKeyDownEvent_CtrlT = True
        RelationKey = ""
        ID = -1
        IDParent = -1
        IDs = New List(Of Integer)
        IDString = ""
        IDsString = New List(Of String)
        OpenMode = Enums.OpenModeList._Edit
        iText = ""
        AutoTranslate = True
        DynamicValue = False
        OriginValue = ""
        ' Hooks the shared translation handler so LanguageChange re-translates this form while it
        ' lives.
        TranslateHandler = TSaver.TranslateEventHandler
        Suspended = False
        iIsInitialized = False
        ICSAutoTrack = False
        ICSRecordType = Enums.RecordType._NA
        ICSSubForm = False
        iLastControl = Nothing
        KeyNavigationAutoCloseInMDI = False
        iOnKeyPressEnter = KeyPressActions_Enter._none
        DisableAnimations = True
        iTextDescription = ""
        Exclusive = ExclusivityLevel._base
        ModuleKey = ""
        ModuleIndex = 0
        WizardForm = False
        ChildManager = New ChildFormsManager(Me)
        iisActiveForm = False
        OverrideStartSize = StartSize._default
        OverrideStartLocation = StartLocation._default
        iIsShown = False
        ' BackColor goes through the shadowing property below, which always applies
        ' IStyle.BaseBackColor whatever is assigned.
        DoubleBuffered = True
        BackColor = IStyle.BaseBackColor
        ' Lets the form's KeyDown handler see Enter, Escape, Ctrl+S, Ctrl+T and F1 before the
        ' focused control does.
        KeyPreview = True

        m_aeroEnabled = False
        ' AutoWaitCursor was just set True, so the wait cursor is always shown during
        ' construction. A derived form can turn AutoWaitCursor off afterwards, and that also stops
        ' Shown from hiding the cursor.
        If AutoWaitCursor Then AutoWaitCursorShow()
    End Sub

#End Region

#Region "Save User Configuration"
    Public Overloads Property AllowSaveUserConfiguration As Boolean
        Get
            Return _AllowSaveUserConfiguration
        End Get
        Set(ByVal value As Boolean)
            _AllowSaveUserConfiguration = value
        End Set
    End Property
    Private _AllowSaveUserConfiguration As Boolean

    Private Sub WindowConfig_Closing(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closing
    End Sub

    ''' <summary>
    ''' Snapshot of size, location and state taken at the first Load, before any saved settings are
    ''' applied. The reset methods restore it. It stays Nothing if Load never ran with saving
    ''' allowed, and then the resets change nothing on screen.
    ''' </summary>
    Private FormConfigurationBackup As IFormConfiguration
    ''' <summary>
    ''' Runs only for forms that are not MDI children. _Config starts from the form's current
    ''' values, and EventManager may overwrite them through the setters. Any setter call flips
    ''' PropertyChanged, which selects the saved settings. Otherwise the start-size and
    ''' start-location overrides are applied.
    ''' </summary>
    Private Sub WindowConfig_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If AllowSaveUserConfiguration = True And Me.IsMdiChild = False Then
            If FormConfigurationBackup Is Nothing Then FormConfigurationBackup = New IFormConfiguration(Me)

            Dim _Config As New IFormConfiguration(Me)
            EventManager.Instance.WindowConfigLoad(Key, ScreenResolution, _Config)
            If _Config.PropertyChanged Then
                ApplyFormConfiguration(_Config)
            Else
                ApplyFormConfigurationOverriden()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the current size, location and state under Key and the current working-area size, so
    ''' each screen size keeps its own layout.
    ''' </summary>
    Public Sub WindowConfigSave()
        If AllowSaveUserConfiguration = True And Me.IsMdiChild = False Then
            EventManager.Instance.WindowConfigSave(Key, ScreenResolution, New IFormConfiguration(Me))
        End If
    End Sub

    ''' <summary>
    ''' Removes only the entry for the current working-area size, then returns the window to its
    ''' first-load snapshot.
    ''' </summary>
    Public Sub WindowConfigReset()
        If AllowSaveUserConfiguration = True And Me.IsMdiChild = False Then
            EventManager.Instance.WindowConfigReset(Key, ScreenResolution)
            ApplyFormConfiguration(FormConfigurationBackup)
        End If
    End Sub

    ''' <summary>
    ''' Calls the reset without a resolution, so entries for all working-area sizes under Key are
    ''' dropped before the snapshot is restored.
    ''' </summary>
    Public Sub WindowConfigResetAll()
        If AllowSaveUserConfiguration = True And Me.IsMdiChild = False Then
            EventManager.Instance.WindowConfigReset(Key)
            ApplyFormConfiguration(FormConfigurationBackup)
        End If
    End Sub

    ''' <summary>
    ''' Nothing happens for a Nothing configuration. The window state is applied before location and
    ''' size, and each property is assigned only when it differs from the form's current value.
    ''' </summary>
    Private Sub ApplyFormConfiguration(c As IFormConfiguration)
        If c IsNot Nothing Then
            If Not Me.WindowState.Equals(c.State) Then
                Me.WindowState = c.State
            End If
            If Not Me.Location.Equals(c.Location) Then
                Me.Location = c.Location
            End If
            If Not Me.Size.Equals(c.Size) Then
                Me.Size = c.Size
            End If
        End If
    End Sub

    Public ReadOnly Property ScreenResolution As Size
        Get
            ' Uses the working area of the screen that holds most of the form, which excludes the
            ' taskbar. Example: a 1920x1080 display with a 40-pixel taskbar yields 1920x1040.
            Return New Size(Screen.FromControl(Me).WorkingArea.Width, Screen.FromControl(Me).WorkingArea.Height)
        End Get
    End Property
    ''' <summary>
    ''' Handlers receive CustomDialog by reference and set it True when they show their own dialog.
    ''' That suppresses the default IFormConfigure dialog.
    ''' </summary>
    Public Event Configure(ByRef CustomDialog As Boolean)
    Protected Friend Sub RaiseConfigureEvent()
        Dim _CustomDialog As Boolean = False
        RaiseEvent Configure(_CustomDialog)
        If _CustomDialog = False Then
            Using s As New IFormConfigure
                s.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Holds a window size, location and state. PropertyChanged becomes True on the first setter
    ''' call and never returns to False. The constructors write the fields directly, so a freshly
    ''' built instance reports no change.
    ''' </summary>
    Public Class IFormConfiguration
        Private iPropertyChanged As Boolean = False
        Private iSize As Size
        Private iLocation As Point
        Private iState As FormWindowState

        Public ReadOnly Property PropertyChanged As Boolean
            Get
                Return iPropertyChanged
            End Get
        End Property

        Public Property Size As Size
            Get
                Return iSize
            End Get
            Set(value As Size)
                iSize = value
                iPropertyChanged = True
            End Set
        End Property

        Public Property Location As Point
            Get
                Return iLocation
            End Get
            Set(value As Point)
                iLocation = value
                iPropertyChanged = True
            End Set
        End Property

        Public Property State As FormWindowState
            Get
                Return iState
            End Get
            Set(value As FormWindowState)
                iState = value
                iPropertyChanged = True
            End Set
        End Property

        Public Sub New(Size As Size, Location As Point, State As FormWindowState)
            iSize = Size
            iLocation = Location
            iState = State
        End Sub

        ''' <summary>
        ''' Copies the form's current values without marking a change. This is how WindowConfig_Load
        ''' tells whether the loader supplied anything.
        ''' </summary>
        Public Sub New(Form As IForm)
            iSize = Form.Size
            iLocation = Form.Location
            iState = Form.WindowState
        End Sub
    End Class
#End Region

#Region "FormStyle Change"
    ''' <summary>
    ''' Reference to the shared style notifier. Its handler repaints the form, and it is cleared on
    ''' Disposed.
    ''' </summary>
    Private WithEvents StyleControlEvents As IMDIStyle.StyleControl
    Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
        ' Passing False invalidates only the form surface, not its child controls.
        Me.Invalidate(False)
    End Sub
    Private Sub StyleControlEvents_Dispose() Handles Me.Disposed
        ' Setting the WithEvents field to Nothing detaches StyleChanged, so the shared style
        ' object stops calling into a disposed form.
        StyleControlEvents = Nothing
    End Sub

#End Region

#Region "AutoWaitCursor"
    ''' <summary>
    ''' Consulted on Escape in IForm_KeyDown.
    ''' </summary>
    Public Property EscAutoClose As Boolean

    ''' <summary>
    ''' The application's main window, as registered in UI.MDIForm.
    ''' </summary>
    Private Shared ReadOnly Property MDIForm As IMDIForm
        Get
            Return UI.MDIForm
        End Get
    End Property

    ''' <summary>
    ''' DoEvents runs before and after the cursor change so pending messages are processed and the
    ''' cursor and status text become visible before a long form setup continues. Only direct child
    ''' controls of the main window are searched for the status bar.
    ''' </summary>
    Public Sub AutoWaitCursorShow()
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        If MDIForm IsNot Nothing Then
            MDIForm.Cursor = Cursors.WaitCursor
            ' The Count test guarantees that First finds an element, so the Nothing check after it
            ' always passes.
            If MDIForm.Controls.OfType(Of IMDIFormStatusBar).Count > 0 Then
                Dim stb = MDIForm.Controls.OfType(Of IMDIFormStatusBar).First()
                If stb IsNot Nothing Then
                    stb.SetFormOpenerText(TSaver.TranslateObject("Příprava formuláře") & "...")
                End If
            End If
        End If
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Mirrors AutoWaitCursorShow. It restores default cursors on the form and main window and
    ''' clears the status-bar opener text.
    ''' </summary>
    Public Sub AutoWaitCursorHide()
        Application.DoEvents()
        Me.Cursor = Cursors.Default
        If MDIForm IsNot Nothing Then
            MDIForm.Cursor = Cursors.Default


            If MDIForm.Controls.OfType(Of IMDIFormStatusBar).Count > 0 Then
                Dim stb = MDIForm.Controls.OfType(Of IMDIFormStatusBar).First()
                If stb IsNot Nothing Then
                    stb.SetFormOpenerText("")
                End If
            End If

        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Checked in the constructor and in IForm_Shown, which together bracket form setup with the
    ''' wait cursor.
    ''' </summary>
    Public Property AutoWaitCursor As Boolean
    ''' <summary>
    ''' When True, Ctrl+S without Alt closes the form with OK, which also triggers change tracking.
    ''' </summary>
    Public Property HandleKeyDownEvent_CtrlS As Boolean
    ''' <summary>
    ''' When True, Ctrl+T opens the translator for the caption, but only in on-demand translation
    ''' mode.
    ''' </summary>
    Public Property HandleKeyDownEvent_CtrlT As Boolean

#End Region

#Region "OpenMode"
    <Browsable(False)>
    Public RelationKey As String
    <Browsable(False)>
    Public ID As Integer
    <Browsable(False)>
    Public IDParent As Integer
    <Browsable(False)>
    Public IDs As List(Of Integer)
    <Browsable(False)>
    Public IDString As String
    <Browsable(False)>
    Public IDsString As List(Of String)

    <Browsable(False)>
    Public Property OpenMode As Enums.OpenModeList

#End Region

#Region "Translation"

    ''' <summary>
    ''' Raised around a language change, before and after the caption, controls and toolbars are
    ''' translated.
    ''' </summary>
    Public Event TranslateStart()
    Public Event TranslateFinish()


    ''' <summary>
    ''' Hides Form.Text. iText holds the bare caption, while the window title appends
    ''' TextDescription in brackets when it is non-empty. Example: Text "Order" with TextDescription
    ''' "42" shows "Order [42]".
    ''' </summary>
    Public Overloads Property Text As String
        Get
            Return iText
        End Get
        Set(value As String)
            iText = value
            ' Assigning MyBase.Text raises TextChanged. Inside Me_TextChanged, Text reads this
            ' property, so it sees the bare caption and never the bracketed suffix.
            MyBase.Text = iText & IIf(TextDescription.Length > 0, " [" & TextDescription & "]", "")
        End Set
    End Property
    Private iText As String

    ''' <summary>
    ''' Same as the Text getter: the caption without the description suffix.
    ''' </summary>
    Public ReadOnly Property TextCaption As String
        Get
            Return iText
        End Get
    End Property

    Public Property AutoTranslate As Boolean

    ''' <summary>
    ''' Becomes True once the caption changes away from OriginValue outside a translation. From then
    ''' on Translate() leaves the caption alone, so captions that code sets at run time are not
    ''' overwritten.
    ''' </summary>
    Private Property DynamicValue As Boolean
    ''' <summary>
    ''' The first non-empty caption seen. It is the source text that translations are looked up by.
    ''' </summary>
    Private Property OriginValue As String

    Private WithEvents TranslateHandler As TSaver.TranslateEventHandlerClass
    ''' <summary>
    ''' True while translation code writes Text. This keeps Me_TextChanged from treating a
    ''' translated caption as a dynamic change.
    ''' </summary>
    Private Suspended As Boolean
    Private Sub TranslateHandler_LanguageChange(ByVal Lang As Culture.Languages) Handles TranslateHandler.LanguageChange
        ' Skipped in the designer. Otherwise the caption, child controls and toolbars are
        ' translated in that order, between TranslateStart and TranslateFinish.
        If DesignMode = False Then
            RaiseEvent TranslateStart()
            Translate()
            Translate(Me)
            TranslateToolbars(Me)
            RaiseEvent TranslateFinish()
        End If
    End Sub
    Private Sub Me_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        TranslateHandler = Nothing
    End Sub
    ''' <summary>
    ''' Example: the designer sets "Orders", which becomes OriginValue. Later code sets "Orders - 5"
    ''' while Suspended is False, so DynamicValue turns True. An empty caption is never recorded as
    ''' OriginValue.
    ''' </summary>
    Private Sub Me_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If DesignMode = False Then
            If OriginValue.Length = 0 And Text.Length > 0 Then
                OriginValue = Text
            ElseIf OriginValue.Length > 0 Then
                If Not OriginValue = Text Then
                    If Not Suspended Then
                        DynamicValue = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Does nothing in the designer or once the caption is suspended or dynamic. In the four
    ''' reading modes the caption is loaded for OriginValue under the key "FormCaption". In the
    ''' writing mode the current caption is saved instead.
    ''' </summary>
    Private Sub Translate()
        Try
            If DesignMode Then
                Exit Sub
            End If
            If Suspended Or DynamicValue Then Exit Sub
            Select Case TSaver.EnableTranslationMode
                Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                    Suspended = True
                    ' bOnDemand is fixed at True, so the caption always comes from
                    ' LoadObjectOnDemand in the active language.
                    Dim bOnDemand As Boolean = True
                    If bOnDemand = False Then
                        Text = TSaver.LoadObject(Me, "FormCaption", OriginValue)
                    Else
                        Text = TSaver.LoadObjectOnDemand(Me, "FormCaption", OriginValue, TSaver.ActiveLanguage, True)
                    End If
                    Suspended = False
                Case TSaver.TranslatorMode._WriteUntranslated
                    TSaver.SaveObject(Me, "FormCaption", Text)
            End Select
        Catch ex As Exception
            ' Suspended is cleared here too, so a failed lookup does not leave later caption
            ' changes unnoticed.
            Suspended = False
            MsgBox("Translation in IForm control: " & ex.ToString)
        End Try
    End Sub

#End Region

#Region "Load"

    ''' <summary>
    ''' Shadows Form.Load. It is raised from Me_Load after InitializeLayout, and before translation
    ''' and the tracking snapshot.
    ''' </summary>
    Public Event Load(ByVal sender As Object, ByVal e As EventArgs)

    Public ReadOnly Property IsInitialized As Boolean
        Get
            Return iIsInitialized
        End Get
    End Property
    Private iIsInitialized As Boolean

    ''' <summary>
    ''' Write-only counterpart of IsInitialized. It lets outside code reset or force the flag that
    ''' Me_Load sets.
    ''' </summary>
    Public WriteOnly Property SetInitialized As Boolean
        Set(value As Boolean)
            iIsInitialized = value
        End Set
    End Property

    Public Event InitializeLayout(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Because TranslateAll runs after the Load handlers, values that Load handlers put into
    ''' controls count as originals for change tracking. IsInitialized is still False while those
    ''' handlers run.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RaiseEvent InitializeLayout(sender, e)
        RaiseEvent Load(sender, e)
        TranslateAll()
        iIsInitialized = True
    End Sub

    ''' <summary>
    ''' ICSSaveValues runs last, so the original values are recorded after translation has finished
    ''' changing controls.
    ''' </summary>
    Public Sub TranslateAll()

        If DesignMode = False Then
            Translate()
            Translate(Me)
            TranslateToolbars(Me)
            ICSSaveValues(Me)
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first. Each ITranslatable, ILicenceDependent or
    ''' ICultureDependent control is updated, except nested IForms. Toolbars are translated for
    ''' container types whose toolbars live as private fields. An exception stops the rest of the
    ''' walk and is shown in a message box.
    ''' </summary>
    Public Sub Translate(ByVal c As Control)
        Try
            For Each ctl As Object In c.Controls
                If c.HasChildren Then Translate(ctl)



                If TypeOf ctl Is ITranslatable And Not TypeOf ctl Is IForm Then
                    DirectCast(ctl, ITranslatable).Translate()
                End If

                If TypeOf ctl Is ILicenceDependent And Not TypeOf ctl Is IForm Then
                    DirectCast(ctl, ILicenceDependent).ValidateLicenceLevel()
                End If

                If TypeOf ctl Is Culture.ICultureDependent And Not TypeOf ctl Is IForm Then
                    DirectCast(ctl, Culture.ICultureDependent).Refresh()
                End If

                If TypeOf ctl Is UserControl Or TypeOf ctl Is IForm Or TypeOf ctl Is IMDIFormCaption Or TypeOf ctl Is IMDIFormMainPanel Or TypeOf ctl Is IFormHeader Or TypeOf ctl Is IFormHeaderWithSearch Then
                    TranslateToolbars(ctl)
                End If

            Next
        Catch ex As Exception
            MsgBox("Translation in IForm control: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Translates every IToolbar field found on the control's own type. Any exception, including
    ''' one from the cast to ITranslatable, ends the loop and is shown in a message box.
    ''' </summary>
    Private Sub TranslateToolbars(ByVal ctl As Control)
        Try
            Dim _ToolbarList As List(Of System.ComponentModel.Component) = GetComponents(ctl)
            For Each tb As IComponent In _ToolbarList
                DirectCast(tb, ITranslatable).Translate()
            Next
            _ToolbarList.Clear()
        Catch ex As Exception
            MsgBox("Translation in IForm control: " & ex.ToString)
        End Try
    End Sub

    Public Function GetComponents(frm As Control) As List(Of Component)
        Dim ret As New List(Of Component)
        ' DeclaredOnly returns only fields declared on the runtime type itself. Toolbar fields
        ' declared on a base class of the form are not found.
        Dim fis() As Reflection.FieldInfo = frm.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
        For Each fi As Reflection.FieldInfo In fis
            ' Matches only fields whose declared type is exactly IToolbar. Fields holding Nothing
            ' are skipped below.
            If fi.FieldType.UnderlyingSystemType Is GetType(IToolbar) Then
                Dim ctl As Component = TryCast(fi.GetValue(frm), Component)
                If ctl IsNot Nothing Then
                    ret.Add(ctl)
                End If
            End If
        Next
        Return ret
    End Function

#End Region

#Region "Track Changes"

    ''' <summary>
    ''' Master switch for change tracking. ICSSaveValues and the private ICSCompareValues both
    ''' return at once when it is False.
    ''' </summary>
    Public Property ICSAutoTrack As Boolean
    Public Property ICSRecordType As Enums.RecordType
    Public Property ICSSubForm As Boolean


    Public Event ICSChangeTracked(ByVal ID As Integer, ByVal IDParent As Integer, ByVal SubForm As Boolean, ByVal RecordType As Enums.RecordType, ByVal RecordName As String, ByVal RecordDescription As String, ByVal TrackList As List(Of ICSTrackListItem), ByVal EditMode As Enums.RecordEditMode)
    ''' <summary>
    ''' Every tracked change on every form reaches the EventManager singleton, in addition to any
    ''' external handler of ICSChangeTracked.
    ''' </summary>
    Private Sub IForm_ICSChangeTracked(ID As Integer, IDParent As Integer, SubForm As Boolean, RecordType As Enums.RecordType, RecordName As String, RecordDescription As String, TrackList As List(Of ICSTrackListItem), EditMode As Enums.RecordEditMode) Handles Me.ICSChangeTracked
        Core.UI.Controls.EventManager.Instance.ICSChangeTracked(ID, IDParent, SubForm, RecordType, RecordName, RecordDescription, TrackList, EditMode)
    End Sub

    ''' <summary>
    ''' Stores the current value of each enabled ICSControlled control as its original. This is the
    ''' baseline that ICSCompareValues later diffs against.
    ''' </summary>
    Public Sub ICSSaveValues(ByVal c As Control)
        Try
            If ICSAutoTrack = False Then Exit Sub
            For Each ctl As Object In c.Controls
                If c.HasChildren Then ICSSaveValues(ctl)
                If TypeOf ctl Is Core.UI.Controls.ICS.ICSControlled And Not TypeOf ctl Is IForm Then
                    If DirectCast(ctl, Core.UI.Controls.ICS.ICSControlled).ICSEnabled Then DirectCast(ctl, Core.UI.Controls.ICS.ICSControlled).ICSSaveValue()
                End If
                If TypeOf ctl Is UserControl Or TypeOf ctl Is IForm Or TypeOf ctl Is IMDIFormCaption Or TypeOf ctl Is IMDIFormMainPanel Or TypeOf ctl Is IFormHeader Or TypeOf ctl Is IFormHeaderWithSearch Then
                    ICSSaveValues(ctl)
                End If
            Next
        Catch ex As Exception
            MsgBox("Track changes in IForm control: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The same track list goes into every event raised. An event is raised even when the list is
    ''' empty, so receivers see a record as edited or created whether or not a field changed.
    ''' </summary>
    Public Sub ICSCompareValues()

        If OpenMode = Enums.OpenModeList._Edit Then
            Dim _TrackList As New List(Of ICSTrackListItem)
            ICSCompareValues(Me, _TrackList)

            If IDs.Count = 0 Then
                RaiseEvent ICSChangeTracked(Me.ID, Me.IDParent, Me.ICSSubForm, Me.ICSRecordType, Me.Text, Me.TextDescription, _TrackList, Enums.RecordEditMode.Edit)
            Else
                For Each iid In IDs
                    ' In the per-entry branch, each id is passed as both ID and IDParent, and
                    ' SubForm is forced to True.
                    RaiseEvent ICSChangeTracked(iid, iid, True, Me.ICSRecordType, Me.Text, Me.TextDescription, _TrackList, Enums.RecordEditMode.Edit)
                Next
            End If
        ElseIf OpenMode = Enums.OpenModeList._New Then
            Dim _TrackList As New List(Of ICSTrackListItem)
            ICSCompareValues(Me, _TrackList)
            If IDs.Count = 0 Then
                RaiseEvent ICSChangeTracked(Me.ID, Me.IDParent, Me.ICSSubForm, Me.ICSRecordType, Me.Text, Me.TextDescription, _TrackList, Enums.RecordEditMode.Created)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends one item per enabled ICSControlled control whose new value differs from its
    ''' original. The field name is the caption control's Text when one is set, otherwise the
    ''' control's ICSFieldDescription.
    ''' </summary>
    Private Sub ICSCompareValues(ByVal c As Control, ByVal TrackList As List(Of ICSTrackListItem))
        Try
            If ICSAutoTrack = False Then Exit Sub
            For Each ctl As Control In c.Controls
                If c.HasChildren Then ICSCompareValues(ctl, TrackList)

                If TypeOf ctl Is Core.UI.Controls.ICS.ICSControlled And Not TypeOf ctl Is IForm Then
                    Dim ictlb = DirectCast(ctl, Core.UI.Controls.ICS.ICSControlled)
                    If ictlb.ICSEnabled = True Then

                        If IsValueDifferent(ictlb.ICSValueNew, ictlb.ICSValueOriginal) Then
                            If ictlb.ICSCaptionControl Is Nothing Then
                                TrackList.Add(New ICSTrackListItem With {.FieldName = DirectCast(ctl, ICS.ICSControlled).ICSFieldDescription, .FieldOriginalValue = ictlb.ICSValueOriginal, .FieldNewValue = ictlb.ICSValueNew, .ControlName = ctl.Name})
                            Else
                                TrackList.Add(New ICSTrackListItem With {.FieldName = ictlb.ICSCaptionControl.Text, .FieldOriginalValue = ictlb.ICSValueOriginal, .FieldNewValue = ictlb.ICSValueNew, .ControlName = ctl.Name})
                            End If
                        End If

                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("Track changes in IForm control: " & ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Compares with late-bound equality only when the first value is an Integer, Single, Double or
    ''' String. A Nothing value, or any other type such as Date or Boolean, returns False, so such
    ''' changes are never tracked. Example: Integer 5 against Double 5.0 counts as equal.
    ''' </summary>
    Private Function IsValueDifferent(ByVal Val1 As Object, ByVal Val2 As Object) As Boolean
        If Val1 Is Nothing Or Val2 Is Nothing Then Return False
        If TypeOf Val1 Is Integer Then
            If Not Val1 = Val2 Then
                Return True
            Else
                Return False
            End If
        ElseIf TypeOf Val1 Is Single Then
            If Not Val1 = Val2 Then
                Return True
            Else
                Return False
            End If
        ElseIf TypeOf Val1 Is Double Then
            If Not Val1 = Val2 Then
                Return True
            Else
                Return False
            End If
        ElseIf TypeOf Val1 Is String Then
            If Not Val1 = Val2 Then
                Return True
            Else
                Return False
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' One changed field in a track list: its display name, old and new value, and the name of the
    ''' control it came from.
    ''' </summary>
    Public Class ICSTrackListItem
        Public Property FieldName As String = ""
        Public Property FieldOriginalValue As Object = Nothing
        Public Property FieldNewValue As Object = Nothing
        Public Property ControlName As String = ""
        Public Sub New()

        End Sub
        Public Sub New(FieldName As String, FieldOriginalValue As Object, FieldNewValue As Object, ControlName As String)
            Me.FieldName = FieldName
            Me.FieldOriginalValue = FieldOriginalValue
            Me.FieldNewValue = FieldNewValue
            Me.ControlName = ControlName
        End Sub
    End Class
#End Region

#Region "Key Navigation"

    ''' <summary>
    ''' Used only in the NextTabControl Enter mode: when this control has focus, Enter confirms the
    ''' form instead of moving focus.
    ''' </summary>
    Public Property KeyNavigationLastControl As Control
        Get
            Return iLastControl
        End Get
        Set(value As Control)
            iLastControl = value
        End Set
    End Property
    Private iLastControl As Control
    Public Property KeyNavigationAutoCloseInMDI As Boolean
    Public Property KeyNavigationActionEnter As KeyPressActions_Enter
        Get
            Return iOnKeyPressEnter
        End Get
        Set(value As KeyPressActions_Enter)
            iOnKeyPressEnter = value
        End Set
    End Property
    Private iOnKeyPressEnter As KeyPressActions_Enter

    Public Enum KeyPressActions_Enter
        _none = 0
        _NextTabControl = 1
        _ConfirmDialog = 2
    End Enum
    ''' <summary>
    ''' KeyPreview is on, so this runs before the focused control's handlers. Enter, Escape and
    ''' Ctrl+S close the form by setting DialogResult, and that result decides in IForm_FormClosing
    ''' whether change tracking runs.
    ''' </summary>
    Private Sub IForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Select Case iOnKeyPressEnter
                    Case KeyPressActions_Enter._ConfirmDialog
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    Case KeyPressActions_Enter._NextTabControl
                        If iLastControl IsNot Nothing Then
                            If iLastControl.Focused Then
                                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                                Me.Close()
                            Else
                                ' Moves forward in tab order, wrapping at the end, and includes
                                ' controls nested in containers.
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            End If
                        Else
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End If
                End Select
            Case Keys.Escape
                If EscAutoClose Then
                    ' A standalone form closes with Cancel. MDI children and MDI containers close
                    ' only when KeyNavigationAutoCloseInMDI is True.
                    If Me.MdiParent Is Nothing And Me.IsMdiContainer = False Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    Else
                        If KeyNavigationAutoCloseInMDI Then
                            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                            Me.Close()
                        End If
                    End If
                End If
            Case Keys.S
                If e.Control = True And e.Alt = False Then
                    If HandleKeyDownEvent_CtrlS Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If
            Case Keys.T
                If e.Control = True And e.Alt = False Then
                    If HandleKeyDownEvent_CtrlT Then
                        If Core.UI.Controls.TSaver.EnableTranslationMode = Core.UI.Controls.TSaver.TranslatorMode._TranslateOnDemand Then
                            Using s As New frmTranslator(Me, "FormCaption", Me.Text)
                                If s.ShowDialog = Windows.Forms.DialogResult.OK Then
                                    ' Suspended keeps the reloaded caption from marking the form
                                    ' as dynamic. Me.Text here is the bare caption without the
                                    ' description suffix.
                                    Suspended = True
                                    Me.Text = TSaver.LoadObjectOnDemand(Me, "FormCaption", Me.Text, TSaver.ActiveLanguage, True)
                                    Suspended = False
                                End If
                            End Using
                        End If
                    End If

                End If
            Case Keys.F1
                ' Not shown from the overview form itself or from MDI containers. The overview is
                ' opened through ChildManager, so it follows the same owner and modal rules as
                ' other child forms.
                If Not TypeOf Me Is IFormShortcutOverview Then
                    If Not Me.IsMdiContainer Then
                        Dim _shortcuts As New List(Of Global.Core.UI.Controls.IKeyboardShortcutInterface)
                        GetShortcuts(Me, _shortcuts)
                        Dim frm As New IFormShortcutOverview(_shortcuts)
                        Me.ChildManager.ShowForm(frm)
                    End If
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Collects every IKeyboardShortcutInterface control in the tree, depth first, except nested
    ''' IForms themselves.
    ''' </summary>
    Public Sub GetShortcuts(ByRef c As Control, ByRef Shortcuts As List(Of Core.UI.Controls.IKeyboardShortcutInterface))
        For Each ctrl As Object In c.Controls

            If TypeOf ctrl Is IKeyboardShortcutInterface And Not TypeOf ctrl Is IForm Then
                Dim ictrl As IKeyboardShortcutInterface = TryCast(ctrl, IKeyboardShortcutInterface)
                If ictrl IsNot Nothing Then
                    Shortcuts.Add(ictrl)
                End If

            End If
            If c.HasChildren Then GetShortcuts(ctrl, Shortcuts)
        Next
    End Sub
#End Region

#Region "TextDescription"
    Public Event TextDescriptionChanged()

    Public Property DisableAnimations As Boolean
    ''' <summary>
    ''' Rebuilds the window title from the bare caption and raises TextDescriptionChanged. Example:
    ''' caption "Customer" with description "Smith" shows "Customer [Smith]", and an empty
    ''' description leaves just "Customer".
    ''' </summary>
    Public Overloads Property TextDescription As String
        Get
            Return iTextDescription
        End Get
        Set(value As String)
            iTextDescription = value
            MyBase.Text = iText & IIf(TextDescription.Length > 0, " [" & TextDescription & "]", "")
            RaiseEvent TextDescriptionChanged()
        End Set
    End Property
    Private iTextDescription As String

#End Region

#Region "Modules and Child Windows"
    Public Enum ExclusivityLevel
        _base = 0
        _hiddentabs = 1
        _exclusivewithinform = 2
        _exclusivewithinformNoSwitch = 9
    End Enum

    Public Property Exclusive As ExclusivityLevel
    Public Property ModuleKey As String
    Public Property ModuleIndex As Integer
    Public Property WizardForm As Boolean
    ''' <summary>
    ''' Each form owns one manager created in the constructor. Its OnClose is relayed as ChildClose
    ''' and to child controls.
    ''' </summary>
    Public WithEvents ChildManager As ChildFormsManager

    Public Event ChildClose(ByRef f As IForm, ByVal r As DialogResult, ByVal RelationKey As String)
    ''' <summary>
    ''' The RelationKey argument has the same value as f.RelationKey, which is what gets passed on.
    ''' Controls implementing IFormControlInterface are notified after the form's own ChildClose
    ''' handlers.
    ''' </summary>
    Private Sub ChildManager_OnClose(ByVal f As IForm, ByVal r As DialogResult, ByVal RelationKey As String) Handles ChildManager.OnClose
        RaiseEvent ChildClose(f, r, f.RelationKey)
        RaiseCloseEventOnChidControls(Me, f, r)
    End Sub
    Private Sub RaiseCloseEventOnChidControls(ByVal c As Control, ByRef f As IForm, ByVal r As DialogResult)
        Try
            For Each ctrl As Object In c.Controls
                If c.HasChildren Then RaiseCloseEventOnChidControls(ctrl, f, r)
                If TypeOf ctrl Is IFormControlInterface Then
                    DirectCast(ctrl, IFormControlInterface).ChildClose(f, r, f.RelationKey)
                End If
            Next
        Catch ex As Exception
            MsgBox("Raise child close event in IForm control: " & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Read by NXStyle_Paint to choose the active or inactive border colour.
    ''' </summary>
    Public ReadOnly Property isActiveForm As Boolean
        Get
            Return iisActiveForm
        End Get
    End Property

    Private iisActiveForm As Boolean
    Private Sub IForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The shared LastActiveForm is what ChildFormsManager.ActiveChildManager reads, so the
        ' most recently activated IForm receives forms opened through it.
        ChildFormsManager.LastActiveForm = Me
        iisActiveForm = True
        ' Repaints only after the first Shown, so the border colour follows activation without
        ' painting during setup.
        If IsShown Then
            Me.Invalidate(False)
        End If
    End Sub

    Private Sub IForm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' Cleared only if this form is still the recorded one, so activation of another form in
        ' between is not undone.
        If ChildFormsManager.LastActiveForm Is Me Then ChildFormsManager.LastActiveForm = Nothing
        iisActiveForm = False
        If IsShown Then
            Me.Invalidate(False)
        End If
    End Sub
    Private Sub IForm_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If Me.IsDisposed = False Then
            If ChildFormsManager.LastActiveForm Is Me Then ChildFormsManager.LastActiveForm = Nothing
            iLastControl = Nothing
            ChildManager.Dispose()
            IDs.Clear()
            IDsString.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Tracks the non-modal forms opened by one owner and their close results. The LastActiveForm
    ''' field is shared across all instances.
    ''' </summary>
    Public Class ChildFormsManager
        Implements IDisposable

        Friend Shared LastActiveForm As System.Windows.Forms.Form = Nothing
        ''' <summary>
        ''' Returns the manager of the last activated form when that form is an IForm, and Nothing
        ''' otherwise.
        ''' </summary>
        Public Shared ReadOnly Property ActiveChildManager As ChildFormsManager
            Get
                If LastActiveForm IsNot Nothing Then
                    If TypeOf LastActiveForm Is IForm Then
                        Return DirectCast(LastActiveForm, IForm).ChildManager
                    Else
                        Return Nothing
                    End If

                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Event OnClose(ByVal f As IForm, ByVal r As DialogResult, ByVal RelationKey As String)

        ''' <summary>
        ''' Declared as Form with WithEvents, so the owner's Activated, Deactivate and FormClosing
        ''' are handled below. The Owner property returns it as an IForm.
        ''' </summary>
        Private WithEvents iOwner As Form = Nothing
        Public ReadOnly Property Owner As IForm
            Get
                Return iOwner
            End Get
        End Property

        Public ReadOnly Property ChildForms As List(Of IForm)
            Get
                Return iChildForms
            End Get
        End Property
        Private iChildForms As New List(Of IForm)

        Public Sub New(ByVal Owner As IForm)
            iOwner = Owner
        End Sub
        ''' <summary>
        ''' These overloads default Modal to False and RelationKey to an empty string.
        ''' </summary>
        Public Sub ShowForm(ByVal f As IForm)
            ShowForm(f, False, "")
        End Sub
        Public Sub ShowForm(ByVal f As IForm, ByVal Modal As Boolean)
            ShowForm(f, Modal, "")
        End Sub

        Public Sub ShowForm(ByVal f As IForm, RelationKey As String)
            ShowForm(f, False, RelationKey)
        End Sub
        ''' <summary>
        ''' Walks up the Owner chain past wizard forms. Example: wizard step 2, owned by wizard step
        ''' 1, owned by a list form, returns the list form. When the chain ends, the main window is
        ''' returned. Every owner on the chain must be an IForm for the casts to succeed.
        ''' </summary>
        Private Function GetFirstNonWizardForm(StartWith As IForm) As IForm
            If StartWith.Owner IsNot Nothing Then
                If DirectCast(StartWith.Owner, IForm).WizardForm = False Then
                    Return DirectCast(StartWith.Owner, IForm)
                Else
                    Return GetFirstNonWizardForm(StartWith.Owner)
                End If
            Else
                If MDIForm IsNot Nothing Then
                    Return MDIForm
                Else
                    Return Nothing
                End If
            End If

        End Function
        ''' <summary>
        ''' The modal path runs when Modal is requested or the owner is itself modal. It blocks in
        ''' ShowDialog, raises OnClose, then disposes f, so the caller must not use f afterwards.
        ''' That path does not add f to ChildForms and leaves f.RelationKey as it was.
        ''' </summary>
        Public Sub ShowForm(ByVal f As IForm, ByVal Modal As Boolean, ByVal RelationKey As String)
            If Modal Or iOwner.Modal Then
                Dim r As DialogResult = f.ShowDialog()
                RaiseEvent OnClose(f, r, f.RelationKey)
                f.Dispose()
            Else
                ' A wizard owner hands the child to its first non-wizard ancestor, so the child
                ' outlives the wizard steps and is reported there.
                If Owner.WizardForm = True Then
                    Dim fo = GetFirstNonWizardForm(Owner)
                    If fo IsNot Nothing Then
                        fo.ChildManager.ShowForm(f, Modal, RelationKey)
                        Exit Sub
                    End If
                End If
                f.RelationKey = RelationKey
                ' The form is registered before it is shown. The closing handlers later remove it
                ' and raise OnClose.
                iChildForms.Add(f)
                AddHandler f.FormClosing, AddressOf ChildFormClosing
                AddHandler f.FormClosed, AddressOf ChildFormClosed
                If iOwner IsNot Nothing Then
                    If iOwner.IsDisposed = False Then
                        If iOwner.Modal = False And Modal = False Then
                            f.Show(iOwner)
                        End If
                    Else
                        ' If the owner is already disposed, the child is closed at once with
                        ' Cancel, and any exception from that close is ignored.
                        Try
                            f.DialogResult = Windows.Forms.DialogResult.Cancel
                            f.Close()
                        Catch ex As Exception

                        End Try
                    End If
                End If

            End If
        End Sub
        ''' <summary>
        ''' Lists the main window's MDI children that are IForms. It requires the main window to
        ''' exist.
        ''' </summary>
        Public ReadOnly Property MDIChildForms As List(Of IForm)
            Get
                Dim ret As New List(Of IForm)
                For Each f As Form In MDIForm.MdiChildren
                    If TypeOf f Is IForm Then ret.Add(DirectCast(f, IForm))
                Next
                Return ret
            End Get
        End Property
        ''' <summary>
        ''' A non-modal owner makes f an MDI child of the main window. A modal owner shows f as a
        ''' dialog it owns. Forms shown this way are not added to ChildForms and raise no OnClose.
        ''' </summary>
        Public Sub ShowFormInMDI(ByVal f As IForm)
            If iOwner.Modal = False Then
                f.MdiParent = MDIForm
                f.Show()
            Else
                f.ShowDialog(iOwner)
            End If
        End Sub
        Public Sub ShowFormInMDI(ByVal f As IForm, ByVal RelationKey As String)
            f.RelationKey = RelationKey
            If iOwner.Modal = False Then
                f.MdiParent = MDIForm
                f.Show()
            Else
                f.ShowDialog(iOwner)
            End If
        End Sub
        ''' <summary>
        ''' Hides each child and then, recursively, its own children.
        ''' </summary>
        Private Sub HideAll()
            For Each sf In iChildForms
                sf.Hide()
                sf.ChildManager.HideAll()
            Next
        End Sub
        Private Sub ShowAll()
            For Each sf In iChildForms
                sf.Show()
                sf.ChildManager.ShowAll()
            Next
        End Sub
        ''' <summary>
        ''' For owners that are MDI children, floating children are shown when the owner is
        ''' activated and hidden when it is deactivated, so they follow the owner.
        ''' </summary>
        Private Sub iOwner_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles iOwner.Activated
            If iOwner.MdiParent IsNot Nothing Then
                ShowAll()
            End If
        End Sub
        Private Sub iOwner_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles iOwner.Deactivate
            If iOwner.MdiParent IsNot Nothing Then
                HideAll()
            End If
        End Sub

        ''' <summary>
        ''' Acts only if earlier handlers did not cancel. OnClose is raised only for a UserClosing
        ''' reason, which in WinForms also covers calls to Close. Closes caused by an owner or by
        ''' application shutdown are not reported.
        ''' </summary>
        Private Sub ChildFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
            If e.Cancel = False Then
                ChildForms.Remove(sender)

                If e.CloseReason = CloseReason.UserClosing Then
                    RaiseEvent OnClose(sender, DirectCast(sender, IForm).DialogResult, DirectCast(sender, IForm).RelationKey)
                End If
                RemoveHandler DirectCast(sender, IForm).FormClosing, AddressOf ChildFormClosing
            End If
        End Sub
        Private Sub ChildFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
            ' Detaches itself so a form shown again does not accumulate handlers.
            RemoveHandler DirectCast(sender, IForm).FormClosed, AddressOf ChildFormClosed
            Dim dr As DialogResult = DirectCast(sender, IForm).DialogResult
        End Sub
        ''' <summary>
        ''' Each child is asked once to close; one that cancels its closing stays in ChildForms.
        ''' </summary>
        Private Sub iOwner_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles iOwner.FormClosing
            If iOwner.MdiParent IsNot Nothing Then
                ' ToArray copies the list first, because each Close removes the child from
                ' ChildForms through ChildFormClosing while the loop runs.
                For Each cf As IForm In ChildForms.ToArray()
                    cf.DialogResult = Windows.Forms.DialogResult.Cancel
                    cf.Close()
                Next
            End If
        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' To detect redundant calls

        ''' <summary>
        ''' disposedValue guards repeated calls. Setting iOwner to Nothing also detaches the
        ''' WithEvents handlers from the owner form.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
                Me.iChildForms.Clear()
                iOwner = Nothing
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class

#End Region

#Region "Close"
    ''' <summary>
    ''' Shadows Form.FormClosing. It is raised after child controls have had their chance to cancel.
    ''' </summary>
    Public Event FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
    Private Sub IForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        With e
            ' Inside the With block, .Cancel is passed by reference. VB copies the value back into
            ' e.Cancel after the call, so any control can cancel the close.
            RaiseFormClosingEvent(Me, .Cancel)
        End With
        RaiseEvent FormClosing(sender, e)


        ' Change tracking runs only when the form closes with OK, for example after Enter confirm
        ' or Ctrl+S. It is skipped if a handler above set e.Cancel.
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK And Not e.Cancel Then
            ICSCompareValues()
        End If
    End Sub

#End Region

#Region "Aero Animation"
    Protected Sub IForm_Shown(sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Pairs with the AutoWaitCursorShow call in the constructor.
        If AutoWaitCursor Then AutoWaitCursorHide()
    End Sub
#End Region

#Region "Forced Position and Size by MDI Form"

    ''' <summary>
    ''' Used only by ApplyFormConfigurationOverriden, when no saved settings were loaded. Values
    ''' from 1 to 3 refer to the MDI child area and values from 11 to 33 to the main window.
    ''' </summary>
    Public Enum StartSize
        _default = -1
        MDIChildSizeHeight = 1
        MDIChildSizeWidth = 2
        MDIChildSize = 3
        MDISizeHeight = 11
        MDISizeWidth = 12
        MDISize = 33
    End Enum
    Public Enum StartLocation
        _default = -1
        MDIChildLocationFromTop = 1
        MDIChildLocationFromLeft = 2
        MDIChildLocation = 3
        MDILocationFromTop = 11
        MDILocationFromLeft = 12
        MDILocation = 33
    End Enum

    Public Property OverrideStartSize As StartSize
    Public Property OverrideStartLocation As StartLocation


    Private Sub ApplyFormConfigurationOverriden()
        ' Applies only to forms that are not MDI children, and only while the main window exists.
        If Me.IsMdiChild = False And MDIForm IsNot Nothing Then

            Select Case OverrideStartLocation
                Case StartLocation.MDIChildLocation
                    ' Each case needs the main window to be maximized. Exit Sub leaves the whole
                    ' method, so a location case that exits also skips the size override below.
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Location = MDIForm.MDIChildLocation
                Case StartLocation.MDIChildLocationFromLeft
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    ' Takes X from the MDI child area and moves the form 10 pixels down from its
                    ' current Y.
                    Me.Location = New Point(MDIForm.MDIChildLocation.X, Me.Location.Y + 10)
                Case StartLocation.MDIChildLocationFromTop
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Location = New Point(Me.Location.X, MDIForm.MDIChildLocation.Y + 10)
                Case StartLocation.MDILocation
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Location = MDIForm.Location
                Case StartLocation.MDILocationFromLeft
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Location = New Point(MDIForm.Location.X, Me.Location.Y + 10)
                Case StartLocation.MDILocationFromTop
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Location = New Point(Me.Location.X, MDIForm.Location.Y + 10)
            End Select

            Select Case OverrideStartSize
                Case StartSize.MDIChildSize
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Size = MDIForm.MDIChildSize
                Case StartSize.MDIChildSizeHeight
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    ' Example: with an MDI child area 900 pixels high, the form becomes 880 pixels
                    ' high.
                    Me.Height = MDIForm.MDIChildSize.Height - 20
                Case StartSize.MDIChildSizeWidth
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Width = MDIForm.MDIChildSize.Width
                Case StartSize.MDISize
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Size = MDIForm.Size
                Case StartSize.MDISizeHeight
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Height = MDIForm.Height - 20
                Case StartSize.MDISizeWidth
                    If Not MDIForm.WindowState = FormWindowState.Maximized Then Exit Sub
                    Me.Width = MDIForm.Width
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Visits every IFormControlInterface control depth first. All calls share one cancel flag, so
    ''' the last control to write it decides.
    ''' </summary>
    Private Sub RaiseFormClosingEvent(ByVal c As Control, ByRef cancel As Boolean)
        Try
            For Each ctrl As Object In c.Controls
                If c.HasChildren Then RaiseFormClosingEvent(ctrl, cancel)
                If TypeOf ctrl Is IFormControlInterface Then
                    DirectCast(ctrl, IFormControlInterface).ParentFormClosing(Me, cancel)
                End If
            Next
        Catch ex As Exception
            MsgBox("Raisg child close event in IForm control: " & ex.ToString)
        End Try
    End Sub
#End Region

#Region "NXStyle"
    ''' <summary>
    ''' Set on the first Shown and never cleared. It keeps activation and resize from repainting
    ''' before the form is first displayed.
    ''' </summary>
    Public ReadOnly Property IsShown As Boolean
        Get
            Return iIsShown
        End Get
    End Property
    Private iIsShown As Boolean

    Private Sub NXStyle_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        iIsShown = True
    End Sub


    ''' <summary>
    ''' Padding of 1, 5, 1 and 1 matches the border widths that NXStyle_Paint draws on the left,
    ''' top, right and bottom, so child controls do not cover the border.
    ''' </summary>
    Friend Sub NXStyle_SetPadding(ByVal Enabled As Boolean)
        If Enabled Then
            If Not Me.Padding.Equals(New System.Windows.Forms.Padding(1, 5, 1, 1)) Then Me.Padding = New System.Windows.Forms.Padding(1, 5, 1, 1)
        Else
            If Not Me.Padding.Equals(New System.Windows.Forms.Padding(0)) Then Me.Padding = New System.Windows.Forms.Padding(0)
        End If
    End Sub

    ''' <summary>
    ''' Draws only for borderless top-level windows that are neither MDI children nor containers. In
    ''' Normal state it uses the active or inactive colour. Other states use the base back colour.
    ''' </summary>
    Private Sub NXStyle_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None And Me.IsMdiChild = False And Me.IsMdiContainer = False Then
            If Me.WindowState = FormWindowState.Normal Then
                If isActiveForm Then
                    Dim clr As System.Drawing.Color = IStyle.WindowBorderActive
                    Select Case Core.UI.Controls.Settings.FormBorderOption
                        Case NXStyleFormBorderOptions._default
                            clr = IStyle.WindowBorderActive
                        ' Both non-default border options resolve to the same colour.
                        Case NXStyleFormBorderOptions.InheritBranchThemeColor
                            clr = Graphic.ImageResources.IMDIBackColor
                        Case NXStyleFormBorderOptions.InheritMainWindowBackground
                            clr = Graphic.ImageResources.IMDIBackColor
                    End Select
                    ' DrawBorder takes left, top, right and bottom in that order, so the top edge
                    ' is 5 pixels thick and the others 1.
                    ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 0, Me.Width, Me.Height), clr, 1, ButtonBorderStyle.Solid, clr, 5, ButtonBorderStyle.Solid, clr, 1, ButtonBorderStyle.Solid, clr, 1, ButtonBorderStyle.Solid)
                Else
                    Dim clr As System.Drawing.Color = IStyle.WindowBorderInactive
                    ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 0, Me.Width, Me.Height), clr, 1, ButtonBorderStyle.Solid, clr, 5, ButtonBorderStyle.Solid, clr, 1, ButtonBorderStyle.Solid, clr, 1, ButtonBorderStyle.Solid)
                End If
            Else
                Dim clr As System.Drawing.Color = IStyle.BaseBackColor
                ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 0, Me.Width, Me.Height), clr, 1, ButtonBorderStyle.Solid, clr, 5, ButtonBorderStyle.Solid, clr, 1, ButtonBorderStyle.Solid, clr, 1, ButtonBorderStyle.Solid)
            End If
        End If
    End Sub
    Private Sub IForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Repaints the border at the new size. Passing False leaves child controls out of the
        ' invalidation.
        If IsShown Then
            Me.Invalidate(False)
        End If
    End Sub

    ''' <summary>
    ''' Read-only here, so the background image cannot be set through an IForm reference, and the
    ''' designer neither shows nor serializes it.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    <Browsable(False)>
    Public Overloads ReadOnly Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <DebuggerBrowsable(DebuggerBrowsableState.Never)>
    <Browsable(False)>
    Public Overloads Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            ' The assigned value is ignored. The back colour is always IStyle.BaseBackColor, which
            ' keeps every form on the style's base colour.
            MyBase.BackColor = IStyle.BaseBackColor
        End Set
    End Property


#End Region
End Class
