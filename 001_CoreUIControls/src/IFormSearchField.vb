' Draws a fixed-height search box made of an embedded text editor, a search button on the right
' and an optional drop-down arrow beside it, all painted from bitmap resources. Mouse handlers
' hit-test the two button rectangles to set pressed and hover flags, and the Paint handler reads
' those flags to pick each image. Clicking the button, pressing Enter, or typing while
' SearchOnTyping is set raises SearchClick. Clicking the arrow raises DropdownClick, which the
' control handles itself by showing the history list in a popup under the box. Picking a history
' entry fills the text, raises SearchClick and then OnHistorySelect.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports Infragistics.Win
Imports Infragistics.Win.Misc
''' <summary>
''' Prohledavaci field pouzivany v app toolbaru
''' </summary>
<DefaultEvent("SearchClick")>
Public Class IFormSearchField
    Inherits Control
Implements IKeyboardNavigationSupport
    ''' <summary>
    ''' Text
    ''' </summary>
    WithEvents Field As ITextEditor = New ITextEditor
    ''' <summary>
    ''' KeyDown event na searchField
    ''' </summary>
    Public Event KeyDown(sender As Object, e As KeyEventArgs)
    ''' <summary>
    ''' Prohledavaci field
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Double buffering with all painting done in WM_PAINT keeps the bitmaps from flickering
        ' under the frequent Invalidate calls from mouse movement, and transparent back color
        ' support lets the parent show through.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor, True)
        ' Height is pinned to 28 by both size limits and again by the Layout handler, matching the
        ' 28-pixel-high rectangles used for painting and hit-testing.
        MinimumSize = New Size(30, 28)
        MaximumSize = New Size(10000, 28)
        BackColor = Color.Transparent
        With Field
            ' The editor's own styling, border and focus cue are turned off so it blends into the
            ' painted background; its text is centered vertically in the height SetPadding gives
            ' it.
            .UseAppStyling = False
            .UseOsThemes = DefaultableBoolean.[True]
            .AutoSize = False
            .Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .BorderStyle = Infragistics.Win.UIElementBorderStyle.None
            .NullText = "Hledání..."
            .NullTextAppearance.ForeColor = Color.Gray
            .Appearance.FontData.SizeInPoints = 10
            .ShowFocus = False
        End With
        ' The editor is sized before being added, so it fits the button layout from the start.
        SetPadding()
        Controls.Add(Field)
        ' The history list becomes the popup's content, so a later Ct.Show displays it.
        Ct.PopupControl = Lst
    End Sub
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' The editor, popup container and history list are disposed explicitly together with this
        ' control.
        Field.Dispose()
        Ct.Dispose()
        Lst.Dispose()
    End Sub
    Private iViewDropDown As Boolean = False
    Private Sub SetPadding()
        ' The editor stops short of the buttons: with width 200 and the arrow shown it gets width
        ' 148, spanning x 3 to 151 before the arrow at 153; without the arrow it gets 164, ending
        ' before the button at 169. Its height is 28 - 4 = 24, starting at y 2.
        If ViewDropDown Then
            Field.Location = New Point(3, 2)
            Field.Size = New Size(Width - 52, Height - 4)
        Else
            Field.Location = New Point(3, 2)
            Field.Size = New Size(Width - 36, Height - 4)
        End If
    End Sub
    ''' <summary>
    ''' Zobrazeni dropdownu
    ''' </summary>
    Public Property ViewDropDown As Boolean
        Get
            Return iViewDropDown
        End Get
        Set(ByVal value As Boolean)
            iViewDropDown = value
            SetPadding()
            Me.Invalidate()
        End Set
    End Property
    ''' <summary>
    ''' Automaticke pridani hledaneho textu do historie
    ''' </summary>
    Public Property AutoHistoryAdd As Boolean = False
    ''' <summary>
    ''' Automaticka sirka popupu
    ''' </summary>
    Public Property AutoPopUpWidth As Boolean = True
    ''' <summary>
    ''' Je to znemozneno
    ''' </summary>
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Padding As Padding
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal value As Padding)
            MyBase.Padding = value
        End Set
    End Property
    ''' <summary>
    ''' Je to znemozneno
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Controls As ControlCollection
        Get
            Return MyBase.Controls
        End Get
    End Property
    ''' <summary>
    ''' The popup container shows the history list under the box; its Opening and Closed events
    ''' drive IsDropDownShown.
    ''' </summary>
    Private WithEvents Ct As UltraPopupControlContainer = New UltraPopupControlContainer(Me.Container)
    Private WithEvents Lst As IFormSearchFieldHistoryList = New IFormSearchFieldHistoryList
    ''' <summary>
    ''' Paints the left cap, the tiled middle, the optional arrow segment and then the button, so
    ''' later images overlay earlier ones; each resource bitmap is disposed right after drawing.
    ''' </summary>
    Private Sub IFormSearchField_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        '' left
        Using bmp As Bitmap = My.Resources.SF_left_normal
            e.Graphics.DrawImageUnscaled(bmp, New Rectangle(0, 0, 3, 28))
        End Using
        '' mid
        Using bmp As Bitmap = My.Resources.SF_middle_normal
            Using th As New TextureBrush(bmp)
                ' The middle tile runs from x 3 to Width - 31, exactly where the button rectangle
                ' begins, and the arrow segment is painted over its right end.
                e.Graphics.FillRectangle(th, New Rectangle(3, 0, Width - 3 - 31, 28))
            End Using
        End Using
      
        '' dropdown dole
        If ViewDropDown Then
            '' mid
            If IsPressedDopDown Or IsDropDownShown Then
                ' The arrow segment looks pressed both while the mouse is held on it and for as
                ' long as the popup is open, and it shows hover only when neither applies.
                Using bmp As Bitmap = My.Resources.SF_button_mid_pressed
                    Using th As New TextureBrush(bmp)
                        e.Graphics.FillRectangle(th, GetDropDownRectangle)
                    End Using
                End Using
            Else
                If IsHoveredDropDown Then
                    Using bmp As Bitmap = My.Resources.SF_button_mid_hover
                        Using th As New TextureBrush(bmp)
                            e.Graphics.FillRectangle(th, GetDropDownRectangle)
                        End Using
                    End Using
                Else
                    Using bmp As Bitmap = My.Resources.SF_button_mid_normal
                        Using th As New TextureBrush(bmp)
                            e.Graphics.FillRectangle(th, GetDropDownRectangle)
                        End Using
                    End Using
                End If
            End If
            '' left
            Using p As New Pen(Color.FromArgb(200, 200, 200))
                ' A light separator line is drawn on the arrow segment's left edge, from y 1 to
                ' Height - 2.
                e.Graphics.DrawLine(p, GetDropDownRectangle.Left, 1, GetDropDownRectangle.Left, Me.Height - 2)
            End Using
            '' sipka
            Using bmp As Bitmap = My.Resources.ico_sipka_dwn
                ' The arrow icon is drawn 4 pixels in and 12 pixels down from the segment's
                ' top-left corner.
                e.Graphics.DrawImageUnscaled(bmp, GetDropDownRectangle.Left + 4, GetDropDownRectangle.Top + 12)
            End Using
        End If
        ' The button shows the pressed image first, then hover, then normal.
        If IsPressed Then
            Using bmp As Bitmap = My.Resources.SF_button_pressed
                e.Graphics.DrawImageUnscaled(bmp, GetButtonRectangle)
            End Using
        Else
            '' hover
            If IsHovered Then
                Using bmp As Bitmap = My.Resources.SF_button_hover
                    e.Graphics.DrawImageUnscaled(bmp, GetButtonRectangle)
                End Using
            Else
                '' normal
                Using bmp As Bitmap = My.Resources.SF_button_normal
                    e.Graphics.DrawImageUnscaled(bmp, GetButtonRectangle)
                End Using
            End If
        End If
    End Sub


    Private Sub me_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The history pop-up matches the control's width when AutoPopUpWidth is set.
        If AutoPopUpWidth Then Lst.Width = Me.Width
        ' The editor is resized whenever the control's width changes.
        SetPadding()
    End Sub
    Private Function GetButtonRectangle() As Rectangle
        ' The button takes the rightmost 31 pixels: with width 200 it spans x 169 to 200.
        Dim ret As New Rectangle(Width - 31, 0, 31, 28)
        Return ret
    End Function
    Private Function GetDropDownRectangle() As Rectangle
        ' The arrow segment is 16 pixels wide and sits directly left of the button: with width 200
        ' it spans x 153 to 169. The two rectangles never overlap.
        Dim ret As New Rectangle(Width - 47, 0, 16, 28)
        Return ret
    End Function

#Region "SearchClick"
    Public Event SearchClick()

#End Region

#Region "DropdownClick"

    Public Event DropdownClick()

#End Region

    ''' <summary>
    ''' These flags are set by the mouse handlers and the popup events and are read only by Paint;
    ''' each change is followed by Invalidate.
    ''' </summary>
    Private IsPressed As Boolean = False
    Private IsHovered As Boolean = False
    Private IsPressedDopDown As Boolean = False
    Private IsHoveredDropDown As Boolean = False
    Private IsDropDownShown As Boolean = False
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Press state is recorded only for the rectangle under the mouse, so pressing elsewhere
        ' clears both flags.
        If GetButtonRectangle.Contains(e.Location) Then
            IsPressed = True
        Else
            IsPressed = False
        End If
        If GetDropDownRectangle.Contains(e.Location) Then
            IsPressedDopDown = True
        Else
            IsPressedDopDown = False
        End If
        Invalidate()
    End Sub
    Private Sub Me_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' The hit test uses the current cursor position rather than event arguments; since the
        ' rectangles do not overlap, at most one of the two events fires per click.
        If GetButtonRectangle.Contains(PointToClient(Control.MousePosition)) Then
            RaiseEvent SearchClick()
            ' The history entry is added after SearchClick handlers have run, and it gets an empty
            ' key so PopUpHistoryItem generates a GUID for it.
            If AutoHistoryAdd Then
                HistoryAdd(New PopUpHistoryItem("", SearchText))
            End If
        End If
        If GetDropDownRectangle.Contains(PointToClient(Control.MousePosition)) Then
            RaiseEvent DropdownClick()
        End If
    End Sub
    Private Sub Me_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        ' Releasing the mouse anywhere clears both pressed looks.
        IsPressed = False
        IsPressedDopDown = False
        Invalidate()
    End Sub
    Private Sub Me_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        If GetButtonRectangle.Contains(PointToClient(Control.MousePosition)) Then
            IsHovered = True
        Else
            IsHovered = False
        End If
        If GetDropDownRectangle.Contains(PointToClient(Control.MousePosition)) Then
            IsHoveredDropDown = True
        Else
            IsHoveredDropDown = False
        End If
        Invalidate()
    End Sub
    Private Sub Me_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        IsHovered = False
        IsHoveredDropDown = False
        Invalidate()
    End Sub
    Private Sub Me_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' Hover flags are recomputed on every move, so the highlight follows the cursor between
        ' the two rectangles.
        If GetButtonRectangle.Contains(PointToClient(Control.MousePosition)) Then
            IsHovered = True
        Else
            IsHovered = False
        End If
        If GetDropDownRectangle.Contains(PointToClient(Control.MousePosition)) Then
            IsHoveredDropDown = True
        Else
            IsHoveredDropDown = False
        End If
        Invalidate()
    End Sub
    Private Sub Field_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Field.KeyPress
        ' Enter arrives as character code 13, the same value as Keys.Return, and triggers a search
        ' just like the button does.
        If Asc(e.KeyChar) = Keys.Return Then
            RaiseEvent SearchClick()
            If AutoHistoryAdd Then
                HistoryAdd(New PopUpHistoryItem("", SearchText))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pokud je get focus predat to textboxu
    ''' </summary>
    Private Sub IFormSearchField_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Focus given to the control is passed straight on to the editor so typing works at once.
        Field.Focus()
    End Sub

    Private Sub IFormSearchField_DropdownClick() Handles Me.DropdownClick
        ' The popup opens at the control's bottom-left corner, one pixel up, converted to screen
        ' coordinates.
        Dim pp As New Point(0, Me.Height - 1)
        Ct.Show(Me.PointToScreen(pp))
    End Sub

#Region "OnHistorySelect"
    Public Event OnHistorySelect(Item As PopUpHistoryItem)

#End Region

    ''' <summary>
    ''' Hledany text
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property [SearchText] As String
        Get
            ' The text is read from and written to the editor directly; it is hidden from the
            ' designer, so it is never serialized.
            Return Field.Text
        End Get
        Set(value As String)
            Field.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Pridani objektu do historie
    ''' </summary>
    Public Sub HistoryAdd(Item As PopUpHistoryItem)
        Try
            ' The item object is kept in Tag so that a selection from the list can return the
            ' original PopUpHistoryItem.
            Dim ii As New Infragistics.Win.UltraWinListView.UltraListViewItem(Item.Key)
            ii.Value = Item.Text
            ii.Tag = Item
            ' New entries go to the top, so the newest search is listed first; nothing checks for
            ' duplicates, so repeating a search adds another entry.
            Lst.IListView1.Items.Insert(0, ii)
        Catch ex As Exception
            ' Failures are shown in a message box and are not passed on to the caller.
            MsgBox(ex, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Vymazani historie
    ''' </summary>
    Public Sub HistoryClear()
        Try
            ' Updates are suspended during the clear, and EndUpdate in Finally resumes painting
            ' even if the clear fails.
            Lst.IListView1.BeginUpdate()
            Lst.IListView1.Items.Clear()
        Catch ex As Exception
            MsgBox(ex, MsgBoxStyle.Exclamation)
        Finally
            Lst.IListView1.EndUpdate()
        End Try
    End Sub

    Private Sub Lst_ItemSelect(Item As PopUpHistoryItem) Handles Lst.ItemSelect
        ' The popup closes and the text is set before anything is raised, so SearchClick handlers
        ' already read the selected text through SearchText.
        Ct.Close()
        Me.SearchText = Item.Text
        ' Pending window messages, such as repaints from closing the popup and changing the text,
        ' are processed before the search handlers run.
        Application.DoEvents()
        RaiseEvent SearchClick()
        RaiseEvent OnHistorySelect(Item)
    End Sub

    Private Sub Ct_Opening(sender As Object, e As CancelEventArgs) Handles Ct.Opening
        ' The open popup keeps the arrow segment drawn as pressed until Closed clears the flag.
        IsDropDownShown = True
        Me.Invalidate()
    End Sub
    Private Sub Ct_Closed(sender As Object, e As EventArgs) Handles Ct.Closed
        IsDropDownShown = False
        Me.Invalidate()
    End Sub
    Private Sub Field_TextChanged(sender As Object, e As EventArgs) Handles Field.TextChanged

    End Sub
    Private Sub Field_KeyDown(sender As Object, e As KeyEventArgs) Handles Field.KeyDown
        ' Only arrow keys, Enter and End are passed on through the control's own KeyDown event, so
        ' a host can move keyboard focus away from the box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.End Then
            RaiseEvent KeyDown(sender, e)
        End If
    End Sub
    Private Sub Field_KeyUp(sender As Object, e As KeyEventArgs) Handles Field.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.End Then

            ' Navigation keys are skipped here, so Enter, which already searched through KeyPress,
            ' does not trigger a second search.
            Return
        End If

        ' Any other released key, including Backspace or a modifier, starts a search when
        ' SearchOnTyping is set; typed searches are not added to history.
        If SearchOnTyping Then RaiseEvent SearchClick()

    End Sub
    Private Sub IFormSearchField_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        ' Any layout pass resets the height to 28, whatever height was requested.
        Height = 28
    End Sub

    ''' <summary>
    ''' Hledat behem psani
    ''' </summary>
    Public Property SearchOnTyping As Boolean = False

    ''' <summary>
    ''' One history entry: Text is what is shown and later copied into the box, and Key identifies
    ''' the list item.
    ''' </summary>
    Public Class PopUpHistoryItem
        ''' <summary>
        ''' newObjekt
        ''' </summary>
        Public Sub New(Key As String, Text As String)
            Me.Text = Text
            Me.Key = Key
            ' An empty key is replaced with an uppercase GUID so every entry has a key; passing
            ' Nothing as Key makes the Length check throw.
            If Me.Key.Length = 0 Then Me.Key = Guid.NewGuid.ToString.ToUpper
        End Sub
        ''' <summary>
        ''' Same as the two-argument constructor but also stores a creation time; the other
        ''' constructor leaves DateCreated at DateTime.MinValue.
        ''' </summary>
        Public Sub New(Key As String, Text As String, DateCreated As DateTime)
            Me.Text = Text
            Me.Key = Key
            If Me.Key.Length = 0 Then Me.Key = Guid.NewGuid.ToString.ToUpper
            Me.DateCreated = DateCreated
        End Sub
        ''' <summary>
        ''' Zobrazena hodnota
        ''' </summary>
        Public Property Text As String = ""
        ''' <summary>
        ''' Klic objektu
        ''' </summary>
        Public Property Key As String = ""
        ''' <summary>
        ''' Datum vytvoreni
        ''' </summary>
        Public Property DateCreated As DateTime = Nothing
    End Class

    ''' <summary>
    ''' Replaces the whole history with the given items in their given order, unlike HistoryAdd,
    ''' which puts each new entry on top.
    ''' </summary>
    Public Sub HistoryLoad(Items As List(Of PopUpHistoryItem))
        Try
            Lst.IListView1.BeginUpdate()
            Lst.IListView1.Items.Clear()
            For Each item In Items
                ' Tag holds the item, as in HistoryAdd, so a selection can return it.
                Dim ii = Lst.IListView1.Items.Add(item.Key, item.Text)
                ii.Tag = item
            Next
        Catch ex As Exception
            ' A Nothing list or a failing add shows a message box, and the cleanup in Finally
            ' still runs.
            MsgBox(ex, MsgBoxStyle.Exclamation)
        Finally
            Lst.IListView1.EndUpdate()
            Lst.IListView1.SelectedItems.Clear()
            Lst.IListView1.ResetActiveItem()
            ' The first entry is selected and activated so keyboard use of the list starts at the
            ' top; an empty list leaves nothing selected.
            If Lst.IListView1.Items.Count > 0 Then
                Lst.IListView1.SelectedItems.Add(Lst.IListView1.Items(0))
                Lst.IListView1.Items(0).Activate()
            End If
            Lst.IListView1.Refresh()
        End Try
    End Sub

End Class
