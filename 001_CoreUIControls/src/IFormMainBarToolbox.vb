Imports System.ComponentModel

Public Class IFormMainBarToolbox

    Inherits Panel

    Implements IKeyboardNavigationSupport
    Implements ITranslatable

#Region "Controls"
    ''' <summary>
    ''' Docked Fill, so it takes whatever width the two right-docked date editors leave; the panel's
    ''' right padding keeps all three editors clear of the painted button strip.
    ''' </summary>
    Private WithEvents FieldSearch As ITextEditor = New ITextEditor
    Private WithEvents FieldDateFrom As IDateEditor
    Private WithEvents FieldDateTo As IDateEditor

    ''' <summary>
    ''' Popup that shows ToolboxOptionsControl under the bar when the options button is clicked; its
    ''' Opened and Closed events drive IsOpenedButtonOptions, which keeps the button drawn as
    ''' pressed while the popup is open.
    ''' </summary>
    Private WithEvents ToolboxOptions As New Infragistics.Win.Misc.UltraPopupControlContainer
    ''' <summary>
    ''' Options panel built with a reference to this bar; its ConfigurationSave and
    ''' ConfigurationReset events are handled below, and its optSearchMethod and cboLastPeriod
    ''' controls are read and written by the configuration methods.
    ''' </summary>
    Private WithEvents ToolboxOptionsControl As New IFormMainBarToolboxOptions(Me)

    ''' <summary>
    ''' Serves as a tool manager for the HistoryOptions popup menu of preset periods built in the
    ''' constructor; it is shown with ShowPopup under the history button and is never added to
    ''' Controls.
    ''' </summary>
    Private WithEvents ITools As New IToolbar
    ''' <summary>
    ''' Popup that hosts Lst, the search history list; FieldSearch_KeyDown opens it when the Down
    ''' arrow key is pressed.
    ''' </summary>
    Private WithEvents Ct As Infragistics.Win.Misc.UltraPopupControlContainer = New Infragistics.Win.Misc.UltraPopupControlContainer(Me.Container)

    ''' <summary>
    ''' History list refilled by SetHistory after each search and on Translate; its ItemSelect event
    ''' runs a search with the chosen text.
    ''' </summary>
    Private WithEvents Lst As New IFormMainBarToolboxHistory

    ''' <summary>
    ''' One of two Disposed handlers on this control; this one disposes the child editors and
    ''' popups, and the other clears the ConfigBackup lists.
    ''' </summary>
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        DestroyControls()
    End Sub

    ''' <summary>
    ''' Backing flags for the View properties; the setters also toggle the matching editor's
    ''' Visible, recompute the width in SetPadding and repaint.
    ''' </summary>
    Private iViewSearch As Boolean = True
    Private iViewDateFrom As Boolean = False
    Private iViewDateTo As Boolean = False
    ''' <summary>
    ''' The options and history buttons are painted rather than being child controls, so these two
    ''' flags only affect padding, painting and which clicks are acted on.
    ''' </summary>
    Private iViewOptionsButton As Boolean = True
    Private iViewHistoryButton As Boolean = True
#End Region

#Region "FormProperties"
    ''' <summary>
    ''' Snapshot of the host's defaults, taken on the first run of LoadConfig before any stored
    ''' configuration is applied; ResetConfig restores from it, and it stays Nothing until
    ''' LoadConfig has actually run.
    ''' </summary>
    Private ConfigBackup As IFormMainBarSearchConfiguration = Nothing
    ''' <summary>
    ''' Set in LoadConfig's Finally block, so the load is attempted at most once even if it throws;
    ''' an early exit because the bar is hidden leaves it False, and the options popup's Opening
    ''' handler then retries.
    ''' </summary>
    Private ConfigLoaded As Boolean = False

    ''' <summary>
    ''' Press, hover and open state for each painted button; the mouse and popup handlers set them
    ''' and Paint chooses the image from them: pressed or opened first, then hovered, then normal.
    ''' </summary>
    Private IsPressedButtonSearch As Boolean = False
    Private IsHoveredButtonSearch As Boolean = False
    Private IsPressedButtonOptions As Boolean = False
    Private IsHoveredButtonOptions As Boolean = False
    Private IsOpenedButtonOptions As Boolean = False
    Private IsPressedButtonHistory As Boolean = False
    Private IsHoveredButtonHistory As Boolean = False
    Private IsOpenedButtonHistory As Boolean = False

#End Region

#Region "New / Destroy"
    ''' <summary>
    ''' Creates and styles the child editors and the history menu with layout suspended; SetPadding
    ''' runs last so the initial width reflects the default View flags.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.SuspendLayout()

        ' Double buffering stops the hand-painted background from flickering on the frequent
        ' Invalidate calls, and SupportsTransparentBackColor is needed before BackColor can be set
        ' to Transparent.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent

        Me.ToolboxOptions.DropDownResizeHandleStyle = Infragistics.Win.DropDownResizeHandleStyle.DiagonalResize
        Me.ToolboxOptions.DropDownResizeHandleAppearance.BorderColor = Color.Transparent
        Me.ToolboxOptions.DropDownResizeHandleAppearance.BackColor = Color.Transparent

        ' Equal minimum and maximum heights pin the control to 28 pixels, the height of the skin
        ' bitmaps and of every button rectangle; only the width can change.
        Me.MinimumSize = New Size(30, 28)
        Me.MaximumSize = New Size(10000, 28)

        ' Borderless, transparent and without themes, so the editor sits on the painted middle
        ' bitmap instead of drawing its own frame.
        With FieldSearch
            .Dock = DockStyle.Fill
            .UseAppStyling = False
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
            .AutoSize = False
            .AutoTranslate = False
            .Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Appearance.FontData.SizeInPoints = 10
            .Appearance.BackColor = Color.Transparent
            .BorderStyle = Infragistics.Win.UIElementBorderStyle.None
            .NullTextAppearance.ForeColor = Color.Gray
            ' Placeholder shown while the field is empty; Translate assigns it again when the
            ' language changes.
            .NullText = TSaver.TranslateObject("Vyhledávání (Ctrl+F)")
            .ShowFocus = False

            ' The button is found by its key "Clear" in TextChanged and EditorButtonClick; it
            ' starts hidden and is shown only while the field has text.
            Dim ClearButton As New Infragistics.Win.UltraWinEditors.EditorButton("Clear")
            With ClearButton
                .Text = ""
                .Appearance.Image = My.Resources.S_cross
                .ButtonStyle = Infragistics.Win.UIElementButtonStyle.FlatBorderless
                .Appearance.BackColor = Color.Transparent
                .Appearance.BorderColor = Color.Transparent
                .Visible = False
                .Width = 22
            End With
            .ButtonsRight.Add(ClearButton)
        End With
        Me.Controls.Add(FieldSearch)


        FieldDateFrom = New IDateEditor
        FieldDateTo = New IDateEditor

        ' Each date editor is 100 pixels wide, the same figure SetPadding adds per visible date
        ' editor when it computes the control's width.
        With FieldDateFrom
            .Dock = DockStyle.Right
            .Width = 100

            .UseAppStyling = False
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
            .AutoSize = False
            .Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .BorderStyle = Infragistics.Win.UIElementBorderStyle.None
            .NullText = TSaver.TranslateObject("(není)")
            .Appearance.FontData.SizeInPoints = 10
        End With
        Me.Controls.Add(FieldDateFrom)
        ' Docked controls are laid out from the back of the z-order forward, so sending From and
        ' then To to the back docks To at the far right, From to its left, and leaves the rest to
        ' the Fill search field.
        FieldDateFrom.SendToBack()

        With FieldDateTo
            .Dock = DockStyle.Right
            .Width = 100

            .UseAppStyling = False
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
            .AutoSize = False
            .Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .BorderStyle = Infragistics.Win.UIElementBorderStyle.None
            .NullText = TSaver.TranslateObject("(není)")
            .Appearance.FontData.SizeInPoints = 10
        End With
        Me.Controls.Add(FieldDateTo)
        FieldDateTo.SendToBack()

        With ToolboxOptions
            .PopupControl = Me.ToolboxOptionsControl
            .UseAppStyling = False
        End With

        ' Every tool is created only if its key is not already in ITools, so this block does not
        ' add duplicates; each tool is registered in the root collection first and then placed
        ' into HistoryOptions by key.
        If Not Me.ITools.Tools.Exists("HistoryOptions") Then Me.ITools.Tools.Add(New Infragistics.Win.UltraWinToolbars.PopupMenuTool("HistoryOptions"))
        Dim HistoryOptions As Infragistics.Win.UltraWinToolbars.PopupMenuTool = CType(Me.ITools.Tools("HistoryOptions"), Infragistics.Win.UltraWinToolbars.PopupMenuTool)
        With HistoryOptions
            .SharedProps.Caption = "Obvyklé období"
            ' A non-clickable grey header at the top of the period menu.
            If Not Me.ITools.Tools.Exists("HistoryOptionsLabel") Then
                Dim ToolLabel As New Infragistics.Win.UltraWinToolbars.LabelTool("HistoryOptionsLabel")
                With ToolLabel
                    .SharedProps.Caption = "Možnosti historie"
                    Me.ITools.Tools.Add(ToolLabel)
                    HistoryOptions.Tools.AddTool("HistoryOptionsLabel")
                    .SharedProps.AppearancesSmall.Appearance.BackColor = Color.WhiteSmoke
                    .SharedProps.AppearancesSmall.Appearance.ForeColor = Color.Gray
                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_Today") Then
                ' These button keys are matched as string literals in ITools_ToolClick, so
                ' renaming a key here requires the same change there.
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_Today")
                With ToolButton
                    .SharedProps.Caption = "Dnes"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_Today")
                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_Yesterday") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_Yesterday")
                With ToolButton
                    .SharedProps.Caption = "Včera"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_Yesterday")
                End With
            End If

            If Not Me.ITools.Tools.Exists("DatePeriod_LastWeek") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_LastWeek")
                With ToolButton
                    .SharedProps.Caption = "Poslední týden"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_LastWeek")

                    ' Starts a new group, so a separator divides the single-day entries from the
                    ' rolling periods; the same is done before FromStartOfMonth to set off the
                    ' calendar-anchored periods.
                    HistoryOptions.Tools("DatePeriod_LastWeek").InstanceProps.IsFirstInGroup = True

                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_LastMonth") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_LastMonth")
                With ToolButton
                    .SharedProps.Caption = "Poslední měsíc"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_LastMonth")
                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_LastQuarter") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_LastQuarter")
                With ToolButton
                    .SharedProps.Caption = "Poslední kvartál"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_LastQuarter")
                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_LastHalfYear") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_LastHalfYear")
                With ToolButton
                    .SharedProps.Caption = "Poslední půlrok"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_LastHalfYear")
                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_LastYear") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_LastYear")
                With ToolButton
                    .SharedProps.Caption = "Poslední rok"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_LastYear")
                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_FromStartOfMonth") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_FromStartOfMonth")
                With ToolButton
                    .SharedProps.Caption = "Od začátku měsíce"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_FromStartOfMonth")
                    HistoryOptions.Tools("DatePeriod_FromStartOfMonth").InstanceProps.IsFirstInGroup = True
                End With
            End If
            If Not Me.ITools.Tools.Exists("DatePeriod_FromStartOfYear") Then
                Dim ToolButton As New Infragistics.Win.UltraWinToolbars.ButtonTool("DatePeriod_FromStartOfYear")
                With ToolButton
                    .SharedProps.Caption = "Od začátku roku"
                    Me.ITools.Tools.Add(ToolButton)
                    HistoryOptions.Tools.AddTool("DatePeriod_FromStartOfYear")
                End With
            End If

        End With

        ' Lst becomes the content of the Ct popup; SetHistory fills it and FieldSearch_KeyDown
        ' shows it.
        Ct.PopupControl = Me.Lst

        SetPadding()

        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Disposes every child control and popup created by this class; it is called from the Disposed
    ''' handler.
    ''' </summary>
    Private Sub DestroyControls()
        FieldSearch.Dispose()
        FieldDateFrom.Dispose()
        FieldDateTo.Dispose()

        ToolboxOptions.Dispose()
        ToolboxOptionsControl.Dispose()
        ITools.Dispose()
        Ct.Dispose()

        Lst.Dispose()

        SearchColumnsText.Clear()
        SearchColumnsText.Clear()

    End Sub

#End Region
#Region "Key Properties"
    ''' <summary>
    ''' Hidden from the designer and property grid; it reads and writes FieldSearch.Text directly,
    ''' and SQL_GetTextQry returns an empty string while it is empty.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SearchText As String
        Set(value As String)
            FieldSearch.Text = value
        End Set
        Get
            Return FieldSearch.Text
        End Get
    End Property
    ''' <summary>
    ''' Passes the editor's Value through unchanged as Object; cSQLDat turns Nothing or a value that
    ''' cannot be converted to a date into Null when queries are built.
    ''' </summary>
    Public Property DateFrom As Object
        Set(value As Object)
            FieldDateFrom.Value = value
        End Set
        Get
            Return FieldDateFrom.Value
        End Get
    End Property
    Public Property DateTo As Object
        Set(value As Object)
            FieldDateTo.Value = value
        End Set
        Get
            Return FieldDateTo.Value
        End Get
    End Property

    ''' <summary>
    ''' Besides showing or hiding the field, HistoryLoad checks this flag and skips loading history
    ''' while the search field is hidden.
    ''' </summary>
    Public Property ViewSearch As Boolean
        Set(value As Boolean)
            iViewSearch = value
            FieldSearch.Visible = value
            SetPadding()
            Me.Invalidate()
        End Set
        Get
            Return iViewSearch
        End Get
    End Property
    Public Property ViewDateFrom As Boolean
        Set(value As Boolean)
            iViewDateFrom = value
            FieldDateFrom.Visible = value
            SetPadding()
            Me.Invalidate()
        End Set
        Get
            Return iViewDateFrom
        End Get
    End Property
    Public Property ViewDateTo As Boolean
        Set(value As Boolean)
            iViewDateTo = value
            FieldDateTo.Visible = value
            SetPadding()
            Me.Invalidate()
        End Set
        Get
            Return iViewDateTo
        End Get
    End Property

    Public Property ViewOptionsButton As Boolean
        Get
            Return iViewOptionsButton
        End Get
        Set(value As Boolean)
            iViewOptionsButton = value
            SetPadding()
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The history button exists only while at least one date editor is visible. The getter hides
    ''' it whenever both are hidden, and the setter stores False in that case. For example,
    ''' assigning True while both date editors are hidden stores False, so the button stays hidden
    ''' even after ViewDateFrom is later set to True. Set the date editors' visibility before this
    ''' property.
    ''' </summary>
    Public Property ViewHistoryButton As Boolean
        Get
            If Not ViewDateFrom And Not ViewDateTo Then
                Return False
            End If
            Return iViewHistoryButton
        End Get
        Set(value As Boolean)
            If Not ViewDateFrom And Not ViewDateTo Then
                iViewHistoryButton = False
            Else
                iViewHistoryButton = value
            End If
            SetPadding()
            Me.Invalidate()
        End Set
    End Property

#End Region


#Region "Options"

    ''' <summary>
    ''' The options panel asks for its current state to be stored.
    ''' </summary>
    Private Sub ToolboxOptionsControl_ConfigurationSave() Handles ToolboxOptionsControl.ConfigurationSave
        SaveConfig()
    End Sub
    ''' <summary>
    ''' Restores the snapshot into the options panel and the column flags, then passes Nothing to
    ''' MainBarConfigurationSave in place of a configuration object.
    ''' </summary>
    Private Sub ToolboxOptionsControl_ConfigurationReset() Handles ToolboxOptionsControl.ConfigurationReset
        ResetConfig()
        EventManager.Instance.MainBarConfigurationSave(Me, Nothing)
    End Sub


    ''' <summary>
    ''' Runs only while the bar is visible and not yet loaded. It first snapshots the defaults into
    ''' ConfigBackup, then asks EventManager for the stored configuration and applies it. Exceptions
    ''' are swallowed, and ConfigLoaded is set either way.
    ''' </summary>
    Public Sub LoadConfig()
        If Me.Visible = False Then Exit Sub
        If ConfigLoaded = True Then Exit Sub
        Try
            If ConfigBackup Is Nothing Then
                Dim Current As IFormMainBarSearchConfiguration = Nothing
                ' The snapshot comes from the properties the host set in code, so ResetConfig
                ' later returns to those values rather than to the stored configuration.
                ConfigBackup = New IFormMainBarSearchConfiguration
                With ConfigBackup
                    ' DefaultSearchOptions is used here, not SelectedSearchOptions, so a choice
                    ' made at run time is not part of the snapshot.
                    .DefaultSearchOptions = Me.DefaultSearchOptions
                    .DefaultDateRangePeriod = Me.StartDateRange

                    ' Each registered column is filed under its KeyNormalized in either the active
                    ' or the inactive list, depending on its current Active flag.
                    For Each Column As SearchColumn In SearchColumnsText
                        If Column.Active = True Then
                            .ActiveTextSearchColumns.Add(Column.KeyNormalized)
                        Else
                            .InActiveTextSearchColumns.Add(Column.KeyNormalized)
                        End If
                    Next

                    For Each Column As SearchColumn In SearchColumnsDate
                        If Column.Active = True Then
                            .ActiveDateSearchColumns.Add(Column.KeyNormalized)
                        Else
                            .InActiveDateSearchColumns.Add(Column.KeyNormalized)
                        End If
                    Next
                End With

                ' The stored configuration is applied only if IsValid is True; otherwise the
                ' period combo is filled with the current StartDateRange and nothing else changes.
                Current = EventManager.Instance.MainBarConfiguration(Me)

                If Current.IsValid = True Then
                    'Set Search Options
                    Me.ToolboxOptionsControl.optSearchMethod.CheckedItem = Me.ToolboxOptionsControl.optSearchMethod.Items(Current.DefaultSearchOptions)

                    'Set Date Options
                    LoadPredefinedDateRanges(Current.DefaultDateRangePeriod)
                    ' VB evaluates this as (period = _notset) = False, that is "period is not
                    ' _notset". A stored _notset leaves StartDateRange and the date editors as
                    ' they are, while any other value is assigned through the property setter,
                    ' which overwrites both editors at once.
                    If Current.DefaultDateRangePeriod = Enums.StartDateRanges._notset = False Then
                        Me.StartDateRange = Current.DefaultDateRangePeriod
                    End If

                    'Set Active Columns
                    For Each strName As String In Current.ActiveTextSearchColumns
                        ' Names are matched on KeyNormalized. Stored names with no matching column
                        ' are ignored, columns named in neither list keep their current flag, and
                        ' because the inactive lists are applied after the active ones, a name
                        ' that appears in both ends up inactive.
                        For Each Column As SearchColumn In SearchColumnsText
                            If Column.KeyNormalized = strName Then
                                Column.Active = True
                            End If
                        Next
                    Next
                    For Each strName As String In Current.ActiveDateSearchColumns
                        For Each Column As SearchColumn In SearchColumnsDate
                            If Column.KeyNormalized = strName Then
                                Column.Active = True
                            End If
                        Next
                    Next
                    'Set InActive Columns
                    For Each strName As String In Current.InActiveTextSearchColumns
                        For Each Column As SearchColumn In SearchColumnsText
                            If Column.KeyNormalized = strName Then
                                Column.Active = False
                            End If
                        Next
                    Next
                    For Each strName As String In Current.InActiveDateSearchColumns
                        For Each Column As SearchColumn In SearchColumnsDate
                            If Column.KeyNormalized = strName Then
                                Column.Active = False
                            End If
                        Next
                    Next


                Else    'Config Not Available Or not Valid
                    ' With no usable configuration, the combo is still filled so that SaveConfig
                    ' can later read a selected item from it.
                    LoadPredefinedDateRanges(Me.StartDateRange)
                End If

            End If

        Catch ex As Exception

        Finally
            ConfigLoaded = True
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing if LoadConfig never took a snapshot. It resets the search method, the combo
    ''' selection and the column flags, but the date editors keep the values they have.
    ''' </summary>
    Private Sub ResetConfig()
        If ConfigBackup IsNot Nothing Then
            With ConfigBackup
                ToolboxOptionsControl.optSearchMethod.CheckedItem = ToolboxOptionsControl.optSearchMethod.Items(.DefaultSearchOptions)

                LoadPredefinedDateRanges(.DefaultDateRangePeriod)

                'Set Active Columns
                For Each strName As String In .ActiveTextSearchColumns
                    For Each Column As SearchColumn In SearchColumnsText
                        If Column.KeyNormalized = strName Then
                            Column.Active = True
                        End If
                    Next
                Next
                For Each strName As String In .ActiveDateSearchColumns
                    For Each Column As SearchColumn In SearchColumnsDate
                        If Column.KeyNormalized = strName Then
                            Column.Active = True
                        End If
                    Next
                Next
                'Set InActive Columns
                For Each strName As String In .InActiveTextSearchColumns
                    For Each Column As SearchColumn In SearchColumnsText
                        If Column.KeyNormalized = strName Then
                            Column.Active = False
                        End If
                    Next
                Next
                For Each strName As String In .InActiveDateSearchColumns
                    For Each Column As SearchColumn In SearchColumnsDate
                        If Column.KeyNormalized = strName Then
                            Column.Active = False
                        End If
                    Next
                Next

            End With
        End If
    End Sub
    ''' <summary>
    ''' Builds a new configuration from the current state, using the selected or default search
    ''' method, the period chosen in cboLastPeriod and each column's Active flag, and hands it to
    ''' EventManager. cboLastPeriod must have a selected item, which LoadPredefinedDateRanges
    ''' provides.
    ''' </summary>
    Private Sub SaveConfig()

        Dim Current As New IFormMainBarSearchConfiguration

        With Current
            .DefaultSearchOptions = Me.SelectedSearchOptions
            .DefaultDateRangePeriod = CType(ToolboxOptionsControl.cboLastPeriod.SelectedItem.DataValue, Enums.StartDateRanges)


            For Each Column As SearchColumn In SearchColumnsText
                If Column.Active = True Then
                    .ActiveTextSearchColumns.Add(Column.KeyNormalized)
                Else
                    .InActiveTextSearchColumns.Add(Column.KeyNormalized)
                End If
            Next

            For Each Column As SearchColumn In SearchColumnsDate
                If Column.Active = True Then
                    .ActiveDateSearchColumns.Add(Column.KeyNormalized)
                Else
                    .InActiveDateSearchColumns.Add(Column.KeyNormalized)
                End If
            Next
        End With
        EventManager.Instance.MainBarConfigurationSave(Me, Current)
    End Sub

    ''' <summary>
    ''' Clears and refills the combo on every call so repeated loads do not add duplicates. It
    ''' offers ten entries, _notset and nine periods, each with the enum value as data and its
    ''' description as text, then selects the given value.
    ''' </summary>
    Private Sub LoadPredefinedDateRanges(ByVal Selected As Enums.StartDateRanges)

        With ToolboxOptionsControl.cboLastPeriod
            .Items.Clear()
            .Items.Add(Enums.StartDateRanges._notset, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges._notset))

            .Items.Add(Enums.StartDateRanges.LastDay, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.LastDay))
            .Items.Add(Enums.StartDateRanges.Yesterday, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.Yesterday))
            .Items.Add(Enums.StartDateRanges.LastWeek, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.LastWeek))
            .Items.Add(Enums.StartDateRanges.LastMonth, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.LastMonth))
            .Items.Add(Enums.StartDateRanges.LastQuarter, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.LastQuarter))
            .Items.Add(Enums.StartDateRanges.LastSixMonths, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.LastSixMonths))
            .Items.Add(Enums.StartDateRanges.LastYear, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.LastYear))

            .Items.Add(Enums.StartDateRanges.ThisMonth, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.ThisMonth))
            .Items.Add(Enums.StartDateRanges.ThisYear, PropertyTranslate.UI.GetEnumDescription(Enums.StartDateRanges.ThisYear))

            .Value = Selected

        End With

    End Sub

#End Region

    ''' <summary>
    ''' Computes the right padding from the visible buttons and the width from the visible buttons
    ''' plus the editors. With both buttons and all three editors shown, the padding is 1+31+26+26 =
    ''' 84 and the width is (31+26+26+180+100+100)+2 = 465. The padding is 3 on the left to match
    ''' the left cap bitmap and 2 at the top and bottom. The Width set here overrides any width the
    ''' host set, each time a View setter runs.
    ''' </summary>
    Private Sub SetPadding()
        Dim PaddingRight As Integer = GetButtonSearchRectangle.Width
        Dim ActualWidth As Integer = 1
        ActualWidth = ActualWidth + GetButtonSearchRectangle.Width
        If ViewOptionsButton = True Then
            ActualWidth = ActualWidth + GetButtonOptionsRectangle.Width
            PaddingRight = PaddingRight + GetButtonOptionsRectangle.Width
        End If
        If ViewHistoryButton = True Then
            ActualWidth = ActualWidth + GetButtonHistoryRectangle.Width
            PaddingRight = PaddingRight + GetButtonHistoryRectangle.Width
        End If
        Me.Padding = New System.Windows.Forms.Padding(3, 2, ActualWidth, 2)

        If ViewSearch = True Then PaddingRight = PaddingRight + 180
        If ViewDateFrom = True Then PaddingRight = PaddingRight + 100
        If ViewDateTo = True Then PaddingRight = PaddingRight + 100

        Me.Width = PaddingRight + 2
    End Sub

    ''' <summary>
    ''' Shadowed only to hide it from the designer; SetPadding owns the value, and a padding set
    ''' from outside would be replaced on the next View change.
    ''' </summary>
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Padding() As System.Windows.Forms.Padding
        Get
            Return MyBase.Padding
        End Get
        Set(value As System.Windows.Forms.Padding)
            MyBase.Padding = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden from designer serialization so the editors this class creates are not also written
    ''' into the host form's designer code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Controls() As Control.ControlCollection
        Get
            Return MyBase.Controls
        End Get
    End Property
    ''' <summary>
    ''' Paints the left cap (3 px), then tiles the middle bitmap from x=3 up to Width-31, where the
    ''' search button starts, then the three buttons in their current state. At width 465 the middle
    ''' runs from 3 to 434 and the search button from 434 to 465.
    ''' </summary>
    Private Sub IFormSearchField_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        Using imgLeft As Bitmap = My.Resources.SF_left_normal
            e.Graphics.DrawImageUnscaled(imgLeft, New Rectangle(0, 0, 3, 28))
        End Using
        Using imgMiddle As Bitmap = My.Resources.SF_middle_normal
            Using Brush As New TextureBrush(imgMiddle)
                e.Graphics.FillRectangle(Brush, New Rectangle(3, 0, (Me.Width - 3) - 31, 28))
            End Using
        End Using


        'Button Search
        If IsPressedButtonSearch = True Then
            Using imgRight As Bitmap = My.Resources.SF_button_pressed
                e.Graphics.DrawImageUnscaled(imgRight, Me.GetButtonSearchRectangle)
            End Using
        Else
            If IsHoveredButtonSearch = True Then
                Using imgRight As Bitmap = My.Resources.SF_button_hover
                    e.Graphics.DrawImageUnscaled(imgRight, Me.GetButtonSearchRectangle)
                End Using
            Else
                Using imgRight As Bitmap = My.Resources.SF_button_normal
                    e.Graphics.DrawImageUnscaled(imgRight, Me.GetButtonSearchRectangle)
                End Using
            End If
        End If

        'Button Options
        If ViewOptionsButton = True Then
            If IsPressedButtonOptions Or IsOpenedButtonOptions Then
                Using imgCenterNormal As Bitmap = My.Resources.SF_button_mid_pressed
                    Using Brush As New TextureBrush(imgCenterNormal)
                        e.Graphics.FillRectangle(Brush, Me.GetButtonOptionsRectangle)
                    End Using
                End Using
            Else
                If IsHoveredButtonOptions = True Then
                    Using imgCenterNormal As Bitmap = My.Resources.SF_button_mid_hover
                        Using Brush As New TextureBrush(imgCenterNormal)
                            e.Graphics.FillRectangle(Brush, Me.GetButtonOptionsRectangle)
                        End Using
                    End Using
                Else
                    Using imgCenterNormal As Bitmap = My.Resources.SF_button_mid_normal
                        Using Brush As New TextureBrush(imgCenterNormal)
                            e.Graphics.FillRectangle(Brush, Me.GetButtonOptionsRectangle)
                        End Using
                    End Using
                End If
            End If
            Using oPen As New Pen(Color.FromArgb(200, 200, 200))
                ' A grey separator line at the left edge of the options button, inset one pixel at
                ' the top and bottom.
                e.Graphics.DrawLine(oPen, Me.GetButtonOptionsRectangle.Left, 1, Me.GetButtonOptionsRectangle.Left, Me.Height - 2)
            End Using
            Using Img As Bitmap = My.Resources.SF_button_Settings
                ' Draws the 16x16 icon 5 px in from the button's left edge and 6 px down, which
                ' centres it vertically in the 28 px bar.
                e.Graphics.DrawImage(Img, Me.GetButtonOptionsRectangle.Left + 5, 6, 16, 16)
            End Using
        End If

        'Button History
        If ViewHistoryButton = True Then
            If IsPressedButtonHistory Or IsOpenedButtonHistory Then
                Using imgCenterNormal As Bitmap = My.Resources.SF_button_mid_pressed
                    Using Brush As New TextureBrush(imgCenterNormal)
                        e.Graphics.FillRectangle(Brush, Me.GetButtonHistoryRectangle)
                    End Using
                End Using
            Else
                If IsHoveredButtonHistory = True Then
                    Using imgCenterNormal As Bitmap = My.Resources.SF_button_mid_hover
                        Using Brush As New TextureBrush(imgCenterNormal)
                            e.Graphics.FillRectangle(Brush, Me.GetButtonHistoryRectangle)
                        End Using
                    End Using
                Else
                    Using imgCenterNormal As Bitmap = My.Resources.SF_button_mid_normal
                        Using Brush As New TextureBrush(imgCenterNormal)
                            e.Graphics.FillRectangle(Brush, Me.GetButtonHistoryRectangle)
                        End Using
                    End Using
                End If
            End If
            Using oPen As New Pen(Color.FromArgb(200, 200, 200))
                e.Graphics.DrawLine(oPen, Me.GetButtonHistoryRectangle.Left, 1, Me.GetButtonHistoryRectangle.Left, Me.Height - 2)
            End Using
            Using Img As Bitmap = My.Resources.SF_button_History
                e.Graphics.DrawImageUnscaled(Img, Me.GetButtonHistoryRectangle.Left + 5, 6, 16, 16)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Keeps the history popup list as wide as the bar, because Ct opens it at the bar's
    ''' bottom-left corner.
    ''' </summary>
    Private Sub IFormPathNavigator_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Lst.Width = Me.Width
    End Sub


    ''' <summary>
    ''' The search button always takes the rightmost 31x28 pixels, whatever the View flags are.
    ''' </summary>
    Private Function GetButtonSearchRectangle() As Rectangle
        Dim Padding As Integer = 0
        GetButtonSearchRectangle = New Rectangle(Me.Width - 31, 0, 31, 28)
    End Function

    ''' <summary>
    ''' Always placed just left of the search button, at Width-31-26, even when the button is
    ''' hidden; Me_Click and Paint check ViewHistoryButton before acting on it.
    ''' </summary>
    Private Function GetButtonHistoryRectangle() As Rectangle
        Dim Padding As Integer = 0
        Padding = Padding + GetButtonSearchRectangle.Width
        GetButtonHistoryRectangle = New Rectangle(Me.Width - Padding - 26, 0, 26, 28)
    End Function
    ''' <summary>
    ''' Left of the history button when that button is shown, otherwise directly left of the search
    ''' button. At width 465 that is x=382 with history shown, or x=408 without it.
    ''' </summary>
    Private Function GetButtonOptionsRectangle() As Rectangle
        Dim Padding As Integer = 0
        Padding = Padding + GetButtonSearchRectangle.Width
        If ViewHistoryButton = True Then
            Padding = Padding + GetButtonHistoryRectangle.Width
        End If
        GetButtonOptionsRectangle = New Rectangle(Me.Width - Padding - 26, 0, 26, 28)
    End Function

    ''' <summary>
    ''' Raised only from RaiseSearchClick, between the history save and the history reload; the host
    ''' is expected to build its queries in this handler.
    ''' </summary>
    Public Event SearchClick()

    ''' <summary>
    ''' Each rectangle is tested on its own, so when the history button is hidden both the options
    ''' and history pressed flags are set, because the two rectangles then coincide; Paint draws
    ''' only the visible button.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If GetButtonSearchRectangle.Contains(e.Location) Then
            IsPressedButtonSearch = True
        Else
            IsPressedButtonSearch = False
        End If

        If GetButtonOptionsRectangle.Contains(e.Location) Then
            IsPressedButtonOptions = True
        Else
            IsPressedButtonOptions = False
        End If

        If GetButtonHistoryRectangle.Contains(e.Location) Then
            IsPressedButtonHistory = True
        Else
            IsPressedButtonHistory = False
        End If

        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Uses the current cursor position, and the three checks are not exclusive. The options popup
    ''' opens at the bar's bottom-left corner, one pixel up so it overlaps the bottom edge, and as
    ''' wide as the bar; the period menu opens under the history button.
    ''' </summary>
    Private Sub Me_Click(sender As Object, e As EventArgs) Handles Me.Click
        If GetButtonSearchRectangle.Contains(Me.PointToClient(MousePosition)) Then
            RaiseSearchClick()
        End If
        If GetButtonOptionsRectangle.Contains(Me.PointToClient(MousePosition)) And ViewOptionsButton = True Then
            Dim MenuLocation As New Point(0, Me.Height - 1)
            ToolboxOptionsControl.Width = Me.Width
            ToolboxOptions.Show(Me.PointToScreen(MenuLocation))
        End If
        If GetButtonHistoryRectangle.Contains(Me.PointToClient(MousePosition)) And ViewHistoryButton = True Then
            Dim MenuLocation As Point = Me.PointToScreen(New Point(GetButtonHistoryRectangle.Location.X, GetButtonHistoryRectangle.Location.Y + GetButtonHistoryRectangle.Height - 1))
            ITools.ShowPopup("HistoryOptions", Me, MenuLocation)
        End If
    End Sub

    ''' <summary>
    ''' Releasing the mouse anywhere clears all pressed flags; the action itself runs in Click.
    ''' </summary>
    Private Sub Me_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        IsPressedButtonSearch = False
        IsPressedButtonOptions = False
        IsPressedButtonHistory = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' MouseEnter and MouseMove apply the same hit tests, so the hover highlight is correct at once
    ''' even if the pointer enters straight onto a button.
    ''' </summary>
    Private Sub Me_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        If GetButtonSearchRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHoveredButtonSearch = True
        Else
            IsHoveredButtonSearch = False
        End If

        If GetButtonOptionsRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHoveredButtonOptions = True
        Else
            IsHoveredButtonOptions = False
        End If

        If GetButtonHistoryRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHoveredButtonHistory = True
        Else
            IsHoveredButtonHistory = False
        End If

        Me.Invalidate()
    End Sub

    Private Sub Me_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        IsHoveredButtonSearch = False
        IsHoveredButtonOptions = False
        IsHoveredButtonHistory = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Repaints the whole control on every mouse move over it.
    ''' </summary>
    Private Sub Me_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If GetButtonSearchRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHoveredButtonSearch = True
        Else
            IsHoveredButtonSearch = False
        End If

        If GetButtonOptionsRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHoveredButtonOptions = True
        Else
            IsHoveredButtonOptions = False
        End If

        If GetButtonHistoryRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHoveredButtonHistory = True
        Else
            IsHoveredButtonHistory = False
        End If

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Asc(KeyChar) is compared with Keys.Enter (13). Enter moves focus along the chain search,
    ''' From, To, skipping hidden editors, and only the last visible field starts the search.
    ''' </summary>
    Private Sub Field_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles FieldSearch.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If ViewDateFrom Then
                FieldDateFrom.Focus()
            ElseIf ViewDateTo Then
                FieldDateTo.Focus()
            Else
                RaiseSearchClick()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The panel itself never keeps focus; it passes it to the text field.
    ''' </summary>
    Private Sub IFormSearchField_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        FieldSearch.Focus()
    End Sub

    ''' <summary>
    ''' The clear button is shown only while there is text to clear.
    ''' </summary>
    Private Sub FieldSearch_TextChanged(sender As Object, e As EventArgs) Handles FieldSearch.TextChanged
        If FieldSearch.Text.Length > 0 Then
            FieldSearch.ButtonsRight("Clear").Visible = True
        Else
            FieldSearch.ButtonsRight("Clear").Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Clears the text and searches at once, so the results widen back to the unfiltered set;
    ''' DoEvents processes pending messages before the host's SearchClick handler runs.
    ''' </summary>
    Private Sub FieldSearch_EditorButtonClick(sender As Object, e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles FieldSearch.EditorButtonClick
        If e.Button.Key = "Clear" Then
            FieldSearch.Text = ""
            Application.DoEvents()
            RaiseSearchClick()
        End If
    End Sub

    ''' <summary>
    ''' Searches only when the To editor is hidden, otherwise it just moves focus; Refresh and
    ''' DoEvents let the editor finish handling the key before the search runs.
    ''' </summary>
    Private Sub FieldDateFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FieldDateFrom.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If ViewDateTo Then
                FieldDateTo.Focus()
            Else
                FieldDateFrom.Refresh()
                Application.DoEvents()
                RaiseSearchClick()
            End If

        End If
    End Sub

    ''' <summary>
    ''' To is the last field in the Enter chain, so Enter here always searches, after the editor has
    ''' been refreshed and pending messages processed.
    ''' </summary>
    Private Sub FieldDateTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FieldDateTo.KeyPress

        If Asc(e.KeyChar) = Keys.Enter Then
            FieldDateTo.Value = FieldDateTo.Value
            FieldDateTo.Refresh()
            Application.DoEvents()
            RaiseSearchClick()
        End If
    End Sub

    Private Sub ToolboxOptions_Opened(ByVal sender As Object, ByVal e As EventArgs) Handles ToolboxOptions.Opened
        IsOpenedButtonOptions = True
        Me.Invalidate()
    End Sub
    Private Sub ToolboxOptions_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles ToolboxOptions.Closed
        IsOpenedButtonOptions = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' HistoryOptions is the popup menu this class adds to ITools, so its drop-down and close-up
    ''' switch the history button between its opened and normal look.
    ''' </summary>
    Private Sub ITools_AfterToolDropdown(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles ITools.AfterToolDropdown
        IsOpenedButtonHistory = True
        Me.Invalidate()
    End Sub
    Private Sub ITools_AfterToolCloseup(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolDropdownEventArgs) Handles ITools.AfterToolCloseup
        IsOpenedButtonHistory = False
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' StartWith is the default method; a selected value of _notset means no choice has been made
    ''' yet.
    ''' </summary>
    Private iDefaultSearchOptions As SearchOptions = SearchOptions.StartWith
    Private iSelectedSearchOptions As SearchOptions = SearchOptions._notset
    Public Property DefaultSearchOptions As SearchOptions
        Get
            Return iDefaultSearchOptions
        End Get
        Set(value As SearchOptions)
            iDefaultSearchOptions = value
        End Set
    End Property
    ''' <summary>
    ''' The getter falls back to the default while nothing has been selected; for example, with
    ''' Selected still _notset and Default StartWith it returns StartWith.
    ''' </summary>
    Public Property SelectedSearchOptions As SearchOptions
        Get
            If iSelectedSearchOptions = SearchOptions._notset Then
                Return iDefaultSearchOptions
            Else
                Return iSelectedSearchOptions
            End If
        End Get
        Set(value As SearchOptions)
            iSelectedSearchOptions = value
        End Set
    End Property


    ''' <summary>
    ''' Registered text and date columns in the order they were added; they are Friend, so other
    ''' code in the assembly can read them and toggle Active.
    ''' </summary>
    Friend SearchColumnsText As New List(Of SearchColumn)
    Friend SearchColumnsDate As New List(Of SearchColumn)

    ''' <summary>
    ''' Columns added without a flag start active.
    ''' </summary>
    Public Sub AddSearchColumn(ByVal ColumnName As String, ByVal ColumnKey As String)
        AddSearchColumn(ColumnName, ColumnKey, True)
    End Sub
    ''' <summary>
    ''' A second column with a Key that is already registered is ignored, so the first registration
    ''' wins; the display Text is passed through TSaver.TranslateObject. Any exception is shown in a
    ''' message box.
    ''' </summary>
    Public Sub AddSearchColumn(ByVal ColumnName As String, ByVal ColumnKey As String, ByVal Checked As Boolean)
        Try
            For Each Column As SearchColumn In SearchColumnsText
                If Column.Key = ColumnKey Then Exit Sub
            Next
            Dim NewColumn As New SearchColumn
            With NewColumn
                .Key = ColumnKey
                .Text = TSaver.TranslateObject(ColumnName)
                .Active = Checked
            End With
            SearchColumnsText.Add(NewColumn)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub AddDateColumn(ByVal ColumnName As String, ByVal ColumnKey As String)
        AddDateColumn(ColumnName, ColumnKey, True)
    End Sub
    ''' <summary>
    ''' Same duplicate rule as AddSearchColumn, applied to the date list, but with no exception
    ''' handling.
    ''' </summary>
    Public Sub AddDateColumn(ByVal ColumnName As String, ByVal ColumnKey As String, ByVal Checked As Boolean)
        For Each Column As SearchColumn In SearchColumnsDate
            If Column.Key = ColumnKey Then Exit Sub
        Next
        Dim NewColumn As New SearchColumn
        With NewColumn
            .Key = ColumnKey
            .Text = TSaver.TranslateObject(ColumnName)
            .Active = Checked
        End With
        SearchColumnsDate.Add(NewColumn)
    End Sub

    ''' <summary>
    ''' The field initializer does not touch the editors, so they stay empty until StartDateRange is
    ''' assigned or LoadConfig applies a stored period.
    ''' </summary>
    Private iStartDateRange As Enums.StartDateRanges = Enums.StartDateRanges.LastDay
    ''' <summary>
    ''' Assigning the property immediately overwrites both date editors with the range computed from
    ''' the current time.
    ''' </summary>
    Public Property StartDateRange As Enums.StartDateRanges
        Set(value As Enums.StartDateRanges)
            iStartDateRange = value
            SetStartDateRange()
        End Set
        Get
            Return iStartDateRange
        End Get
    End Property

    Private Sub SetStartDateRange()
        SetStartDateRange(iStartDateRange)
    End Sub
    ''' <summary>
    ''' Sets From before To in every case. If From moves past the old To,
    ''' DateEditorFrom_ValueChanged first pulls To up to it, and the following assignment then sets
    ''' To. The stored values include the current time of day, but cSQLDat with BeginDay pads them
    ''' to 00:00:00 and 23:59:59, so only the date part reaches the query.
    ''' </summary>
    Private Sub SetStartDateRange(ByVal Range As Enums.StartDateRanges)
        Select Case Range
            Case Enums.StartDateRanges.LastDay
                FieldDateFrom.Value = Now()
                FieldDateTo.Value = Now()
            Case Enums.StartDateRanges.Yesterday
                FieldDateFrom.Value = Now.AddDays(-1)
                FieldDateTo.Value = Now.AddDays(-1)
            Case Enums.StartDateRanges.LastWeek
                FieldDateFrom.Value = Now.AddDays(-7)
                FieldDateTo.Value = Now
            Case Enums.StartDateRanges.LastMonth
                FieldDateFrom.Value = Now.AddMonths(-1)
                FieldDateTo.Value = Now
            Case Enums.StartDateRanges.LastQuarter
                FieldDateFrom.Value = Now.AddMonths(-3)
                FieldDateTo.Value = Now
            Case Enums.StartDateRanges.LastSixMonths
                FieldDateFrom.Value = Now.AddMonths(-6)
                FieldDateTo.Value = Now
            Case Enums.StartDateRanges.LastYear
                FieldDateFrom.Value = Now.AddYears(-1)
                FieldDateTo.Value = Now

            Case Enums.StartDateRanges.LastCompleteWeek

            Case Enums.StartDateRanges.LastCompleteMonth
                ' DateSerial with day 0 rolls back to the last day of the previous month. In month
                ' 3, for example, the range is day 1 of month 2 to the last day of month 2.
                FieldDateFrom.Value = DateAdd("m", -1, DateSerial(Now.Year, Now.Month, 1))
                FieldDateTo.Value = DateSerial(Now.Year, Now.Month, 0)
            Case Enums.StartDateRanges.LastCompleteQuarter

            Case Enums.StartDateRanges.LastCompleteSixMonths

            Case Enums.StartDateRanges.LastCompleteYear
                ' The whole of the previous calendar year.
                FieldDateFrom.Value = DateSerial(Now.Year - 1, 1, 1)
                FieldDateTo.Value = DateSerial(Now.Year - 1, 12, 31)

            Case Enums.StartDateRanges.ThisWeek
                Dim iIndex As Integer
                ' Maps DayOfWeek so that Monday gives 0 and Sunday gives 6, making the week start
                ' on Monday. Wednesday (3) goes back 2 days; Sunday (0) becomes 7, then 6 days
                ' back.
                iIndex = Now.DayOfWeek
                If iIndex < 1 Then iIndex = iIndex + 7
                iIndex = iIndex - 1
                Dim dStart As Date = Now.AddDays(-iIndex)
                FieldDateFrom.Value = dStart
                FieldDateTo.Value = Now

            Case Enums.StartDateRanges.ThisMonth
                FieldDateFrom.Value = DateSerial(Now.Year, Now.Month, 1)
                FieldDateTo.Value = Now
            Case Enums.StartDateRanges.ThisQuarter
                ' Start of the current quarter. In month 5, Int(4/3)*3+1 = 4, so the range starts
                ' on the first day of month 4; the half-year line below works the same way, for
                ' example month 8 gives Int(7/6)*6+1 = 7.
                FieldDateFrom.Value = DateSerial(Now.Year, Int((Now.Month - 1) / 3) * 3 + 1, 1)
                FieldDateTo.Value = Now
            Case Enums.StartDateRanges.ThisSixMonths
                FieldDateFrom.Value = DateSerial(Now.Year, Int((Now.Month - 1) / 6) * 6 + 1, 1)
                FieldDateTo.Value = Now
            Case Enums.StartDateRanges.ThisYear
                FieldDateFrom.Value = DateSerial(Now.Year, 1, 1)
                FieldDateTo.Value = Now
            Case Else

        End Select
    End Sub
    ''' <summary>
    ''' Returns an empty string when no text columns are registered or the search text is empty.
    ''' Otherwise it builds a LIKE pattern from the selected method and joins one condition per
    ''' active column with OR. For text ab with Contains and keys Name and t.Code, the result is
    ''' ([Name] like '%ab%' OR t.Code like '%ab%').
    ''' </summary>
    Public Function SQL_GetTextQry() As String
        If SearchColumnsText.Count = 0 Then Return ""
        If SearchText = "" Then Return ""
        Dim strQry As String = ""
        Dim strFind As String = ""

        Select Case SelectedSearchOptions
            Case SearchOptions.StartWith
                strFind = SearchText & "%"
            Case SearchOptions.Contains
                strFind = "%" & SearchText & "%"
            Case SearchOptions.EndsWith
                strFind = "%" & SearchText & ""
            Case SearchOptions.Exact
                strFind = SearchText & ""
        End Select
        ' Quotes are doubled after the wildcards are added, so O'Neil with StartWith becomes
        ' 'O''Neil%' in the SQL.
        strFind = strFind.Replace("'", "''")

        For Each Column As SearchColumn In SearchColumnsText
            If Column.Active = True Then
                ' A key that contains a dot is written as is, so a qualified name like t.Code
                ' still works; any other key is wrapped in square brackets.
                If Column.Key.Contains(".") Then
                    If strQry.Length = 0 Then
                        strQry = strQry & " " & Column.Key & " like '" & strFind & "'   "
                    Else
                        strQry = strQry & " OR " & Column.Key & " like '" & strFind & "'   "
                    End If
                Else
                    If strQry.Length = 0 Then
                        strQry = strQry & " [" & Column.Key & "] like '" & strFind & "'   "
                    Else
                        strQry = strQry & " OR [" & Column.Key & "] like '" & strFind & "'   "
                    End If
                End If

            End If
        Next

        ' If columns exist but none is active, the result is empty rather than an empty pair of
        ' parentheses.
        Return If(strQry.Length = 0, "", "(" & strQry & ")")
    End Function
    ''' <summary>
    ''' Wraps the original query as the derived table DTBL and filters it; when there is no filter,
    ''' the original query is returned unchanged.
    ''' </summary>
    Public Function SQL_GetTextQry(ByVal OrigQry As String) As String
        Dim strResult As String = SQL_GetTextQry()
        If strResult.Length = 0 Then
            Return OrigQry
        Else
            Return "SELECT * FROM (" & OrigQry & ") DTBL WHERE  " & strResult
        End If
    End Function
    ''' <summary>
    ''' Does not depend on the search text. Each active date column adds a range that uses only the
    ''' visible editors, From as &gt;= start of day and To as &lt;= end of day. With both editors
    ''' hidden no condition is added. The outer parentheses are added only when more than one date
    ''' column is registered, even if only one of them is active.
    ''' </summary>
    Public Function SQL_GetDateQry() As String
        If SearchColumnsDate.Count = 0 Then Return ""
        Dim strQry As String = ""
        For Each Column As SearchColumn In SearchColumnsDate
            If Column.Active = True Then
                If strQry.Length = 0 Then
                    If ViewDateFrom And ViewDateTo Then
                        strQry = strQry & " (" & Column.Key & " >= " & cSQLDat(FieldDateFrom.Value, True) & "  AND " & Column.Key & " <= " & cSQLDat(FieldDateTo.Value, False) & ") "
                    ElseIf ViewDateFrom And Not ViewDateTo Then
                        strQry = strQry & " (" & Column.Key & " >= " & cSQLDat(FieldDateFrom.Value, True) & ") "
                    ElseIf Not ViewDateFrom And ViewDateTo Then
                        strQry = strQry & " (" & Column.Key & " <= " & cSQLDat(FieldDateTo.Value, False) & ") "
                    End If
                Else
                    If ViewDateFrom And ViewDateTo Then
                        strQry = strQry & " OR (" & Column.Key & " >= " & cSQLDat(FieldDateFrom.Value, True) & "  AND " & Column.Key & " <= " & cSQLDat(FieldDateTo.Value, False) & ") "
                    ElseIf ViewDateFrom And Not ViewDateTo Then
                        strQry = strQry & " OR (" & Column.Key & " >= " & cSQLDat(FieldDateFrom.Value, True) & ") "
                    ElseIf Not ViewDateFrom And ViewDateTo Then
                        strQry = strQry & " OR (" & Column.Key & " <= " & cSQLDat(FieldDateTo.Value, False) & ") "
                    End If
                End If
            End If
        Next
        If SearchColumnsDate.Count > 1 And strQry.Length > 0 Then
            strQry = "(" & strQry & ")"
        End If
        Return strQry
    End Function
    ''' <summary>
    ''' Returns Null for Nothing, for the date with year 1, month 1 and day 1, and for any value
    ''' CDate cannot convert. The quoted colons in the format are literal characters, so the
    ''' culture's time separator is never used.
    ''' </summary>
    Public Shared Function cSQLDat(ByVal d As Object) As String
        Try
            If d Is Nothing Then Return "Null"
            If CDate(d).Year = 1 And CDate(d).Month = 1 And CDate(d).Day = 1 Then Return "Null"
            Return "'" & Format(CDate(d), "dd.MM.yyyy HH':'mm':'ss") & "'"
        Catch ex As Exception
            Return "Null"
        End Try
    End Function
    ''' <summary>
    ''' BeginDay True gives the first second of the day and False the last, so a From and To on the
    ''' same date cover the whole day. Any date in year 1 returns Null.
    ''' </summary>
    Public Shared Function cSQLDat(ByVal d As Object, ByVal BeginDay As Boolean) As String
        Try
            If d Is Nothing Then Return "Null"
            If CDate(d).Year = 1 Then Return "Null"
            If BeginDay = True Then
                Return "'" & Format(CDate(d), "dd.MM.yyyy 00':'00':'00") & "'"
            Else
                Return "'" & Format(CDate(d), "dd.MM.yyyy 23':'59':'59") & "'"
            End If
        Catch ex As Exception
            Return "Null"
        End Try
    End Function

    ''' <summary>
    ''' Same wrapping as the text overload, using the date condition.
    ''' </summary>
    Public Function SQL_GetDateQry(ByVal OrigQry As String) As String
        Dim strResult As String = SQL_GetDateQry()
        If strResult.Length = 0 Then
            Return OrigQry
        Else
            Return "SELECT * FROM (" & OrigQry & ") DTBL WHERE  " & strResult
        End If
    End Function

    ''' <summary>
    ''' Maps menu keys to ranges (Today to LastDay, LastHalfYear to LastSixMonths, FromStartOfMonth
    ''' to ThisMonth, and so on) through the overload that takes a parameter, so the StartDateRange
    ''' property keeps its previous value. Each choice searches at once.
    ''' </summary>
    Private Sub ITools_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ITools.ToolClick
        Select Case e.Tool.Key
            Case "DatePeriod_Today"
                SetStartDateRange(Enums.StartDateRanges.LastDay)
                RaiseSearchClick()
            Case "DatePeriod_Yesterday"
                SetStartDateRange(Enums.StartDateRanges.Yesterday)
                RaiseSearchClick()
            Case "DatePeriod_LastWeek"
                SetStartDateRange(Enums.StartDateRanges.LastWeek)
                RaiseSearchClick()
            Case "DatePeriod_LastMonth"
                SetStartDateRange(Enums.StartDateRanges.LastMonth)
                RaiseSearchClick()
            Case "DatePeriod_LastQuarter"
                SetStartDateRange(Enums.StartDateRanges.LastQuarter)
                RaiseSearchClick()
            Case "DatePeriod_LastHalfYear"
                SetStartDateRange(Enums.StartDateRanges.LastSixMonths)
                RaiseSearchClick()
            Case "DatePeriod_LastYear"
                SetStartDateRange(Enums.StartDateRanges.LastYear)
                RaiseSearchClick()
            Case "DatePeriod_FromStartOfMonth"
                SetStartDateRange(Enums.StartDateRanges.ThisMonth)
                RaiseSearchClick()
            Case "DatePeriod_FromStartOfYear"
                SetStartDateRange(Enums.StartDateRanges.ThisYear)
                RaiseSearchClick()
            Case Else
        End Select
    End Sub
    ''' <summary>
    ''' History is saved before the host searches and reloaded afterwards, so the reload can include
    ''' the text just searched.
    ''' </summary>
    Private Sub RaiseSearchClick()
        HistorySave()
        RaiseEvent SearchClick()
        HistoryLoad()
    End Sub

    ''' <summary>
    ''' Together with the next handler this keeps From on or before To: moving From past To drags To
    ''' along, and moving To before From drags From back.
    ''' </summary>
    Private Sub DateEditorFrom_ValueChanged(sender As System.Object, e As System.EventArgs) Handles FieldDateFrom.ValueChanged
        If FieldDateTo.Value < FieldDateFrom.Value Then
            FieldDateTo.Value = FieldDateFrom.Value
        End If
    End Sub
    Private Sub DateEditorTo_ValueChanged(sender As System.Object, e As System.EventArgs) Handles FieldDateTo.ValueChanged
        If FieldDateFrom.Value > FieldDateTo.Value Then
            FieldDateFrom.Value = FieldDateTo.Value
        End If
    End Sub

    ''' <summary>
    ''' Repaints the date editors when the enabled state changes.
    ''' </summary>
    Private Sub IFormMainBarToolbox_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        FieldDateFrom.Invalidate()
        FieldDateTo.Invalidate()
    End Sub

    ''' <summary>
    ''' Reassigns the placeholder and reloads history, so the relative-time labels in the list are
    ''' translated again.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        FieldSearch.NullText = TSaver.TranslateObject("Vyhledávání (Ctrl+F)")
        HistoryLoad()
    End Sub

    Private Sub FieldSearch_MouseDown(sender As Object, e As MouseEventArgs) Handles FieldSearch.MouseDown
    End Sub

    ''' <summary>
    ''' Closes the popup before putting the chosen text into the field and searching with it.
    ''' </summary>
    Private Sub Lst_ItemSelect(ByVal Item As IFormMainBarSearchHistoryItem) Handles Lst.ItemSelect
        Ct.Close()
        SearchText = Item.SearchText
        Application.DoEvents()
        RaiseSearchClick()
    End Sub

    ''' <summary>
    ''' Shadows the base property: it reports True whenever any of the three child editors has
    ''' focus, since the panel passes its own focus on to FieldSearch.
    ''' </summary>
    Public Shadows ReadOnly Property Focused As Boolean
        Get
            If FieldSearch.Focused Or FieldDateFrom.Focused Or FieldDateTo.Focused Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Shadowed to report False, because focus always moves to a child editor.
    ''' </summary>
    Public Shadows ReadOnly Property CanFocus As Boolean
        Get
            Return False
        End Get
    End Property


#Region "History"
    ''' <summary>
    ''' Empty search text is never added to history.
    ''' </summary>
    Private Sub HistorySave()
        If Me.SearchText.Length > 0 Then
            EventManager.Instance.HistorySave(Me, Me.SearchText)
        End If

    End Sub

    ''' <summary>
    ''' Skipped while the search field is hidden. Each call starts a new thread, so loads can
    ''' overlap; each one ends in SetHistory, which clears and refills the list, so the load that
    ''' finishes last decides the contents.
    ''' </summary>
    Private Sub HistoryLoad()
        If Not Me.iViewSearch Then Exit Sub
        Dim searchthread As New Threading.Thread(AddressOf HistoryLoadAsync)
        searchthread.Start()

    End Sub
    ''' <summary>
    ''' Runs on the worker thread; a failure while loading is reported in a message box and leaves
    ''' the list as it was.
    ''' </summary>
    Private Sub HistoryLoadAsync()
        Try
            Dim History As List(Of IFormMainBarSearchHistoryItem) = EventManager.Instance.HistoryLoad(Me)
            SetHistory(History)
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        End Try
    End Sub
    Delegate Sub SetHistory_CallBack(ByVal History As List(Of IFormMainBarSearchHistoryItem))
    ''' <summary>
    ''' Rebuilds the list from scratch with the list's updates suspended. Each entry's key is the
    ''' item ID, its value is the search text, its Tag is the source item, and its "Datum" subitem
    ''' holds a label for how long ago the search was made.
    ''' </summary>
    Private Sub SetHistory(ByVal History As List(Of IFormMainBarSearchHistoryItem))
        ' The popup list has no window until it is first shown, so the call is handed over
        ' through this control, which sits on the form.
        If Me.InvokeRequired Then
            Dim d As New SetHistory_CallBack(AddressOf SetHistory)
            Me.Invoke(d, New Object() {History})
        Else
            Try

                'Update - Add
                Lst.IListView1.BeginUpdate()
                Lst.IListView1.Items.Clear()
                For Each Item As IFormMainBarSearchHistoryItem In History
                    Dim x As Infragistics.Win.UltraWinListView.UltraListViewItem
                    x = Lst.IListView1.Items.Add(Item.ID.ToString)
                    x.Value = Item.SearchText


                    'Update SubItem
                    Dim dblMinutes As Double = New TimeSpan(Now.Ticks - Item.DateOfSearch.Ticks).TotalMinutes
                    If dblMinutes < 1 Then
                        x.SubItems("Datum").Value = TSaver.TranslateObject("Před chvílí")
                    ElseIf dblMinutes < 30 Then
                        x.SubItems("Datum").Value = TSaver.TranslateObject("Poslední půlhodina")
                    ElseIf dblMinutes < 60 Then
                        x.SubItems("Datum").Value = TSaver.TranslateObject("Poslední hodina")
                    ElseIf dblMinutes < 1400 Then
                        x.SubItems("Datum").Value = TSaver.TranslateObject("Poslední den")
                    ElseIf dblMinutes > 14000 Then
                        x.SubItems("Datum").Value = TSaver.TranslateObject("Nedávno")
                    Else
                        x.SubItems("Datum").Value = Format(Item.DateOfSearch, "dd.MM.yyyy HH:mm")
                    End If

                    x.Tag = Item

                Next
            Catch ex As Exception
                MsgBox(ex, MsgBoxStyle.Exclamation)
            Finally
                ' Always ends the update, then selects and activates the first entry when there is
                ' one, so keyboard navigation in the popup starts at the top.
                Lst.IListView1.EndUpdate()

                Lst.IListView1.SelectedItems.Clear()
                Lst.IListView1.ResetActiveItem()
                If Lst.IListView1.Items.Count > 0 Then
                    Lst.IListView1.SelectedItems.Add(Lst.IListView1.Items(0))
                    Lst.IListView1.Items(0).Activate()
                End If

                Lst.IListView1.Refresh()

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The Down arrow opens the history popup under the bar, at the same position the options popup
    ''' uses.
    ''' </summary>
    Private Sub FieldSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles FieldSearch.KeyDown
        If e.KeyCode = Keys.Down Then
            Dim MenuLocation As New Point(0, Me.Height - 1)
            Ct.Show(Me.PointToScreen(MenuLocation))
        End If
    End Sub
#End Region


    ''' <summary>
    ''' A search column: Key is inserted into the SQL as is, KeyNormalized identifies the column in
    ''' stored configuration, Text is the translated caption, and Active decides whether the column
    ''' takes part in the query.
    ''' </summary>
    Friend Class SearchColumn
        Public Sub New()

        End Sub

        Public Property Key As String = ""
        Public ReadOnly Property KeyNormalized As String
            Get
                If Trim(Key).Length > 0 Then
                    Dim strResult As String = Replace(Key, " ", "")
                    ' Removes spaces, decomposes accented letters so the combining marks are
                    ' dropped by the regex, and keeps only ASCII letters, digits and spaces. For
                    ' example, t.Name becomes tName, so the keys t.Name and tName share a
                    ' normalized key.
                    strResult = System.Text.RegularExpressions.Regex.Replace(strResult.ToString.Normalize(System.Text.NormalizationForm.FormD), "[^A-Za-z 0-9]*", String.Empty).Trim()
                    Return strResult
                End If
                Return ""
            End Get
        End Property
        Public Property Text As String = ""
        Public Property Active As Boolean = True

        Public ReadOnly Property ToolKey() As String
            Get
                Return "SCOL_" & Key
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Empties the snapshot lists when the control is disposed; the other Disposed handler disposes
    ''' the child controls.
    ''' </summary>
    Private Sub IFormMainBarToolbox_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

        If ConfigBackup IsNot Nothing Then
            ConfigBackup.ActiveDateSearchColumns.Clear()
            ConfigBackup.ActiveTextSearchColumns.Clear()
            ConfigBackup.InActiveDateSearchColumns.Clear()
            ConfigBackup.InActiveTextSearchColumns.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Loads the configuration the first time the options popup opens, covering the case where
    ''' LoadConfig exited early because the bar was not yet visible.
    ''' </summary>
    Private Sub ToolboxOptions_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ToolboxOptions.Opening
        If ConfigLoaded = False Then LoadConfig()
    End Sub
End Class
