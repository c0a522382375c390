' Extends the UltraGrid with runtime translation of column headers, a small set of events (edit,
' selection change, delete, add, clear filters) raised from mouse and keyboard input, an overlay
' info panel shown when no rows are visible, footer summaries, clipboard shortcuts and helpers
' that read ID values from rows. Header captions are translated under keys of the form
' "b<bandIndex>gCol_<columnKey>", and the first caption seen for each key is kept as the source
' text. Binding data and changing filters both route through ResetInfoPanel, which decides whether
' the panel covers the grid. IsSuspended and DisableSelectionEvent gate most event raising.
' Summaries registered through SummariesAdd are rebuilt on band 0 each time the layout is
' initialized.
Option Explicit On
Imports Core.UI.Culture
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Public Class IGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid
    Implements ITranslatable

    'Culture Support
    Public Property AutoTranslate As Boolean = True
    ''' <summary>
    ''' Maps a translation key to the caption its header had when the key was first seen. For band 0
    ''' and column "Price" the key is "b0gCol_Price". Because only the first value is stored, every
    ''' later translation starts from the original text and never from an already translated
    ''' caption.
    ''' </summary>
    Private OriginValues As New SortedList(Of String, String)
    ''' <summary>
    ''' Shadows the base property, so only code that holds an IGrid-typed reference reaches this
    ''' setter. Assignments made after disposal are ignored.
    ''' </summary>
    Public Shadows Property DataSource() As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal value As Object)
            If Not Me.IsDisposed Then
                MyBase.DataSource = value

                ' A new source changes the row counts, so the panel is re-evaluated right after
                ' binding; False makes it set visibility directly, which assumes the caller is on
                ' the UI thread.
                Me.ResetInfoPanel(False)
            End If
        End Set
    End Property
    'Culture Support
    Private Sub DisposeTranslation(sender As Object, e As EventArgs) Handles Me.Disposed
        OriginValues.Clear()
    End Sub
    ''' <summary>
    ''' Walks every band and column and replaces each caption with the text TSaver.LoadObject
    ''' returns for its key, passing the stored original as the fallback. Nothing happens in design
    ''' mode or when AutoTranslate is off. Any exception is swallowed, so a failure part-way leaves
    ''' some headers translated and others not.
    ''' </summary>
    Private Sub ITranslatable_Translate() Implements ITranslatable.Translate

        Try
            If Not DesignMode And AutoTranslate Then
                For Each ugb As UltraGridBand In Me.DisplayLayout.Bands
                    For Each ugc As UltraGridColumn In ugb.Columns
                        ' Columns with an empty key are skipped, because they would all share the
                        ' key "b<index>gCol_" and overwrite one another's original caption.
                        If ugc.Key.Length > 0 Then
                            Dim translN As String = "b" & ugb.Index & "gCol_" + ugc.Key
                            If Not OriginValues.ContainsKey(translN) Then OriginValues.Add(translN, ugc.Header.Caption)
                            ugc.Header.Caption = TSaver.LoadObject(Me, translN, OriginValues.Item(translN))
                        End If
                    Next
                Next
                ' The fixed prompt text goes through TSaver.TranslateObject and is then padded
                ' with two spaces on each side.
                Me.DisplayLayout.GroupByBox.Prompt = "  " & TSaver.TranslateObject("Sem přetáhněte záhlaví sloupců podle kterých chcete data seskupit") & "  "

            End If
        Catch ex As Exception
        End Try
    End Sub
    'Culture Support
    Private Sub IGrid_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles Me.PropertyChanged
        ' Runs for every property change on the grid but acts only when the change description
        ' names a column header caption. This means captions set by code after the initial
        ' translation are translated as well.
        Try
            If e.ChangeInfo.ToString.Contains("ColumnHeader.Caption") Then
                Dim Header As ColumnHeader = e.ChangeInfo.FindSource(GetType(ColumnHeader))
                If Header IsNot Nothing Then
                    If DesignMode = False Then
                        If Not AutoTranslate Then Exit Sub
                        ' The four display modes replace the caption with the loaded translation.
                        ' _WriteUntranslated only records the original caption through
                        ' TSaver.SaveObject and leaves the header as it is. Any other mode does
                        ' nothing.
                        Select Case TSaver.EnableTranslationMode
                            Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                                If Header.Column.Key.Length > 0 Then
                                    Dim translN As String = "b" & Header.Band.Index & "gCol_" + Header.Column.Key
                                    If Not OriginValues.ContainsKey(translN) Then OriginValues.Add(translN, Header.Caption)
                                    Header.Caption = TSaver.LoadObject(Me, translN, OriginValues.Item(translN))
                                End If
                            Case TSaver.TranslatorMode._WriteUntranslated
                                If Header.Column.Key.Length > 0 Then
                                    Dim translN As String = "b" & Header.Band.Index & "gCol_" + Header.Column.Key
                                    If Not OriginValues.ContainsKey(translN) Then OriginValues.Add(translN, Header.Caption)
                                    TSaver.SaveObject(Me, translN, OriginValues.Item(translN))
                                    Exit Sub
                                End If
                        End Select
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Despite its name this handles MouseClick. A Ctrl+left click on a column header in
    ''' _TranslateOnDemand mode opens frmTranslator for that header's key and current caption. After
    ''' OK, the caption is reloaded for TSaver.ActiveLanguage. Errors are shown in a message box
    ''' rather than propagated.
    ''' </summary>
    Private Sub IExplorerBar_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        Try
            If Me.DisplayLayout.UIElement.ElementFromPoint(e.Location) IsNot Nothing Then
                If Me.DisplayLayout.UIElement.ElementFromPoint(e.Location).Parent IsNot Nothing Then
                    ' The element directly under the pointer is the caption or text part of the
                    ' header, so the header itself is found as its parent.
                    If TypeOf Me.DisplayLayout.UIElement.ElementFromPoint(e.Location).Parent Is HeaderUIElement Then
                        Dim UI As HeaderUIElement = Me.DisplayLayout.UIElement.ElementFromPoint(e.Location).Parent
                        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
                            If AutoTranslate Then
                                ' ModifierKeys must equal Keys.Control exactly, so Ctrl+Shift or
                                ' Ctrl+Alt clicks do not open the translator.
                                If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                                    Dim TranslN As String = "b" & UI.Header.Band.Index & "gCol_" + UI.Header.Column.Key
                                    Dim TranslF As New frmTranslator(Me, TranslN, UI.Header.Caption)
                                    If TranslF.ShowDialog = Windows.Forms.DialogResult.OK Then
                                        UI.Header.Caption = TSaver.LoadObjectOnDemand(Me, TranslN, UI.Header.Caption, TSaver.ActiveLanguage, True)
                                    End If
                                    TranslF.Dispose()
                                End If
                            Else
                                If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then MsgBox("Dynamic control. Can't be translated outside a code.")
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Me_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' A disabled control receives no mouse clicks. In on-demand mode every layout pass
        ' therefore re-enables the grid, so that the Ctrl+click above can still reach its headers.
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Simplified events for the hosting form: OnEdit is raised on double click or Enter,
    ''' OnSelectionChange on selection, key and mouse activity, OnDelete on the Delete key and
    ''' OnAddClick from the info panel.
    ''' </summary>
    Public Event OnEdit()
    Public Event OnSelectionChange()
    Public Event OnDelete()
    Public Event OnClearFilters()
    Public Event OnAddClick()
    Protected PagesBefore As Integer = 1
    ''' <summary>
    ''' Read by iPageQry and by the Ctrl+Shift+Space copy, where a non-empty value wins over
    ''' iQryLevel1.
    ''' </summary>
    Protected PageQry As String = ""

    Private SuspendEdit As Boolean = False
    ''' <summary>
    ''' While True, OnEdit, OnSelectionChange and the panel's clear-filters action are not raised or
    ''' run. OnDelete is not affected.
    ''' </summary>
    Public Property IsSuspended As Boolean = False
    ''' <summary>
    ''' Blocks only the AfterSelectChange path, the panel's clear-filters action and filter-change
    ''' refreshes. Selection events raised from key and mouse handlers ignore it.
    ''' </summary>
    Public DisableSelectionEvent As Boolean = False
    Public Property HoldSelection As Boolean = False

    ''' <summary>
    ''' Query texts that are only stored and copied to the clipboard. Both default to empty, so the
    ''' copy code can test their length.
    ''' </summary>
    Private internalQryLevel1 As String = ""
    Private internalQryLevel2 As String = ""

    Public Property iQryLevel1 As String
        Get
            Return internalQryLevel1
        End Get
        Set(value As String)
            internalQryLevel1 = value
        End Set
    End Property

    Public Property iQryLevel2 As String
        Get
            Return internalQryLevel2
        End Get
        Set(value As String)
            internalQryLevel2 = value
        End Set
    End Property
    Public ReadOnly Property iPageQry As String
        Get
            Return PageQry
        End Get
    End Property
    ''' <summary>
    ''' Re-entrancy guard shared by the double-click and Enter handlers. While an OnEdit handler is
    ''' still running (for example one showing a modal dialog), a second double click or Enter does
    ''' not raise OnEdit again.
    ''' </summary>
    Private IsEditRaise As Boolean = False
    'Doubleclick
    Private Sub IxleZaGrid_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        ' OnEdit is raised only when the element the mouse last entered is a row or lies inside
        ' one, and at least one row is selected. Double clicks on headers, scrollbars or empty
        ' space are ignored.
        If Me.IsDisposed Then Exit Sub
        Try
            If Not IsEditRaise Then
                Dim UG As Infragistics.Win.UltraWinGrid.UltraGrid = sender
                If UG Is Nothing Then Exit Sub
                Dim UI As Infragistics.Win.UIElement = UG.DisplayLayout.UIElement.LastElementEntered

                If UI Is Nothing Then Exit Sub
                Dim rui As Infragistics.Win.UltraWinGrid.RowUIElement
                If TypeOf UI Is Infragistics.Win.UltraWinGrid.RowUIElement Then
                    rui = UI
                    If rui Is Nothing Then Exit Sub
                Else
                    rui = UI.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.RowUIElement))
                    If rui Is Nothing Then Exit Sub
                End If
                IsEditRaise = True
                If Selected.Rows.Count > 0 Then
                    If Not IsSuspended Then
                        SuspendEdit = True
                        If Not Me.IsDisposed Then RaiseEvent OnEdit()
                        SuspendEdit = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' The Finally block still resets both flags before the exception leaves, so later
            ' edits are not blocked.
            Throw ex
        Finally
            SuspendEdit = False
            IsEditRaise = False
        End Try
    End Sub

    'Selection
    Private Sub IxleZaGrid_AfterSelectChange(sender As Object, e As AfterSelectChangeEventArgs) Handles Me.AfterSelectChange
        If IsSuspended = False And DisableSelectionEvent = False And Me.IsDisposed = False Then
            RaiseEvent OnSelectionChange()
        End If
    End Sub

    'Enter pressed
    Private Sub IxleZaGrid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Me.IsDisposed Then Exit Sub
        ' Character 13 is Enter. It raises OnEdit only when a row is selected and no edit is
        ' already in progress.
        If Asc(e.KeyChar) = 13 Then
            If Not IsEditRaise Then
                If Selected.Rows.Count > 0 Then

                    Try
                        IsEditRaise = True
                        If IsSuspended = False And Me.IsDisposed = False Then RaiseEvent OnEdit()
                    Catch ex As Exception
                        Throw ex
                    Finally
                        IsEditRaise = False
                    End Try
                End If
            End If
        End If
    End Sub

    'Key down
    Private Sub IxleZaGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Delete is suppressed so the grid does not act on the key itself, and OnDelete is raised
        ' even while IsSuspended is True. After that, every key raises OnSelectionChange when the
        ' grid is not suspended, so listeners re-read a selection that keyboard navigation may
        ' have moved.
        If Me.IsDisposed Then Exit Sub
        If e.KeyData = Keys.Delete Then
            e.SuppressKeyPress = True
            If Not Me.IsDisposed Then RaiseEvent OnDelete()
        End If
        If (IsSuspended = False And Me.IsDisposed = False) Then RaiseEvent OnSelectionChange()
        'Underneath is CTRL_A
        If e.Control = True And e.Alt = False Then
            Select Case e.KeyCode
                Case Keys.A
                    Try
                        ' Grid events are switched off while rows are added, so selecting many
                        ' rows does not fire AfterSelectChange repeatedly. The Finally block
                        ' always turns them back on, and one OnSelectionChange follows.
                        Me.EventManager.AllEventsEnabled = False
                        Dim List As New List(Of UltraGridRow)
                        ' Only data rows that pass the current filters and are not hidden are
                        ' selected; group-by rows are excluded.
                        For Each r As UltraGridRow In Me.Rows.GetFilteredInNonGroupByRows
                            If Not r.Hidden Then List.Add(r)
                        Next
                        Me.Selected.Rows.AddRange(List.ToArray, False, True)
                    Catch
                    Finally
                        Me.EventManager.AllEventsEnabled = True
                    End Try
                    If Me.IsDisposed = False Then RaiseEvent OnSelectionChange()
                Case Else
            End Select

            'underneath is CTRL_SHIFT_T
            If e.Shift = True Then
                ' Ctrl+Shift+T only toggles grid events off and back on and then raises
                ' OnSelectionChange.
                Select Case e.KeyCode
                    Case Keys.T
                        Try
                            Me.EventManager.AllEventsEnabled = False
                        Catch
                        Finally
                            Me.EventManager.AllEventsEnabled = True
                        End Try
                        If Me.IsDisposed = False Then RaiseEvent OnSelectionChange()
                    Case Else
                End Select
            End If
        Else
            If (IsSuspended = False And Me.IsDisposed = False) Then RaiseEvent OnSelectionChange()
        End If


        'CTRL SPACE Summary Preview
        If e.Control = True And e.Shift = False And e.Alt = False Then
            ' Ctrl+Space opens IxlezaGridSummary modally for this grid and disposes it on close.
            ' The key is suppressed so the space is not typed into a cell. Because Shift must be
            ' up here, Ctrl+Shift+Space reaches only the branch below.
            If e.KeyCode = Keys.Space Then
                e.SuppressKeyPress = True
                Dim SumFill As New IxlezaGridSummary(Me)
                SumFill.ShowDialog()
                SumFill.Dispose()
            End If
        End If
        'copy Sql to clipBoard
        If e.Control = True And e.Shift = True And e.Alt = False Then
            If e.KeyCode = Keys.Space Then
                ' PageQry takes precedence over iQryLevel1 when it is non-empty. Level 2 is
                ' appended, with both headers, only when it is non-empty. With PageQry "",
                ' iQryLevel1 "Q1" and iQryLevel2 "", the clipboard gets just "Q1". If every
                ' query is empty the text is empty and nothing is copied.
                Dim xout As String = If(PageQry.Length > 0, PageQry, iQryLevel1)
                If iQryLevel2.Length > 0 Then
                    xout = " ---------- Query Level 1 ---------- " + vbNewLine + xout + vbNewLine + vbNewLine + " ---------- Query Level 2 ---------- " + vbNewLine + iQryLevel2
                End If
                If xout.Length > 0 Then My.Computer.Clipboard.SetText(xout)
            End If
        End If
    End Sub

    'key UP
    Private Sub IxleZaGrid_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            If Me.IsDisposed Then Exit Sub
            ' Raising again on key release lets listeners see the selection after the grid has
            ' processed the key.
            If IsSuspended = False And Me.IsDisposed = False Then RaiseEvent OnSelectionChange()
        Catch
        End Try
    End Sub

    'Mousedown MultiselectFix
    Private Sub IxleZaGrid_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' OnSelectionChange is raised only when the pointer last entered a row or an element
        ' inside one. Any exception is swallowed.
        Try
            If Me.IsDisposed Then Exit Sub
            Dim UG As Infragistics.Win.UltraWinGrid.UltraGrid = sender
            Dim UI As Infragistics.Win.UIElement = UG.DisplayLayout.UIElement.LastElementEntered
            Dim rui As Infragistics.Win.UltraWinGrid.RowUIElement
            If TypeOf UI Is Infragistics.Win.UltraWinGrid.RowUIElement Then
                rui = UI
            Else
                rui = UI.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.RowUIElement))
                If rui Is Nothing Then Exit Sub
            End If

            If IsSuspended = False Then RaiseEvent OnSelectionChange()
        Catch
        End Try
    End Sub

    'MouseUp MultiselectFix
    Private Sub IxleZaGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        ' Same row test as on mouse down, repeated after the button is released, so a drag that
        ' extends a multi-row selection is reported once it ends.
        Try
            If Me.IsDisposed Then Exit Sub
            Dim UG As Infragistics.Win.UltraWinGrid.UltraGrid = sender
            If UG IsNot Nothing Then
                Dim UI As Infragistics.Win.UIElement = UG.DisplayLayout.UIElement.LastElementEntered
                If UI IsNot Nothing Then
                    Dim rui As Infragistics.Win.UltraWinGrid.RowUIElement

                    If TypeOf UI Is Infragistics.Win.UltraWinGrid.RowUIElement Then
                        rui = UI
                        If rui Is Nothing Then Exit Sub
                    Else
                        rui = UI.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.RowUIElement))
                        If rui Is Nothing Then Exit Sub
                    End If
                    If IsSuspended = False Then RaiseEvent OnSelectionChange()
                End If
            End If
        Catch
        End Try
    End Sub


    Public Property NoItemsLabel As String
        Get
            Return InfoPanel.NoItemsLabel
        End Get
        Set(value As String)
            InfoPanel.NoItemsLabel = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses among three states. With no rows, the panel is shown without a clear-filters button.
    ''' When rows exist but filters hide all of them (10 rows, FilteredInRowCount 0), it is shown
    ''' with the button. When any row is visible, it is hidden. ThreadSafe routes only the
    ''' visibility change through SetControlVisible; ViewClearFiltersButton is always set directly.
    ''' Exceptions are swallowed.
    ''' </summary>
    Public Sub ResetInfoPanel(ThreadSafe As Boolean)
        If InfoPanel IsNot Nothing Then
            Try
                If Me.Rows.Count = 0 Then
                    InfoPanel.ViewClearFiltersButton = False
                    If ThreadSafe = False Then
                        InfoPanel.Visible = True
                    Else
                        SetControlVisible(InfoPanel, True)
                    End If
                Else
                    If Me.Rows.FilteredInRowCount = 0 Then
                        InfoPanel.ViewClearFiltersButton = True
                        If ThreadSafe = False Then
                            InfoPanel.Visible = True
                        Else
                            SetControlVisible(InfoPanel, True)
                        End If
                    Else
                        InfoPanel.ViewClearFiltersButton = True
                        If ThreadSafe = False Then
                            InfoPanel.Visible = False
                        Else
                            SetControlVisible(InfoPanel, False)
                        End If


                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Forwards the panel's add button to the grid's own OnAddClick event.
    ''' </summary>
    Private Sub InfoPanel_OnAddClick() Handles InfoPanel.OnAddClick
        RaiseEvent OnAddClick()
    End Sub
    ''' <summary>
    ''' Runs when this grid raises its own OnClearFilters event and refreshes the header highlights
    ''' and the panel.
    ''' </summary>
    Private Sub IxleZaGrid_OnClearFilters() Handles Me.OnClearFilters
        ShowFilteredHeaders()
        Me.ResetInfoPanel(False)
    End Sub
    Private Sub InfoPanel_OnClearFilters() Handles InfoPanel.OnClearFilters
        If IsSuspended = False And DisableSelectionEvent = False And Me.IsDisposed = False Then
            ' Filters are cleared on every band, but ShowFilteredHeaders then recolours band 0
            ' only.
            For Each Band As UltraGridBand In Me.DisplayLayout.Bands
                Band.ColumnFilters.ClearAllFilters()
            Next
            Me.ResetInfoPanel(False)
            ShowFilteredHeaders()
        End If
    End Sub

    Public Property ViewAddButton As Boolean
        Get
            Return InfoPanel.ViewAddButton
        End Get
        Set(value As Boolean)
            InfoPanel.ViewAddButton = value
        End Set
    End Property

    Public Property AddButtonText As String
        Get
            Return InfoPanel.AddButtonText
        End Get
        Set(value As String)
            InfoPanel.AddButtonText = value
        End Set
    End Property

    Private Sub IxleZaGrid_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.IsDisposed Then Exit Sub
        ' Keeps the panel at the origin and the same size as the grid, so it covers the whole
        ' control.
        InfoPanel.Location = New Point(0, 0)
        InfoPanel.Size = Me.Size
    End Sub

    Private Sub IxleZaGrid_AfterRowFilterChanged(sender As Object, e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles Me.AfterRowFilterChanged
        If IsSuspended = False And DisableSelectionEvent = False And Me.IsDisposed = False Then
            ' After the user changes a filter, the panel may need to appear (every row filtered
            ' out) or disappear, and header colours must follow the new filters.
            Me.ResetInfoPanel(False)
            ShowFilteredHeaders()

        End If
    End Sub
    'Filter Header Highlight
    Public Sub ShowFilteredHeaders()
        ' Rebuilt on each call: a column of band 0 counts as filtered when its ColumnFilter has at
        ' least one condition. The key is added once even if several filters refer to it.
        Dim FilteredFields As New List(Of String)
        Try
            For Each ColumnFilter As ColumnFilter In DisplayLayout.Bands(0).ColumnFilters

                If ColumnFilter.FilterConditions.Count > 0 Then
                    If Not FilteredFields.Contains(ColumnFilter.Column.Key) Then
                        FilteredFields.Add(ColumnFilter.Column.Key)
                    End If
                End If
            Next
            ' Every header in band 0 is rewritten, either to the highlight colours or to the
            ' default set, so any other header appearance given to these three properties is
            ' overwritten. Exceptions are rethrown to the caller.
            For Each Column As UltraGridColumn In DisplayLayout.Bands(0).Columns
                If FilteredFields.Contains(Column.Key) Then
                    Column.Header.Appearance.BorderColor = Color.FromArgb(255, 177, 22)
                    Column.Header.Appearance.BackColor = Color.FromArgb(255, 230, 181)
                    Column.Header.Appearance.BackColor2 = Color.FromArgb(255, 207, 113)
                Else
                    Column.Header.Appearance.BorderColor = Color.FromArgb(195, 195, 195)
                    Column.Header.Appearance.BackColor = Color.FromArgb(255, 255, 255)
                    Column.Header.Appearance.BackColor2 = Color.FromArgb(225, 225, 225)
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            FilteredFields.Clear()
        End Try
    End Sub


    'Thread Safe Control Enable and Visible
    Public Delegate Sub SetControlEnabled_CallBack(ByVal Control As Control, ByVal Enabled As Boolean)
    ''' <summary>
    ''' Called from a worker thread, Invoke runs this same method synchronously on the control's
    ''' thread, where InvokeRequired is False and the property is set. The caller blocks until that
    ''' finishes.
    ''' </summary>
    Protected Sub SetControlEnabled(ByVal Control As Control, ByVal Enabled As Boolean)
        If Control.InvokeRequired Then
            Dim d As New SetControlEnabled_CallBack(AddressOf SetControlEnabled)
            Control.Invoke(d, New Object() {Control, Enabled})
        Else
            Control.Enabled = Enabled
        End If
    End Sub

    Public Delegate Sub SetControlVisible_CallBack(ByVal Control As Control, ByVal Visible As Boolean)
    ''' <summary>
    ''' Same marshalling pattern as SetControlEnabled; ResetInfoPanel uses it when called with
    ''' ThreadSafe True.
    ''' </summary>
    Protected Sub SetControlVisible(ByVal Control As Control, ByVal Visible As Boolean)
        If Control.InvokeRequired Then
            Dim d As New SetControlVisible_CallBack(AddressOf SetControlVisible)
            Control.Invoke(d, New Object() {Control, Visible})
        Else
            Control.Visible = Visible
        End If
    End Sub
    ''' <summary>
    ''' Created together with the grid and declared WithEvents, so the Handles InfoPanel clauses
    ''' above receive its add and clear-filters events. The constructor adds it as a child control.
    ''' </summary>
    Public WithEvents InfoPanel As New IxleZaGridInfo
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        InfoPanel.Dispose()
    End Sub
    Public Property InfoPanelBackColor As Color
        Get
            Return InfoPanel.BackColor
        End Get
        Set(value As Color)
            InfoPanel.BackColor = value
        End Set
    End Property

    Public Property InfoPanelForeColor As Color
        Get
            ' The text colour comes from the panel's lblNoData label, not from the panel itself.
            Return InfoPanel.lblNoData.Appearance.ForeColor
        End Get
        Set(value As Color)
            InfoPanel.lblNoData.Appearance.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Column whose values Ctrl+C copies from the selected rows.
    ''' </summary>
    Public Property DefaultClipboardColumn As String = ""
    Public Property AutoClipboard As Boolean = True
    ''' <summary>
    ''' Joins the copied values with a line break, so each value ends up on its own line.
    ''' </summary>
    Private Property AutoClipboardSeparator As String = vbNewLine
    ''' <summary>
    ''' Handles Ctrl+C when AutoClipboard is True. Selected rows take precedence over selected
    ''' cells. Row values come from DefaultClipboardColumn, are trimmed, and null values become
    ''' empty text through the &amp; "" concatenation. For rows holding "A " and "B" the clipboard
    ''' gets "A", a line break, then "B". Errors are reported in a message box.
    ''' </summary>
    Private Sub IGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            'CTRL + C
            If e.Control = True And e.Shift = False And e.Alt = False _
                And e.KeyCode = Keys.C And AutoClipboard = True Then

                Dim ClipString As String = ""
                If Me.Selected.Rows.Count > 0 Then
                    If Me.Selected.Rows(0).IsDataRow Then
                        If Me.Selected.Rows(0).Band.Columns.Exists(DefaultClipboardColumn) Then
                            For Each x As UltraGridRow In Me.Selected.Rows
                                If ClipString.Length = 0 Then
                                    ClipString &= Trim(x.Cells(DefaultClipboardColumn).Value & "")
                                Else
                                    ClipString &= AutoClipboardSeparator & Trim(x.Cells(DefaultClipboardColumn).Value & "")
                                End If
                                System.Windows.Forms.Clipboard.Clear()

                                ' This runs inside the loop, so the clipboard is replaced after
                                ' each row and ends with the full text once the last row is added.
                                ' The arguments keep the data from persisting after the
                                ' application exits and retry up to 5 times, 100 ms apart.
                                Windows.Forms.Clipboard.SetDataObject(ClipString, False, 5, 100)
                            Next
                        End If
                    End If
                ElseIf Me.Selected.Cells.Count > 0 Then
                    ' The first cell's band must contain DefaultClipboardColumn, but the values of
                    ' every selected cell are copied, whatever their column.
                    If Me.Selected.Cells(0).Band.Columns.Exists(DefaultClipboardColumn) Then
                        For Each x As UltraGridCell In Me.Selected.Cells
                            If ClipString.Length = 0 Then
                                ClipString &= Trim(x.Value & "")
                            Else
                                ClipString &= AutoClipboardSeparator & Trim(x.Value & "")
                            End If
                        Next
                        System.Windows.Forms.Clipboard.Clear()

                        Windows.Forms.Clipboard.SetDataObject(ClipString, False, 5, 100)

                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Error copy to clipboard: " & ex.ToString, MsgBoxStyle.Exclamation)
        End Try

    End Sub
    'Column Summaries
    Public Event AfterInitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
    ''' <summary>
    ''' Shadows the base event. Subscribers that hold an IGrid reference get it only after the
    ''' summaries are rebuilt and the columns unhidden. Code that holds an UltraGrid reference
    ''' subscribes to the base event instead.
    ''' </summary>
    Public Shadows Event InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
    Private Sub IGrid_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles MyBase.InitializeLayout
        RefreshSummaries()

        For Each band As UltraGridBand In DisplayLayout.Bands
            For Each column As UltraGridColumn In band.Columns
                ' Every non-chaptered column is made visible on each layout initialization, so
                ' Hidden values set earlier are undone. Columns must be hidden in an
                ' InitializeLayout or AfterInitializeLayout handler, which run afterwards in that
                ' order.
                If column.IsChaptered = False Then
                    column.Hidden = False
                End If
            Next
        Next
        RaiseEvent InitializeLayout(sender, e)
        RaiseEvent AfterInitializeLayout(sender, e)
    End Sub
    ''' <summary>
    ''' Describes one registered footer summary: the column key, the summary type, the display
    ''' format and the text colour.
    ''' </summary>
    <Serializable()> Public Class SummaryField
        Public Sub New(ByVal Column As String, ByVal Type As Infragistics.Win.UltraWinGrid.SummaryType, ByVal Format As SummaryFormat, ByVal ForeColor As Color)
            iColumn = Column
            iType = Type
            iFormat = Format
            Me.ForeColor = ForeColor
        End Sub
        ''' <summary>
        ''' Each value picks a display format in RefreshSummaries. With _Currency, 1234567.891 shows
        ''' as 1 234 567.89 (decimal separator per the current culture). _Decimal keeps two decimal
        ''' places and _Integer none.
        ''' </summary>
        Public Enum SummaryFormat
            _Currency = 1
            _Decimal = 2
            _Integer = 3
        End Enum
        Public Property iColumn As String = ""
        Public Property iType As Infragistics.Win.UltraWinGrid.SummaryType = CType(1, Infragistics.Win.UltraWinGrid.SummaryType)
        Public Property iFormat As SummaryFormat = SummaryFormat._Decimal
        Public Property ForeColor As Color = Color.White
    End Class
    ''' <summary>
    ''' Keyed by column key, so each column can have at most one summary, and summaries are added to
    ''' the band in key order rather than registration order.
    ''' </summary>
    Private Summaries As New System.Collections.Generic.SortedList(Of String, SummaryField)
    Public Sub SummariesAdd(ByVal Type As SummaryType, ByVal Column As String, ByVal Format As SummaryField.SummaryFormat)
        ' This overload uses black text, unlike the class default of white.
        SummariesAdd(Type, Column, Format, Color.Black)
    End Sub
    Public Sub SummariesAdd(ByVal Type As Infragistics.Win.UltraWinGrid.SummaryType, ByVal Column As String, ByVal Format As SummaryField.SummaryFormat, ByVal ForeColor As Color)
        ' A second registration for the same column is ignored, even if it asks for a different
        ' type or format.
        If Not Summaries.ContainsKey(Column) Then
            Summaries.Add(Column, New SummaryField(Column, Type, Format, ForeColor))
            ' If the layout has no bands yet, RefreshSummaries returns early and the summary
            ' appears at the next InitializeLayout.
            RefreshSummaries()
        End If
    End Sub
    ''' <summary>
    ''' Clears band 0's summaries and rebuilds them from the Summaries list, so the footer always
    ''' mirrors that list and repeated calls do not duplicate anything. The footer styling is
    ''' reapplied on every call. Exceptions are rethrown.
    ''' </summary>
    Public Sub RefreshSummaries()
        Try
            If Me IsNot Nothing Then
                If Me.IsDisposed Then Exit Sub
                If Me.DisplayLayout Is Nothing Then Exit Sub
                If Me.DisplayLayout.Bands Is Nothing Then Exit Sub
                If Me.DisplayLayout.Bands.Count = 0 Then Exit Sub

                Me.DisplayLayout.Bands(0).Summaries.Clear()

                'Settings
                Me.DisplayLayout.Override.SummaryFooterAppearance.BackColor = Color.FromArgb(215, 215, 215)
                Me.DisplayLayout.Override.SummaryFooterSpacingAfter = 0
                Me.DisplayLayout.Override.SummaryFooterSpacingBefore = 0
                Me.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
                Me.DisplayLayout.Override.SummaryDisplayArea = CType(112, SummaryDisplayAreas)
                Me.DisplayLayout.Override.BorderStyleSummaryValue = UIElementBorderStyle.Solid
                Me.DisplayLayout.Override.SummaryValueAppearance.BorderColor = Color.LightGray
                Me.DisplayLayout.Override.SummaryValueAppearance.BackColor = Color.WhiteSmoke
                Me.DisplayLayout.Override.SummaryValueAppearance.TextHAlign = HAlign.Right
                Me.DisplayLayout.Override.SummaryValueAppearance.TextVAlign = VAlign.Middle

                'Fill summaries
                For Each SmF As SummaryField In Summaries.Values

                    ' A registered column that band 0 does not currently have is skipped but stays
                    ' registered, so it appears once a later layout contains that column.
                    If Me.DisplayLayout.Bands(0).Columns.Exists(SmF.iColumn) Then
                        Dim S As SummarySettings = Me.DisplayLayout.Bands(0).Summaries.Add(SmF.iType, Me.DisplayLayout.Bands(0).Columns(SmF.iColumn), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)
                        S.Appearance.ForeColor = SmF.ForeColor
                        Select Case SmF.iFormat
                            Case SummaryField.SummaryFormat._Currency
                                S.DisplayFormat = "{0:# ### ##0.00}"
                            Case SummaryField.SummaryFormat._Decimal
                                S.DisplayFormat = "{0:#0.00}"
                            Case SummaryField.SummaryFormat._Integer
                                S.DisplayFormat = "{0:#0}"
                        End Select
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    'IDS
    Public ReadOnly Property IDs As List(Of Integer)
        Get
            Return Me.IDs("ID")
        End Get
    End Property
    ''' <summary>
    ''' Scans the top-level rows, including hidden and filtered-out ones, and keeps each value once
    ''' in first-seen order. Val turns null into 0 and reads leading digits, so "12abc" gives 12.
    ''' Values 5, null, 5 and "7" give [5, 0, 7].
    ''' </summary>
    Public ReadOnly Property IDs(ByVal IDField As String) As List(Of Integer)
        Get
            Dim out As New List(Of Integer)
            For Each r As UltraGridRow In Me.Rows
                If Not out.Contains(Val(r.Cells(IDField).Value & "")) Then out.Add(Val(r.Cells(IDField).Value & ""))
            Next
            Return out
        End Get
    End Property
    Public ReadOnly Property IDs(ByVal IDField As String, ByVal IgnoreHiddenRows As Boolean) As List(Of Integer)
        Get
            Dim out As New List(Of Integer)
            For Each r As UltraGridRow In Me.Rows
                If IgnoreHiddenRows Then
                    ' With IgnoreHiddenRows, rows that are hidden or filtered out are skipped. In
                    ' both branches the raw cell value is converted implicitly, not through Val.
                    If r.Hidden = False And r.IsFilteredOut = False Then
                        If Not out.Contains(r.Cells(IDField).Value) Then out.Add(r.Cells(IDField).Value)
                    End If
                Else
                    If Not out.Contains(r.Cells(IDField).Value) Then out.Add(r.Cells(IDField).Value)
                End If
            Next
            Return out
        End Get
    End Property
    ''' <summary>
    ''' Reads only the first selected row. It returns -1 when nothing is selected, when that row is
    ''' not a data row (such as a group-by row), or when it has no "ID" cell. An empty ID value
    ''' gives 0, which differs from -1.
    ''' </summary>
    Public ReadOnly Property SelectedID As Integer
        Get
            If Me.Selected.Rows.Count > 0 Then
                If Me.Selected.Rows(0).IsDataRow Then
                    If Me.Selected.Rows(0).Cells.Exists("ID") Then
                        Return Val(Me.Selected.Rows(0).Cells("ID").Value & "")
                    Else 'No ID
                        Return -1
                    End If
                Else 'No dataRow
                    Return -1
                End If
            End If
            Return -1
        End Get
    End Property
    Public ReadOnly Property SelectedID(ByVal IDField As String) As Integer
        Get
            If Me.Selected.Rows.Count > 0 Then
                If Me.Selected.Rows(0).IsDataRow Then
                    If Me.Selected.Rows(0).Cells.Exists(IDField) Then
                        Return Val(Me.Selected.Rows(0).Cells(IDField).Value & "")
                    Else 'No ID
                        Return -1
                    End If
                Else 'No dataRow
                    Return -1
                End If
            End If
            Return -1
        End Get
    End Property
    ''' <summary>
    ''' Returns "" in the same cases where SelectedID returns -1, so an empty result can also mean
    ''' the cell's value was empty.
    ''' </summary>
    Public ReadOnly Property SelectedValue(ByVal ValueField As String) As String
        Get
            If Me.Selected.Rows.Count > 0 Then
                If Me.Selected.Rows(0).IsDataRow Then
                    If Me.Selected.Rows(0).Cells.Exists(ValueField) Then
                        Return Trim(Me.Selected.Rows(0).Cells(ValueField).Value & "")
                    Else 'No ID
                        Return ""
                    End If
                Else 'No dataRow
                    Return ""
                End If
            End If
            Return ""
        End Get
    End Property
    Public ReadOnly Property SelectedIDs As List(Of Integer)
        Get
            Return Me.SelectedIDs("ID")
        End Get
    End Property
    ''' <summary>
    ''' Covers every selected row in selection order and skips duplicates. It does not check for
    ''' data rows, and the raw value is converted implicitly.
    ''' </summary>
    Public ReadOnly Property SelectedIDs(ByVal IDField As String) As List(Of Integer)
        Get
            Dim out As New List(Of Integer)
            For Each r As UltraGridRow In Me.Selected.Rows
                If Not out.Contains(r.Cells(IDField).Value) Then out.Add(r.Cells(IDField).Value)
            Next
            Return out
        End Get
    End Property

    ''' <summary>
    ''' Detaches the panel's event handlers, removes the panel from the child controls, disposes it
    ''' and empties the summary registrations. Exceptions are rethrown.
    ''' </summary>
    Private Sub IxleZaGrid_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Try
            If InfoPanel IsNot Nothing Then
                RemoveHandler InfoPanel.OnClearFilters, AddressOf InfoPanel_OnClearFilters
                RemoveHandler InfoPanel.OnAddClick, AddressOf InfoPanel_OnAddClick
                MyBase.Controls.Remove(InfoPanel)
                InfoPanel.Dispose()
            End If
            Summaries.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub New()
        TextRenderingMode = Infragistics.Win.TextRenderingMode.Default
        ' The InfoPanel field initializer has already run, so the panel exists here. It covers the
        ' grid and starts hidden, and ResetInfoPanel then shows or hides it according to the
        ' current rows.
        MyBase.Controls.Add(InfoPanel)
        InfoPanel.Dock = DockStyle.Fill
        InfoPanel.Visible = False
        ResetInfoPanel(False)
    End Sub
End Class
