''' <summary>
''' A panel strip that shows one sub-tab for each form of the item currently selected in an
''' IMDITabsControler, placing the sub-tabs side by side in an inner panel that slides horizontally
''' to scroll. Controller events drive it: a selected-item change rebuilds the sub-tabs through
''' Init, FormAdded appends one, and TabClosing removes the matching one. TabSelecting suspends
''' drawing for base-level forms and TabSelected marks the active sub-tab and resumes drawing. After
''' each change, AutoScrollRefresh sizes the inner panel to the total tab width, and SetLayout
''' collapses the strip to 13 pixels when fewer than two forms exist or expands it to 42 pixels.
''' Paint draws the styled background and corners, plus dots that count the tabs scrolled out of
''' view on each side.
''' </summary>
Public Class IMDITabsSubControler
    Inherits Panel

    ''' <summary>
    ''' Accumulator returned by the ScrollTabs properties. It holds how many tabs met the property's
    ''' condition, their summed width, and the width of the first matching tab in collection order.
    ''' NextTabSize is set only while it is still 0, so 0 means "not yet set".
    ''' </summary>
    Private Class HiddenTabsInfo
        Private _TabsCount As Integer
        Public Property TabsCount() As Integer
            Get
                Return _TabsCount
            End Get
            Set(ByVal value As Integer)
                _TabsCount = value
            End Set
        End Property
        Private _Size As Integer
        Public Property Size() As Integer
            Get
                Return _Size
            End Get
            Set(ByVal value As Integer)
                _Size = value
            End Set
        End Property
        Private _NextTabSize As Integer
        Public Property NextTabSize() As Integer
            Get
                Return _NextTabSize
            End Get
            Set(ByVal value As Integer)
                _NextTabSize = value
            End Set
        End Property

        Public Sub New()
            TabsCount = 0
            Size = 0
            NextTabSize = 0
        End Sub
    End Class

#Region " Style "

    ''' <summary>
    ''' Bound to the shared IMDIStyle.StyleControlEvents object, so a style change raised there
    ''' reaches every instance of this control.
    ''' </summary>
    Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents

    ''' <summary>
    ''' Reloads both background images, because Paint and the inner panel draw from them, then
    ''' repaints.
    ''' </summary>
    Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
        Me.BackgroundImage = Core.UI.Controls.Graphic.ImageResources.IMDIMainFromTabSubControlerBackgroundImage
        TabContainer.BackgroundImage = IMDIStyle.ImageBackground
        Me.Invalidate()
    End Sub

    Private Sub MeDisposed() Handles Me.Disposed
        ' Clearing the WithEvents field unhooks StyleChanged, so the shared style object stops
        ' calling into a disposed control.
        StyleControlEvents = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' The inner panel that holds the sub-tabs. Its Left goes negative when scrolled, and y=10
    ''' leaves the top rows free for the dots and corners drawn in Paint.
    ''' </summary>
    Private WithEvents TabContainer As New System.Windows.Forms.Panel
    ''' <summary>
    ''' A 40-pixel strip docked right that holds the two 20-pixel arrow labels. ContainerWidth
    ''' subtracts its width to get the visible tab area.
    ''' </summary>
    Private WithEvents ScrollContainerRight As New System.Windows.Forms.Panel
    Private WithEvents ScrollLeft As New ILabel
    Private WithEvents ScrollRight As New ILabel

    Private iWorkplaceMaximized As Boolean = False
    ''' <summary>
    ''' Write-only. Paint reads the flag to choose between one or two corner images, so setting it
    ''' forces a repaint.
    ''' </summary>
    Public WriteOnly Property WorkplaceMaximized() As Boolean
        Set(ByVal value As Boolean)
            iWorkplaceMaximized = value
            Me.Invalidate()
        End Set
    End Property

    Public Sub New()
        MyBase.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        TabContainer.Location = New Point(0, 10)
        Me.Controls.Add(TabContainer)

        ScrollContainerRight.Dock = DockStyle.Right
        ScrollContainerRight.Width = 40
        ScrollContainerRight.BackColor = Color.Transparent
        Me.Controls.Add(ScrollContainerRight)

        ScrollLeft.Dock = DockStyle.Left
        ScrollLeft.Text = ""
        ScrollLeft.Width = 20
        ScrollLeft.Appearance.FontData.SizeInPoints = 15
        ScrollLeft.Appearance.ForeColor = Color.White
        ScrollLeft.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        ScrollLeft.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
        ScrollLeft.Appearance.Image = My.Resources.sipka_left
        ScrollLeft.ImageSize = New Size(11, 15)

        ScrollRight.Dock = DockStyle.Right
        ScrollRight.Text = ""
        ScrollRight.Width = 20
        ScrollRight.Appearance.FontData.SizeInPoints = 15
        ScrollRight.Appearance.ForeColor = Color.White
        ScrollRight.Appearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        ScrollRight.Appearance.ImageHAlign = Infragistics.Win.HAlign.Center
        ScrollRight.Appearance.Image = My.Resources.sipka_right
        ScrollRight.ImageSize = New Size(11, 15)

        ScrollContainerRight.Controls.Add(ScrollLeft)
        ScrollContainerRight.Controls.Add(ScrollRight)

        ' The scroll strip is brought to front last, so it covers any sub-tab that slides
        ' underneath it.
        TabContainer.BringToFront()
        ScrollContainerRight.BringToFront()

        ' ControlerItem is still Nothing here and LayoutMaximized starts True, so this first call
        ' collapses the strip to 13 pixels and hides both panels.
        SetLayout()

    End Sub

    Private WithEvents iController As IMDITabsControler = Nothing
    Public Property TabsControler() As IMDITabsControler
        Get
            Return iController
        End Get
        Set(ByVal value As IMDITabsControler)
            ' Assigning the controller does not build any sub-tabs. They appear only once
            ' OnSlectedItemChanged fires.
            iController = value
        End Set
    End Property

    Private Sub iTabsControler_OnSlectedItemChanged(e As IMDITabsControlerItem) Handles iController.OnSlectedItemChanged
        ' Reference check, so reselecting the same item skips a full rebuild.
        If Not e Is ControlerItem Then
            ControlerItem = e
            Init()
        End If
    End Sub

    ''' <summary>
    ''' Declared WithEvents so FormAdded of the current item is handled. Reassigning the field moves
    ''' that subscription to the new item.
    ''' </summary>
    Private WithEvents ControlerItem As IMDITabsControlerItem = Nothing

    Friend Sub Init()
        Try
            Core.UI.Controls.Painting.SuspendDrawing(Me)

            If ControlerItem Is Nothing Then
                ClearControls()
            Else
                ClearControls()
                Dim iItem As Windows.Forms.Form
                Dim SubItem As IMDITabsSubControlerItem
                For Each iItem In ControlerItem.Forms
                    SubItem = New IMDITabsSubControlerItem(iItem)
                    TabContainer.Controls.Add(SubItem)
                    SubItem.Dock = DockStyle.Left
                Next
            End If

            ' Drawing is already suspended above, so the refresh must not suspend and resume it
            ' again.
            AutoScrollRefresh(False)
        Catch ex As Exception
            Throw ex
        Finally
            ' The Finally block runs even when building fails, so the layout is restored and
            ' drawing always resumes after the earlier suspend.
            SetLayout()
            Core.UI.Controls.Painting.ResumeDrawing(Me)
        End Try
    End Sub

    Private Sub ClearControls()
Restart:
        Try
            ' Removing a control changes the collection being enumerated, so each removal jumps
            ' back to Restart for a fresh pass. The method ends once a full pass finds no sub-tab.
            For Each iControl As Control In TabContainer.Controls
                If TypeOf iControl Is IMDITabsSubControlerItem Then
                    TabContainer.Controls.Remove(iControl)
                    iControl.Dispose()
                    GoTo Restart
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ControlerItem_FormAdded(ByRef f As Form) Handles ControlerItem.FormAdded
        Try
            Core.UI.Controls.Painting.SuspendDrawing(Me)

            ' Appends a sub-tab for just the new form instead of rebuilding all of them through
            ' Init.
            Dim SubItem As New IMDITabsSubControlerItem(f)
            TabContainer.Controls.Add(SubItem)
            SubItem.Dock = DockStyle.Left
            AutoScrollRefresh(False)
        Catch ex As Exception
            Throw ex
        Finally
            SetLayout()
            Core.UI.Controls.Painting.ResumeDrawing(Me)
        End Try
    End Sub

    ''' <summary>
    ''' Records whether the strip is expanded. SetLayout changes Height and visibility only when
    ''' this flag flips, so repeated calls in the same state do nothing.
    ''' </summary>
    Private LayoutMaximized As Boolean = True

    ''' <summary>
    ''' One-shot flag, so the first Layout event applies background setup exactly once.
    ''' </summary>
    Private LayoutLoaded As Boolean = False

    Private Sub SetLayout()
        If Not ControlerItem Is Nothing Then
            ' Example: an item with one form gives Count 1, so the strip drops to 13 pixels and
            ' the panels hide. When a second form is added, Count becomes 2 and the strip grows to
            ' 42 pixels with the tabs shown.
            If ControlerItem.Forms.Count < 2 Then
                If LayoutMaximized = True Then
                    Me.Height = 13
                    TabContainer.Visible = False
                    ScrollContainerRight.Visible = False
                End If
                LayoutMaximized = False
            Else
                If LayoutMaximized = False Then
                    Me.Height = 42
                    TabContainer.Visible = True
                    ScrollContainerRight.Visible = True
                End If
                LayoutMaximized = True
            End If
        Else
            If LayoutMaximized = True Then
                Me.Height = 13
                TabContainer.Visible = False
                ScrollContainerRight.Visible = False
            End If
            LayoutMaximized = False
        End If
    End Sub

    Private Sub iMDIController_TabClosing(ByVal sender As Object, e As Infragistics.Win.UltraWinTabbedMdi.CancelableMdiTabEventArgs) Handles iController.TabClosing
        Try
            Core.UI.Controls.Painting.SuspendDrawing(Me)

            ' Removes only the first sub-tab whose Form is the closing tab's form, then leaves the
            ' loop.
            For Each iControl As Control In TabContainer.Controls
                If TypeOf iControl Is IMDITabsSubControlerItem Then
                    If CType(iControl, Core.UI.Controls.IMDITabsSubControlerItem).Form Is e.Tab.Form Then
                        TabContainer.Controls.Remove(iControl)
                        iControl.Dispose()
                        Exit For
                    End If
                End If
            Next
            AutoScrollRefresh(False)

            ' When the closing form is the active one, drawing stays suspended here. Within this
            ' class, the base branch of TabSelected is what resumes it.
            If e.Tab.IsFormActive = False Then
                Core.UI.Controls.Painting.ResumeDrawing(Me)
            End If
        Catch ex As Exception
            Throw ex
        Finally
            SetLayout()
        End Try
    End Sub

    Private Sub iMDIController_TabSelecting(ByVal sender As Object, e As Infragistics.Win.UltraWinTabbedMdi.CancelableMdiTabEventArgs) Handles iController.TabSelecting
        ' The cast assumes every tabbed form is an IForm; any other form makes the cast throw.
        ' Only the base level suspends drawing, matched by the ResumeDrawing in TabSelected.
        Select Case CType(e.Tab.Form, Core.UI.Controls.IForm).Exclusive
            Case IForm.ExclusivityLevel._base
                Core.UI.Controls.Painting.SuspendDrawing(Me)
            Case IForm.ExclusivityLevel._hiddentabs
            Case IForm.ExclusivityLevel._exclusivewithinform
        End Select
    End Sub

    Private Sub iMDIController_TabSelected(ByVal sender As Object, e As Infragistics.Win.UltraWinTabbedMdi.MdiTabEventArgs) Handles iController.TabSelected
        Select Case CType(e.Tab.Form, Core.UI.Controls.IForm).Exclusive
            Case IForm.ExclusivityLevel._base
                ' The typed loop variable assumes every control in TabContainer is a sub-tab.
                For Each iTab As IMDITabsSubControlerItem In TabContainer.Controls
                    If iTab.Form Is e.Tab.Form Then
                        iTab.SetActive()
                    Else
                        iTab.SetInactive()
                    End If
                Next
                Core.UI.Controls.Painting.ResumeDrawing(Me)
            Case IForm.ExclusivityLevel._hiddentabs
                ' Dropping the item unhooks FormAdded and lets SetLayout collapse the strip. The
                ' old sub-tabs stay in TabContainer but are hidden with it.
                ControlerItem = Nothing
                SetLayout()
            Case IForm.ExclusivityLevel._exclusivewithinform
                ControlerItem = Nothing
                SetLayout()
        End Select
    End Sub

    Private Sub IMDITabsSubControler_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' Deferred to the first layout pass, then skipped on every later one.
        If LayoutLoaded = False Then
            LayoutLoaded = True
            Me.Padding = New Padding(0, 0, 0, 0)
            Me.BackgroundImageLayout = ImageLayout.Tile
            Me.BackgroundImage = Core.UI.Controls.Graphic.ImageResources.IMDIMainFromTabSubControlerBackgroundImage
            TabContainer.BackgroundImage = IMDIStyle.ImageBackground
            TabContainer.BackgroundImageLayout = ImageLayout.Tile
            SetLayout()
        End If
    End Sub

    Private Sub IMDITabsSubControler_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        If iWorkplaceMaximized = False Then
            Using img As Bitmap = IMDIStyle.ImageBackground
                Using tb As New TextureBrush(img)
                    ' Without a maximized workplace, the top 3-pixel band stops 3 pixels short of
                    ' the right edge, leaving room for the right corner image. The second fill
                    ' covers everything below and is clipped to the control.
                    e.Graphics.FillRectangle(tb, New Rectangle(New Drawing.Point(0, 0), New Size(Me.Width - 3, 3)))
                    e.Graphics.FillRectangle(tb, New Rectangle(New Drawing.Point(0, 3), New Size(Me.Width, Me.Height)))
                End Using
            End Using
            Using img As Bitmap = IMDIStyle.ImageSubcontrolerRightCorn
                e.Graphics.DrawImageUnscaled(img, Me.Width - 3, 0, 3, 3)
            End Using
        Else
            Using img As Bitmap = IMDIStyle.ImageBackground
                Using tb As New TextureBrush(img)
                    ' With a maximized workplace, the band leaves 3 pixels at both ends for the
                    ' left and right corner images.
                    e.Graphics.FillRectangle(tb, New Rectangle(New Drawing.Point(3, 0), New Size(Me.Width - 6, 3)))
                    e.Graphics.FillRectangle(tb, New Rectangle(New Drawing.Point(0, 3), New Size(Me.Width, Me.Height)))
                End Using
            End Using
            Using img As Bitmap = IMDIStyle.ImageSubcontrolerRightCorn
                e.Graphics.DrawImageUnscaled(img, Me.Width - 3, 0, 3, 3)
            End Using
            Using img As Bitmap = IMDIStyle.ImageSubcontrolerLeftCorn
                e.Graphics.DrawImageUnscaled(img, 0, 0, 3, 3)
            End Using
        End If

        If Not ControlerItem Is Nothing Then
            ' Runs in the collapsed state: fewer than two forms or no item. It draws a gray
            ' 3-pixel line with end caps at y=10, which fills rows 10 to 12 of the 13-pixel strip.
            If ControlerItem.Forms.Count < 2 Then
                Using img As Bitmap = My.Resources.S_zalozka_gray_left
                    e.Graphics.DrawImageUnscaled(img, 0, 10, 3, 3)
                End Using
                Using img As Bitmap = My.Resources.S_zalozka_gray_right
                    e.Graphics.DrawImageUnscaled(img, Me.Width - 3, 10, 3, 3)
                End Using
                Using img As Bitmap = My.Resources.gray_bg
                    Using tb As New TextureBrush(img)
                        e.Graphics.FillRectangle(tb, New Rectangle(New Drawing.Point(3, 10), New Size(Me.Width - 6, 3)))
                    End Using
                End Using
            End If
        Else
            Using img As Bitmap = My.Resources.gray_bg
                Using tb As New TextureBrush(img)
                    Using img2 As Bitmap = My.Resources.S_zalozka_gray_left
                        e.Graphics.DrawImageUnscaled(img2, 0, 10, 3, 3)
                    End Using
                    Using img2 As Bitmap = My.Resources.S_zalozka_gray_right
                        e.Graphics.DrawImageUnscaled(img2, Me.Width - 3, 10, 3, 3)
                    End Using
                    e.Graphics.FillRectangle(tb, New Rectangle(New Drawing.Point(3, 10), New Size(Me.Width - 6, 3)))
                End Using
            End Using
        End If

        Using s As New SolidBrush(Color.Gainsboro)
            Using p As New Pen(Brushes.Gainsboro)
                Dim w As Integer = 8
                Dim dotWidth As Integer = 4
                Dim dotHeight As Integer = 4
                ' Draws one 4x4 dot per tab hidden on the left, 8 pixels apart at y=3. Three
                ' hidden tabs put dots at x=0, 8 and 16.
                For i As Integer = 0 To ScrollTabsOnLeft.TabsCount - 1
                    Dim dotPoint As New Point(w * i, 3)
                    Dim dotSize As New Size(dotWidth, dotHeight)
                    Dim Rect As New Rectangle(dotPoint, dotSize)
                    e.Graphics.DrawEllipse(p, Rect)
                    e.Graphics.FillEllipse(s, Rect)
                Next
                For i As Integer = 0 To ScrollTabsOnRight.TabsCount - 1
                    ' Right-side dots start 50 pixels from the right edge, just left of the
                    ' 40-pixel scroll strip, and advance leftward. At Width 500 they sit at x=450,
                    ' 442, 434.
                    Dim dotPoint As New Point(Me.Width - 45 - (5 + w * i), 3)
                    Dim dotSize As New Size(dotWidth, dotHeight)
                    Dim Rect As New Rectangle(dotPoint, dotSize)
                    e.Graphics.DrawEllipse(p, Rect)
                    e.Graphics.FillEllipse(s, Rect)
                Next
            End Using
        End Using

    End Sub

    Private Function GetFlags() As System.Windows.Forms.TextFormatFlags
        Dim eTextFormat As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        Return eTextFormat
    End Function

    ''' <summary>
    ''' Each call creates a new Font, so the caller owns it and must dispose it.
    ''' </summary>
    Private Function GetFont() As System.Drawing.Font
        Dim intFontStyle As FontStyle = FontStyle.Regular
        Dim eFont As New Drawing.Font("Calibri", 7, intFontStyle, GraphicsUnit.Point)
        Return eFont
    End Function

    Private ReadOnly Property ContainerWidth() As Integer
        Get
            ' The width left for tabs. A 500-pixel control gives 460.
            Return Me.Width - ScrollContainerRight.Width
        End Get
    End Property

    Private ReadOnly Property ScrollTabsOnRight() As HiddenTabsInfo
        Get
            Dim iHiddenTabs As New HiddenTabsInfo
            With iHiddenTabs
                Dim iTab As IMDITabsSubControlerItem
                For Each iTab In TabContainer.Controls
                    ' Converts a tab's right edge to strip coordinates by adding the scroll
                    ' offset. Example: TabContainer.Left -100 with a tab at 500, width 100, gives
                    ' 500 > 460, so it counts as hidden. A partly visible tab counts too.
                    If (iTab.Left + iTab.Width + TabContainer.Left) > ContainerWidth Then
                        .Size += iTab.Width
                        .TabsCount += 1
                        If .NextTabSize = 0 Then .NextTabSize = iTab.Width
                    End If
                Next
            End With
            Return iHiddenTabs
        End Get
    End Property

    Private ReadOnly Property ScrollTabsOnLeft() As HiddenTabsInfo
        Get
            Dim iHiddenTabs As New HiddenTabsInfo
            With iHiddenTabs
                Dim iTab As IMDITabsSubControlerItem
                For Each iTab In TabContainer.Controls
                    ' A tab counts as hidden when its left edge lies before the scroll offset.
                    ' With TabContainer.Left -120, a tab at Left 100 counts (partly hidden), but
                    ' one at 120 does not.
                    If iTab.Left < (TabContainer.Left * -1) Then
                        .Size += iTab.Width
                        .TabsCount += 1
                        If .NextTabSize = 0 Then .NextTabSize = iTab.Width
                    End If
                Next
            End With
            Return iHiddenTabs
        End Get
    End Property

    Private ReadOnly Property ScrollTabsTotal() As HiddenTabsInfo
        Get
            Dim iHiddenTabs As New HiddenTabsInfo
            With iHiddenTabs
                Dim iTab As IMDITabsSubControlerItem
                For Each iTab In TabContainer.Controls
                    ' Sums every sub-tab width, with no visibility test. AutoScrollRefresh uses
                    ' the total as the inner panel's width.
                    .Size += iTab.Width
                    .TabsCount += 1
                Next
            End With
            Return iHiddenTabs
        End Get
    End Property

    Private Sub AutoScrollRefresh(ByVal WithSuspend As Boolean)
        If WithSuspend = True Then Core.UI.Controls.Painting.SuspendDrawing(Me)
        Dim scrollWidth As IMDITabsSubControler.HiddenTabsInfo = ScrollTabsTotal
        ' Sizes the inner panel to the combined tab width so its children can extend past the
        ' visible area.
        TabContainer.Size = New Size(scrollWidth.Size, Me.Height)
        ' When everything fits, the scroll offset is reset. For example, three 120-pixel tabs
        ' total 360 ≤ 460, so Left returns to 0. Otherwise the current offset is kept.
        If scrollWidth.Size <= ContainerWidth Then
            TabContainer.Location = New Point(0, 10)
        End If

        If WithSuspend = True Then Core.UI.Controls.Painting.ResumeDrawing(Me)
    End Sub

    Private Sub ScrollLeft_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ScrollLeft.MouseDown
        Core.UI.Controls.Painting.SuspendDrawing(Me)
        Dim scrollWidth As IMDITabsSubControler.HiddenTabsInfo = ScrollTabsOnLeft
        ' Scrolls back by the width of the first left-hidden tab, clamped so Left never goes above
        ' 0. Example: -150 with a 100-pixel tab moves to -50, and the next click moves to 0 rather
        ' than 50. With nothing hidden, NextTabSize is 0 and Left stays put.
        If (TabContainer.Left + scrollWidth.NextTabSize) < 0 Then
            TabContainer.Left = TabContainer.Left + scrollWidth.NextTabSize
        Else
            TabContainer.Left = 0
        End If
        AutoScrollRefresh(False)
        Core.UI.Controls.Painting.ResumeDrawing(Me)
    End Sub

    Private Sub ScrollRight_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ScrollRight.MouseDown
        Core.UI.Controls.Painting.SuspendDrawing(Me)
        Dim scrollWidth As IMDITabsSubControler.HiddenTabsInfo = ScrollTabsOnRight
        ' Both sides subtract the same Left, so this reduces to NextTabSize < Size, which is true
        ' when more hidden width lies beyond the first hidden tab. Example: hidden tabs of 100 and
        ' 80 give Size 180, so the panel steps 100. A single hidden 100-pixel tab steps its full
        ' Size of 100.
        If (TabContainer.Left - scrollWidth.NextTabSize) > (TabContainer.Left - ScrollTabsOnRight.Size) Then
            TabContainer.Left = TabContainer.Left - scrollWidth.NextTabSize
        Else
            TabContainer.Left = TabContainer.Left - ScrollTabsOnRight.Size
        End If
        AutoScrollRefresh(False)
        Core.UI.Controls.Painting.ResumeDrawing(Me)
    End Sub

    ''' <summary>
    ''' Returns the first tab in collection order whose Left, measured inside TabContainer, is
    ''' negative, or Nothing if there is none.
    ''' </summary>
    Private Function GetLeftTabToScroll() As IMDITabsSubControlerItem
        For Each iTab As IMDITabsSubControlerItem In TabContainer.Controls
            If iTab.Left < 0 Then
                Return iTab
            End If
        Next
        Return Nothing
    End Function

    Private Function GetRightTabToScroll() As IMDITabsSubControlerItem
        Dim iRetTab As IMDITabsSubControlerItem = Nothing
        For Each iTab As IMDITabsSubControlerItem In TabContainer.Controls
            ' Keeps the last tab in the leading run whose right edge passes TabContainer.Width +
            ' 1. The first tab that fits ends the search, so later overflowing tabs are not
            ' considered.
            If iTab.Left + iTab.Width > TabContainer.Width + 1 Then
                iRetTab = iTab
            Else
                Exit For
            End If
        Next
        Return iRetTab
    End Function

    Private Sub GetLastVisibleTab()
        For Each iTab As IMDITabsSubControlerItem In TabContainer.Controls
            ' Marks overflowing tabs on either side with a border and the Invisible state, and
            ' resets fitting tabs to no border and FullVisible.
            If iTab.Left + iTab.Width > TabContainer.Width + 1 Then
                iTab.BorderStyle = BorderStyle.FixedSingle
                iTab.ScrollState = IMDITabsSubControlerItem.ScrollVisibility.Invisible
            ElseIf iTab.Left < 0 Then
                iTab.BorderStyle = BorderStyle.FixedSingle
                iTab.ScrollState = IMDITabsSubControlerItem.ScrollVisibility.Invisible
            Else
                iTab.BorderStyle = BorderStyle.None
                iTab.ScrollState = IMDITabsSubControlerItem.ScrollVisibility.FullVisible
            End If
        Next
    End Sub

    Private Sub IMDITabsSubControler_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' A resize comes from outside any suspended block, so the refresh suspends and resumes
        ' drawing itself.
        AutoScrollRefresh(True)
    End Sub

End Class
