' Draws a horizontal breadcrumb bar of path items and turns mouse input over them into PathClick
' and PathDropDown events. Each PathInfo item keeps a ButtonRectangleInfo that holds its layout
' rectangles and its hover and pressed flags. CalculateRectangleInfo lays the items out left to
' right through GetPathRectangle. The Paint handler then draws bitmap pieces chosen by each item's
' style, its position and its flags. The mouse handlers set those flags by hit-testing the stored
' rectangles and then invalidate. Every change to the item list or to an item's Name or Style has
' to run the layout again, because widths and the first/last borders depend on it.
Imports Infragistics.Win.UltraWinToolbars
Imports System.Drawing.Text

Public Class IFormPathNavigator
    Inherits Control

#Region "Objects"

    ''' <summary>
    ''' One item in the bar. Changing Name or Style re-lays out and repaints the owning navigator,
    ''' because the item's width and borders depend on both.
    ''' </summary>
    Public Class PathInfo
        ''' <summary>
        ''' Segmented and Dropdown items get a 21 px arrow area after the text. Button items have
        ''' none, and only a Button item in last place gets a right border.
        ''' </summary>
        Public Enum PathItemStyle
            Segmented = 1
            Dropdown = 2
            Button = 3
        End Enum
        Public Property Key As String = ""
        Private iName As String = ""
        Public Property Name As String
            Get
                Return (iName)
            End Get
            Set(value As String)
                ' Setting a name re-measures every item, not just this one, because all items to
                ' the right shift by this item's change in width.
                iName = value
                ' The constructor assigns Name before _Owner, so Owner is still Nothing here
                ' during construction and no layout runs for an item that is not yet in the list.
                If (Owner IsNot Nothing) Then
                    Owner.CalculateRectangleInfo()
                    Owner.Refresh()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Assigned only in the constructor through the backing field _Owner. An item built with a
        ''' Nothing owner never triggers layout by itself.
        ''' </summary>
        Public ReadOnly Property Owner As IFormPathNavigator = Nothing
        Public Sub New(Owner As IFormPathNavigator, Key As String, Name As String)
            Me.Key = Key : Me.Name = Name : _Owner = Owner
        End Sub
        ''' <summary>
        ''' CalculateRectangleInfo replaces this object wholesale, so every layout pass resets the
        ''' hover and pressed flags to False until the next mouse event sets them again.
        ''' </summary>
        Friend Property RectInfo As New ButtonRectangleInfo
        Private iStyle As PathItemStyle = (PathItemStyle.Segmented)
        Public Property Style As PathItemStyle
            Get
                Return (iStyle)
            End Get
            Set(value As PathItemStyle)
                iStyle = value
                If (Owner IsNot Nothing) Then
                    Owner.CalculateRectangleInfo()
                    Owner.Refresh()
                End If
            End Set
        End Property
        ''' <summary>
        ''' When it is set, the PathDropDown handler in the navigator pops this menu up under the
        ''' item. When it is Nothing, only the PathDropDown event is raised.
        ''' </summary>
        Public Property Menu As PopupMenuTool = Nothing
    End Class

    ''' <summary>
    ''' Geometry and interaction state for one item. The segments run left to right as left border,
    ''' text area, arrow button and right border, and Rectangle spans all of them.
    ''' </summary>
    Friend Class ButtonRectangleInfo
        Public Property TextRectangle As Rectangle
        ''' <summary>
        ''' The text area with 5 px trimmed from each side. Only the caption is drawn here, while
        ''' TextRectangle also receives the tiled background.
        ''' </summary>
        Public Property TextRectangleInside As Rectangle
        Public Property LetfBorderRectangle As Rectangle
        ''' <summary>
        ''' Zero width for Button-style items, so hit tests against it never succeed for them.
        ''' </summary>
        Public Property ButtonRectangle As Rectangle
        Public Property RightBorderRectangle As Rectangle
        Public Property Rectangle As Rectangle
        ''' <summary>
        ''' IsButton* flags track the arrow area. IsPressed and IsHovered track the text area
        ''' together with the left border.
        ''' </summary>
        Friend Property IsButtonPressed As Boolean = (False)
        Friend Property IsButtonHovered As Boolean = (False)
        Friend Property IsPressed As Boolean = (False)
        Friend Property IsHovered As Boolean = (False)
    End Class

#End Region

#Region "Variables & Defines"

    ''' <summary>
    ''' User paint with double buffering avoids flicker when the bitmap pieces are redrawn on every
    ''' mouse move. The height is fixed at 28 px because all layout rectangles are built 28 px tall.
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        MinimumSize = New Size(30, 28) : MaximumSize = New Size(10000, 28)
    End Sub

    <CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")>
    Private Sub IFormPathNavigator_PathDropDown(Path As PathInfo) Handles Me.PathDropDown
        ' Opens the item's menu at the bottom-left corner of its full rectangle, converted to
        ' screen coordinates, so the menu drops straight below the item. For example, an item at X
        ' 113 opens at client point (113, 28).
        If (Path.Menu IsNot Nothing) Then
            Path.Menu.ShowPopup(PointToScreen(New Point(Path.RectInfo.Rectangle.X,
                                                        Path.RectInfo.Rectangle.Y + Path.RectInfo.Rectangle.Height)))
        End If
    End Sub

    ''' <summary>
    ''' Raised on mouse down over an item's arrow area, or over the text or left border of a
    ''' Dropdown-style item.
    ''' </summary>
    Public Event PathDropDown(Path As PathInfo)
    ''' <summary>
    ''' Raised on Click when the pointer is over an item's text area or left border. Clicks on the
    ''' arrow area do not raise it.
    ''' </summary>
    Public Event PathClick(Path As PathInfo)

    <ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Path As New List(Of PathInfo)

    Public Function AddItem(Key As String, Name As String) As PathInfo
        ' Layout runs after the add because the previous last item stops being last: its arrow
        ' image changes, and for a Button-style item its right border goes away.
        Dim P As New PathInfo(Me, Key, Name) : Path.Add(P) : CalculateRectangleInfo() : Invalidate() : Return P
    End Function

    Public Sub RemoveItem(Key As String)
        ' Removes only the first item with the key. Exit For leaves the loop straight after
        ' Remove, so the changed list is never enumerated further.
        For Each Item In Path : If (Item.Key = Key) Then Path.Remove(Item) : Exit For
        Next : CalculateRectangleInfo() : Invalidate()
    End Sub

    ''' <summary>
    ''' The getter returns the first matching item's name, or an empty string when no key matches.
    ''' The setter renames every item whose key matches, since its loop has no early exit.
    ''' </summary>
    Default Public Property PathText(Key As String) As String
        Get
            For Each PI In Path : If (PI.Key = Key) Then Return (PI.Name)
            Next : Return ("")
        End Get
        Set(value As String)
            For Each PI In Path : If (PI.Key = Key) Then PI.Name = (value)
            Next : CalculateRectangleInfo() : Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Re-lays out and then only invalidates without calling the base Refresh, so the repaint
    ''' happens on the next paint message rather than at once.
    ''' </summary>
    Public Overrides Sub Refresh()
        CalculateRectangleInfo() : Invalidate()
    End Sub

    ''' <summary>
    ''' Matches by reference, so a different PathInfo object with the same key is left alone.
    ''' </summary>
    Public Sub RemoveItem(Item As PathInfo)
        For Each PI In Path : If (PI Is Item) Then Path.Remove(PI) : Exit For
        Next : CalculateRectangleInfo() : Invalidate()
    End Sub

    ''' <summary>
    ''' Clears without running layout, which needs nothing here because an empty list has no
    ''' rectangles to paint or hit-test.
    ''' </summary>
    Public Sub ClearItems()
        Path.Clear() : Invalidate()
    End Sub

#End Region

#Region "Control Methods"

#Region "Rectangle Calculations"

    ''' <summary>
    ''' Packs items edge to edge from x = 0. Each item starts where the previous one's full
    ''' rectangle ended, and its index is passed along so first and last get their borders. With two
    ''' Segmented items 113 px and 80 px wide, the second starts at 113 and the bar ends at 193.
    ''' </summary>
    Private Sub CalculateRectangleInfo()
        Dim Index = 0, Left = 0
        For Each P In Path
            Dim RectInfo = GetPathRectangle(P, Left, Index)
            Left += RectInfo.Rectangle.Width : P.RectInfo = RectInfo
            Index += 1
        Next
    End Sub

#End Region

#Region "Mouse Events"

    Private Sub IFormPathNavigator_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        ' Left is declared but not read. All drawing positions come from the RectInfo values
        ' computed during layout.
        Dim Index = 0, Left = 0
        e.Graphics.TextRenderingHint = TextRenderingHint.SingleBitPerPixel
        For Each P In Path

            ' First and last are decided by list position at paint time, which matches the layout
            ' only while the list has not changed since the last CalculateRectangleInfo.
            Dim IsFirst = (If(Index = 0, True, False))
            Dim IsLast = (If(Index = (Path.Count - 1), True, False))

            Select Case P.Style

                ' Segmented items keep separate looks for the arrow (IsButton* flags) and the text
                ' area (IsPressed/IsHovered), so hovering one half does not light up the other.
                Case PathInfo.PathItemStyle.Segmented
                    ' Non-last items use the PN_button images and the last item uses the
                    ' PN_button_2 images, giving the end of the bar its own arrow piece.
                    If Not (IsLast) Then
                        If (P.RectInfo.IsButtonPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_button_pressed
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsButtonHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_button_hover
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_button_normal
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            End If
                        End If
                    Else
                        If (P.RectInfo.IsButtonPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_button_2_pressed
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsButtonHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_button_2_hover
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_button_2_normal
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            End If
                        End If
                    End If
                    ' Only the first item has a non-zero left border width, so the border piece is
                    ' drawn for it alone.
                    If (IsFirst) Then
                        If (P.RectInfo.IsPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_left_border_pressed
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_left_border_hover
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_left_border_normal
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                                End Using
                            End If
                        End If
                    End If
                    ' The text background is tiled with a TextureBrush so it can stretch to any
                    ' measured text width. The border and arrow pieces are drawn unscaled because
                    ' their widths are fixed.
                    If (P.RectInfo.IsPressed) Then
                        Using bmp As Bitmap = My.Resources.PN_mid_pressed
                            Using br As New TextureBrush(bmp)
                                e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                            End Using
                        End Using
                    Else
                        If (P.RectInfo.IsHovered) Then
                            Using bmp As Bitmap = My.Resources.PN_mid_hover
                                Using br As New TextureBrush(bmp)
                                    e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                                End Using
                            End Using
                        Else
                            Using bmp As Bitmap = My.Resources.PN_mid_normal
                                Using br As New TextureBrush(bmp)
                                    e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                                End Using
                            End Using
                        End If
                    End If

                ' Dropdown items OR the arrow and text flags together, so the whole item lights up
                ' or presses as one unit, drawn with the _SG image set.
                Case PathInfo.PathItemStyle.Dropdown
                    If Not (IsLast) Then
                        If (P.RectInfo.IsButtonPressed Or P.RectInfo.IsPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_button_pressed_SG
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsButtonHovered Or P.RectInfo.IsHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_button_hover_SG
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_button_normal_SG
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            End If
                        End If
                    Else
                        If (P.RectInfo.IsButtonPressed Or P.RectInfo.IsPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_button_2_pressed_SG
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsButtonHovered Or P.RectInfo.IsHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_button_2_hover_SG
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_button_2_normal_SG
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.ButtonRectangle)
                                End Using
                            End If
                        End If
                    End If
                    If (IsFirst) Then
                        If (P.RectInfo.IsButtonPressed Or P.RectInfo.IsPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_left_border_pressed_SG
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsButtonHovered Or P.RectInfo.IsHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_left_border_hover_SG
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_left_border_normal_SG
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                                End Using
                            End If
                        End If
                    End If
                    If (P.RectInfo.IsButtonPressed Or P.RectInfo.IsPressed) Then
                        Using bmp As Bitmap = My.Resources.PN_mid_pressed_SG
                            Using br As New TextureBrush(bmp)
                                e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                            End Using
                        End Using
                    Else
                        If (P.RectInfo.IsButtonHovered Or P.RectInfo.IsHovered) Then
                            Using bmp As Bitmap = My.Resources.PN_mid_hover_SG
                                Using br As New TextureBrush(bmp)
                                    e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                                End Using
                            End Using
                        Else
                            Using bmp As Bitmap = My.Resources.PN_mid_normal_SG
                                Using br As New TextureBrush(bmp)
                                    e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                                End Using
                            End Using
                        End If
                    End If
                ' Button items have no arrow area, so only borders and the text background are
                ' drawn. The flags are still ORed, although the arrow flags stay False because
                ' their rectangle has zero width.
                Case PathInfo.PathItemStyle.Button
                    If (IsFirst) Then
                        If (P.RectInfo.IsButtonPressed Or P.RectInfo.IsPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_left_border_pressed
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsButtonHovered Or P.RectInfo.IsHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_left_border_hover
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_left_border_normal
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.LetfBorderRectangle)
                                End Using
                            End If
                        End If
                    End If
                    If (P.RectInfo.IsButtonPressed Or P.RectInfo.IsPressed) Then
                        Using bmp As Bitmap = My.Resources.PN_mid_pressed
                            Using br As New TextureBrush(bmp)
                                e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                            End Using
                        End Using
                    Else
                        If (P.RectInfo.IsButtonHovered Or P.RectInfo.IsHovered) Then
                            Using bmp As Bitmap = My.Resources.PN_mid_hover
                                Using br As New TextureBrush(bmp)
                                    e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                                End Using
                            End Using
                        Else
                            Using bmp As Bitmap = My.Resources.PN_mid_normal
                                Using br As New TextureBrush(bmp)
                                    e.Graphics.FillRectangle(br, P.RectInfo.TextRectangle)
                                End Using
                            End Using
                        End If
                    End If
                    ' The right border is drawn only for the last item, matching GetPathRectangle,
                    ' which gives it width only when the item is last and Button-style.
                    If (IsLast) Then
                        If (P.RectInfo.IsButtonPressed Or P.RectInfo.IsPressed) Then
                            Using bmp As Bitmap = My.Resources.PN_right_border_pressed
                                e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.RightBorderRectangle)
                            End Using
                        Else
                            If (P.RectInfo.IsButtonHovered Or P.RectInfo.IsHovered) Then
                                Using bmp As Bitmap = My.Resources.PN_right_border_hover
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.RightBorderRectangle)
                                End Using
                            Else
                                Using bmp As Bitmap = My.Resources.PN_right_border_normal
                                    e.Graphics.DrawImageUnscaled(bmp, P.RectInfo.RightBorderRectangle)
                                End Using
                            End If
                        End If
                    End If
            End Select

            ' EndEllipsis truncates names longer than TextRectangleInside, which is capped through
            ' MaxPathTextWidth.
            Dim TextFlags = TextFormatFlags.EndEllipsis Or TextFormatFlags.VerticalCenter

            ' TextFont builds a new Font on every read, so Using here disposes the one made for
            ' each item.
            Using fnt As Font = (TextFont)
                TextRenderer.DrawText(e.Graphics, P.Name, fnt, P.RectInfo.TextRectangleInside, Color.Black, TextFlags)
            End Using

            Index += 1

        Next

    End Sub

    ''' <summary>
    ''' Computes one item's rectangles from its starting x and its position. Example: a first
    ''' Segmented item starting at 0 whose name measures 80 px gets TextWidth 90, LeftBorder 2,
    ''' Button 21 and RightBorder 0, for a total of 113. That gives a text area of 2 to 92, inner
    ''' text from 7 that is 80 wide, and an arrow from 92 to 113.
    ''' </summary>
    Private Function GetPathRectangle(P As PathInfo, Left As Integer, Index As Integer) As ButtonRectangleInfo

        Dim IsFirst = (If(Index = 0, True, False))
        Dim IsLast = (If(Index = (Path.Count - 1), True, False))

        Dim Height = 28
        ' The 10 px added here covers the 5 px inset on each side of TextRectangleInside.
        Dim TextWidth = TextRenderer.MeasureText(P.Name, TextFont).Width + 10
        ' The cap includes the padding. With the default 150, a name measuring 200 px yields
        ' TextWidth 150 and an inner text width of 140.
        If (TextWidth > MaxPathTextWidth) Then TextWidth = MaxPathTextWidth
        Dim LeftBorderWidth = (If(IsFirst, 2, 0))
        Dim RightBorderWidth = (If(IsLast And (P.Style = PathInfo.PathItemStyle.Button), 2, 0))
        ' The value 21 must match the arrow bitmap widths, since those are drawn unscaled into
        ' this rectangle.
        Dim ButtonWidth = (If((P.Style <> PathInfo.PathItemStyle.Button), 21, 0))
        Dim TotalWidth As Integer = LeftBorderWidth + TextWidth + ButtonWidth + RightBorderWidth

        Dim RectInfo As New ButtonRectangleInfo

        RectInfo.LetfBorderRectangle = New Rectangle(Left, 0, LeftBorderWidth, 28)
        RectInfo.TextRectangle = New Rectangle(RectInfo.LetfBorderRectangle.Left + RectInfo.LetfBorderRectangle.Width, 0, TextWidth, 28)
        RectInfo.TextRectangleInside = New Rectangle(RectInfo.LetfBorderRectangle.Left + RectInfo.LetfBorderRectangle.Width + 5, 0, TextWidth - 10, 28)
        RectInfo.ButtonRectangle = New Rectangle(RectInfo.TextRectangle.Left + RectInfo.TextRectangle.Width, 0, ButtonWidth, 28)
        RectInfo.RightBorderRectangle = New Rectangle(RectInfo.ButtonRectangle.Left + RectInfo.ButtonRectangle.Width, 0, RightBorderWidth, 28)
        RectInfo.Rectangle = New Rectangle(Left, 0, TotalWidth, Height)

        Return (RectInfo)

    End Function

#End Region


    ''' <summary>
    ''' Each item's flags are set on their own by hit-testing. Rectangle.Contains excludes the right
    ''' edge and the segments touch without overlapping, so one point hits at most one segment and
    ''' PathDropDown is raised at most once per press.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        For Each P In Path
            If (P.RectInfo.ButtonRectangle.Contains(e.Location)) Then
                P.RectInfo.IsButtonPressed = (True)
                RaiseEvent PathDropDown(P)
            Else
                P.RectInfo.IsButtonPressed = (False)
            End If
            If (P.RectInfo.TextRectangle.Contains(e.Location) Or P.RectInfo.LetfBorderRectangle.Contains(e.Location)) Then
                P.RectInfo.IsPressed = (True)
                ' For Dropdown items the text area also opens the dropdown, matching the combined
                ' look drawn for that style.
                If (P.Style = PathInfo.PathItemStyle.Dropdown) Then
                    RaiseEvent PathDropDown(P)
                End If
            Else
                P.RectInfo.IsPressed = (False)
            End If
        Next : Invalidate()
    End Sub

    Private Sub IFormPathNavigator_Click(sender As Object, e As EventArgs) Handles Me.Click
        For Each P In Path
            ' Hit-tests the current cursor position converted to client coordinates, because Click
            ' carries no location, and stops at the first item hit.
            If (P.RectInfo.TextRectangle.Contains(PointToClient(MousePosition)) Or P.RectInfo.LetfBorderRectangle.Contains(PointToClient(MousePosition))) Then
                RaiseEvent PathClick(P)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears every pressed flag, whichever item was pressed, so releasing the button anywhere
    ''' restores the normal images.
    ''' </summary>
    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        For Each P In Path
            P.RectInfo.IsButtonPressed = (False)
            P.RectInfo.IsPressed = (False)
        Next : Invalidate()
    End Sub

    ''' <summary>
    ''' Uses the same hit tests as MouseMove so the hover look is right as soon as the pointer
    ''' enters, before any move event arrives.
    ''' </summary>
    Private Sub CaptionButton_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        For Each P In Path
            If (P.RectInfo.ButtonRectangle.Contains(PointToClient(MousePosition))) Then
                P.RectInfo.IsButtonHovered = (True)
            Else
                P.RectInfo.IsButtonHovered = (False)
            End If
            If (P.RectInfo.TextRectangle.Contains(PointToClient(MousePosition)) Or P.RectInfo.LetfBorderRectangle.Contains(PointToClient(MousePosition))) Then
                P.RectInfo.IsHovered = (True)
            Else
                P.RectInfo.IsHovered = (False)
            End If
        Next : Invalidate()
    End Sub

    ''' <summary>
    ''' Clears every hover flag, because no move events arrive once the pointer has left the
    ''' control.
    ''' </summary>
    Private Sub CaptionButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        For Each P In Path
            P.RectInfo.IsButtonHovered = (False)
            P.RectInfo.IsHovered = (False)
        Next : Invalidate()
    End Sub

    ''' <summary>
    ''' Recomputes hover for every item and invalidates on each move, even when nothing changed.
    ''' Double buffering keeps these frequent repaints from flickering.
    ''' </summary>
    Private Sub IFormPathNavigator_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        For Each P In Path
            If (P.RectInfo.ButtonRectangle.Contains(PointToClient(MousePosition))) Then
                P.RectInfo.IsButtonHovered = (True)
            Else
                P.RectInfo.IsButtonHovered = (False)
            End If
            If (P.RectInfo.TextRectangle.Contains(PointToClient(MousePosition)) Or P.RectInfo.LetfBorderRectangle.Contains(PointToClient(MousePosition))) Then
                P.RectInfo.IsHovered = (True)
            Else
                P.RectInfo.IsHovered = (False)
            End If
        Next : Invalidate()
    End Sub

#Region "PropertyObjectDeclares"

    ''' <summary>
    ''' Used both for measuring in GetPathRectangle and for drawing in Paint, so widths and rendered
    ''' text agree.
    ''' </summary>
    Private ReadOnly Property TextFont As Font
        Get
            Dim FontStyle As FontStyle = (FontStyle.Regular)
            Return (New Font("Tahoma", 9, FontStyle, GraphicsUnit.Point))
        End Get
    End Property

    ''' <summary>
    ''' Upper bound in pixels for an item's text area including its 10 px padding. Set it before
    ''' adding items or call Refresh afterwards, because its setter does not re-run layout.
    ''' </summary>
    Public Property MaxPathTextWidth As Integer = (150)

#End Region

#End Region

End Class
