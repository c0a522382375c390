' Builds a form header strip with a right-docked editors box. The box holds a search toolbox, a
' fill panel and an optional grid layout dropdown, and the toolbox's text, date range, column and
' SQL fragment members are exposed here as the header's own. The constructor creates the child
' controls once, and Disposed tears them down again. Key presses on the host form drive focus:
' Ctrl+F enters the search box, while Alt+F, Escape or a search click leave it, and Alt+F and the
' click can also raise OnSearch so listeners rebuild their query. Each visibility setter
' recomputes the editors box width through SetSize, and toolbox configuration is loaded when the
' host form raises InitializeLayout.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Core.UI.Controls.Enums

Public Class IFormHeaderWithSearch

    Inherits IFormHeader

    Public Sub New()
        MyBase.New

        ' Layout is suspended while the children are added and docked; ResumeLayout(False) resumes
        ' without forcing an immediate layout pass.
        With Me

            'Create Controls.
            .SuspendLayout()
            .CreateControls()
            .ResumeLayout(False)

        End With
    End Sub

    'Destruction Time.
    Private Sub Me_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Drops the remembered focus target so no reference to a form control is held after
        ' disposal, then disposes the child controls and clears the custom menus.
        Me.LastActiveControl = Nothing
        Me.DestroyControls()
    End Sub

    'Controls In The Bar.
    Private WithEvents EditorsBox As New Panel
    Private WithEvents EditorsBoxPanel As New IFormMainBarPanel
    Private WithEvents SearchToolbox As New IFormMainBarToolbox
    Private WithEvents DropDownGrid As New IFormButtonDropdown
    ''' <summary>
    ''' Records the requested visibility of the grid button apart from its Visible property, because
    ''' Visible reads False while any parent is hidden, and SetSize must still count the button's
    ''' width then.
    ''' </summary>
    Private DropDownGridShown As Boolean = False

    'Internal Control Functions
    Private ControlsCreated As Boolean = False
    ''' <summary>
    ''' Builds the editors box hidden, fills it with the toolbox, the panel and the hidden grid
    ''' dropdown, sizes it, and applies StartWith as the default search option. ControlsCreated is
    ''' set last, so the header's ControlAdded handler ignores the editors box added here.
    ''' </summary>
    Private Sub CreateControls()

        'Editors Box.
        With EditorsBox
            .Dock = DockStyle.Right
            .Padding = New Padding(0, 3, 10, 5)
            .BackColor = IStyle.BackColorCaption
            .Visible = False
        End With
        Controls.Add(EditorsBox)

        'Toolbox (Dock To The Right).
        With SearchToolbox
            .Dock = DockStyle.Right
            .BackColor = Color.Transparent
        End With
        EditorsBox.Controls.Add(SearchToolbox)

        'Custom Panel With Border Focus Problem.
        With EditorsBoxPanel
            .Dock = DockStyle.Fill
            .Padding = New Padding(6, 3, 0, 3)
            .BackColor = IStyle.BackColorCaption
        End With
        EditorsBox.Controls.Add(EditorsBoxPanel)

        'DropDownGrid.
        With DropDownGrid
            .Dock = DockStyle.Left
            .Image = My.Resources.ico_zobrazeni
            .Padding = New Padding(0, 0, 0, 0)
            .Visible = False
        End With
        EditorsBox.Controls.Add(DropDownGrid)

        'Show It.
        Me.SetSize()

        ' Passed through to the toolbox, which keeps StartWith unless a caller sets another option
        ' later.
        Me.DefaultSearchOptions = SearchOptions.StartWith
        ControlsCreated = True

    End Sub

    Private Sub DestroyControls()

        'Editors Box.
        Controls.Remove(EditorsBox)
        EditorsBox.Dispose()

        'Search Toolbox.
        Controls.Remove(SearchToolbox)
        SearchToolbox.Dispose()

        'Editors Box Panel.
        Controls.Remove(EditorsBoxPanel)
        EditorsBoxPanel.Dispose()

        '.DropDownGrid.
        Controls.Remove(DropDownGrid)
        DropDownGrid.Dispose()

        'Effect.
        Me.CustomMenus.Clear()

    End Sub

    'Key Binding.
    Private Sub ParentForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ParentForm.KeyDown

        'Key.
        Select Case e.KeyCode

            ' Ctrl+F with no other modifier moves focus into the search toolbox; Alt+F alone
            ' clears the search text and raises OnSearch only when there was text, then leaves the
            ' search box.
            Case System.Windows.Forms.Keys.F

                'Search.
                If e.Control And Not e.Alt And Not e.Shift Then SearchToolbox.Focus()

                'Clear Search.
                If e.Alt And Not e.Control And Not e.Shift Then
                    If e.KeyCode = System.Windows.Forms.Keys.F Then
                        If SearchToolbox.SearchText.Length > 0 Then
                            'Clear Search.
                            SearchToolbox.SearchText = ""
                            'Raise Search.
                            RaiseEvent OnSearch()
                        End If
                        ' Runs even when the text was already empty, so Alt+F still returns focus
                        ' away from a focused search box.
                        Call Me.EscapeFromSearch()
                    End If
                End If

            ' Escape never clears the text; it only hands focus back.
            Case System.Windows.Forms.Keys.Escape

                'Escape Search.
                Call Me.EscapeFromSearch()

        End Select

    End Sub
    ''' <summary>
    ''' Acts only when the search toolbox has focus. Focus goes to LastActiveControl, which is then
    ''' forgotten; without one, SetBestFormControl is tried, and if it returns False the first
    ''' UltraGrid among the form's direct children is focused, otherwise the first direct child that
    ''' can take focus. Any exception while moving focus is swallowed.
    ''' </summary>
    Private Sub EscapeFromSearch()

        'Exit If Search Focused <> True.
        'LostFocus Flight.

        Try

            If SearchToolbox.Focused Then

                'Smart Scanning.

                If Me.LastActiveControl IsNot Nothing Then
                    Me.LastActiveControl.Focus()
                    Me.LastActiveControl = Nothing
                Else

                    If Me.SetBestFormControl() = False Then

                        'If Not Skip Focus Then Focus Any Visible Control.

                        For Each U As Control In ParentForm.Controls

                            ' Only the form's top-level controls are scanned, so a grid nested
                            ' inside a panel is not matched here and the second loop takes over.
                            If TypeOf U Is Infragistics.Win.UltraWinGrid.UltraGrid Then
                                U.Focus()
                                Exit Sub
                            End If

                        Next

                        For Each U As Control In ParentForm.Controls
                            If U.CanFocus Then U.Focus() : Exit Sub
                        Next

                    End If

                End If

            End If

        Catch

        End Try

    End Sub

    'Search Event.
    Public Event OnSearch()
    ''' <summary>
    ''' Listeners are notified before focus moves, so OnSearch handlers run while the search box
    ''' still has focus.
    ''' </summary>
    Private Sub SearchToolbox_SearchClick() Handles SearchToolbox.SearchClick

        'Raise Search Event.
        RaiseEvent OnSearch()

        'Exit.
        EscapeFromSearch()

    End Sub

    'Properties.
    Public Property SearchText() As String
        Set(ByVal value As String)
            SearchToolbox.SearchText = value
        End Set
        Get
            Return SearchToolbox.SearchText
        End Get
    End Property
    Public Property DateFrom() As Object
        Set(ByVal value As Object)
            SearchToolbox.DateFrom = value
        End Set
        Get
            Return SearchToolbox.DateFrom
        End Get
    End Property
    Public Property DateTo() As Object
        Set(ByVal value As Object)
            SearchToolbox.DateTo = value
        End Set
        Get
            Return SearchToolbox.DateTo
        End Get
    End Property
    Public ReadOnly Property SQLDateFrom() As String
        Get
            ' The True and False second arguments are the only difference between the two SQL date
            ' bounds; both read the current toolbox dates.
            Return Culture.DateTime.cSQLDat(Me.DateFrom, True)
        End Get
    End Property
    Public ReadOnly Property SQLDateTo() As String
        Get
            Return Culture.DateTime.cSQLDat(Me.DateTo, False)
        End Get
    End Property

    'The Toolbox.
    Public Property ViewToolBox() As Boolean
        Set(ByVal value As Boolean)
            ' The box starts hidden, so the toolbox and grid button appear only after this is set
            ' True.
            EditorsBox.Visible = value
            SetSize()
        End Set
        Get
            ' Reads the live Visible value, which is False while the form is not yet shown even if
            ' the box was set visible.
            Return EditorsBox.Visible()
        End Get
    End Property

    'The Search Field.
    Public Property ViewSearchField() As Boolean
        Set(ByVal value As Boolean)
            SearchToolbox.ViewSearch = value
            Me.SetSize()
        End Set
        Get
            Return SearchToolbox.ViewSearch
        End Get
    End Property

    'Show From Date.
    Public Property ViewDateSelectorFrom() As Boolean
        Set(ByVal value As Boolean)
            SearchToolbox.ViewDateFrom = value
            Me.SetSize()
        End Set
        Get
            Return SearchToolbox.ViewDateFrom
        End Get
    End Property

    'Show To Date.
    Public Property ViewDateSelectorTo() As Boolean
        Set(ByVal value As Boolean)
            SearchToolbox.ViewDateTo = value
            Me.SetSize()
        End Set
        Get
            Return SearchToolbox.ViewDateTo
        End Get
    End Property

    'The Grid Layout Settings Button.
    Public Property ViewGridLayoutButton() As Boolean
        Set(ByVal value As Boolean)
            ' The flag is kept beside Visible so the getter and SetSize report the requested state
            ' even before the form is shown.
            DropDownGrid.Visible = value
            DropDownGridShown = value
            Me.SetSize()
        End Set
        Get
            Return DropDownGridShown
        End Get
    End Property

    'Default Search Options.
    Public Property DefaultSearchOptions() As SearchOptions
        Set(ByVal value As SearchOptions)
            SearchToolbox.DefaultSearchOptions = value
        End Set
        Get
            Return SearchToolbox.DefaultSearchOptions
        End Get
    End Property

    'Search Options.
    Public ReadOnly Property SelectedSearchOptions() As SearchOptions
        Get
            Return SearchToolbox.SelectedSearchOptions
        End Get
    End Property

    'Filter Date Range.
    Public Property FilterDateFrom() As Boolean
        Set(ByVal value As Boolean)
            ' Same toolbox switch as ViewDateSelectorFrom and ViewDateSelectorTo, but without the
            ' SetSize call, so the editors box width is not recomputed here.
            SearchToolbox.ViewDateFrom = value
        End Set
        Get
            Return SearchToolbox.ViewDateFrom
        End Get
    End Property
    Public Property FilterDateTo() As Boolean
        Set(ByVal value As Boolean)
            SearchToolbox.ViewDateTo = value
        End Set
        Get
            Return SearchToolbox.ViewDateTo
        End Get
    End Property

    'Query Text Search String.
    Public Function SQL_GetTextQry() As String
        Return SearchToolbox.SQL_GetTextQry
    End Function
    Public Function SQL_GetTextQry(OrigQry As String) As String
        Return SearchToolbox.SQL_GetTextQry(OrigQry)
    End Function

    'Query Date Search String.
    Public Function SQL_GetDateQry() As String
        Return SearchToolbox.SQL_GetDateQry()
    End Function
    Public Function SQL_GetDateQry(OrigQry As String) As String
        Return SearchToolbox.SQL_GetDateQry(OrigQry)
    End Function


    'Add Search Column.
    Public Overloads Sub AddSearchCol(ColumnName As String, ColumnKey As String)
        ' The overloads without Checked pass True, so those columns start checked.
        SearchToolbox.AddSearchColumn(ColumnName, ColumnKey, True)
    End Sub
    Public Overloads Sub AddSearchCol(ColumnName As String, ColumnKey As String, Checked As Boolean)
        SearchToolbox.AddSearchColumn(ColumnName, ColumnKey, Checked)
    End Sub


    'Add Date Col.
    Public Overloads Sub AddDateCol(ColumnName As String, ColumnKey As String)
        SearchToolbox.AddDateColumn(ColumnName, ColumnKey, True)
    End Sub
    Public Overloads Sub AddDateCol(ColumnName As String, ColumnKey As String, Checked As Boolean)
        SearchToolbox.AddDateColumn(ColumnName, ColumnKey, Checked)
    End Sub

    'Default Date From / To Values.
    Public Property StartDateRange() As Enums.StartDateRanges
        Set(ByVal value As Enums.StartDateRanges)
            SearchToolbox.StartDateRange = value
        End Set
        Get
            Return SearchToolbox.StartDateRange
        End Get
    End Property

    'XML Configuration.
    <EditorBrowsableAttribute(EditorBrowsableState.Never)> <BrowsableAttribute(False)> <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public Property XMLConfiguration() As String
        Set(ByVal value As String)
        End Set
        Get
            ' Assignments are discarded and no stored configuration is returned; the attributes
            ' keep the property out of the designer and its serialization.
            Return ""
        End Get
    End Property

    'Frame Size.
    Private Sub SetSize()

        'Algor Alignment Indexer.
        Dim ParentTotalWidth As Integer = 0

        'Dropdown Grid.
        If DropDownGridShown Then ParentTotalWidth += DropDownGrid.Width

        'Search Toolbox.
        ParentTotalWidth += SearchToolbox.Width + 15

        'Final Width.
        If Not EditorsBox.Width = ParentTotalWidth Then
            ' Width is the grid button's width when it is requested, plus the toolbox width, plus
            ' 15 pixels; a 30-pixel button and a 400-pixel toolbox give 445. Assigning only when
            ' the value differs skips a needless resize of the box.
            EditorsBox.Width = ParentTotalWidth
        End If

    End Sub

    'Inner Control Added.
    Private Sub IFormMainBar_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded

        ' After construction, controls added to the header are brought to the front of its
        ' z-order, which also sets their docking order relative to the editors box; the editors
        ' box itself is added before the flag is set and stays where it is.
        If ControlsCreated Then e.Control.BringToFront()

    End Sub

    'Search Is Initialized in Form.InitializeLayout.
    Private Sub ParentForm_InitializeLayout(sender As Object, e As EventArgs) Handles ParentForm.InitializeLayout

        'Set Data Available.
        SearchToolbox.LoadConfig()

    End Sub


End Class
