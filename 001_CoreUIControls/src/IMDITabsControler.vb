' Mirrors the tabs of an UltraTabbedMdiManager as a vertical list of IMDITabsControlerItem entries
' inside a docking-area panel. Forms of the same type share one entry, matched on the type name.
' Manager events drive the list: InitializeTab adds a form to its entry or creates one,
' TabSelected marks the matching entry active and tracks the exclusivity level, and TabClosing
' removes forms and drops emptied entries. After each change the holder height is recomputed from
' the entry count and a custom scrollbar is synced to the inner container's scroll metrics. An
' IForm whose level is hidden-tabs or exclusive-within-form gets no entry.
Option Strict On

Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinTabs
Imports Core.UI.Controls.Graphic

Public Class IMDITabsControler
    Inherits System.Windows.Forms.Panel
    Implements Infragistics.Win.UltraWinDock.IDockingArea

    ''' <summary>
    ''' Shared style notifier; a style change only repaints this panel.
    ''' </summary>
    Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents
    Private isInitialized As Boolean = False

    Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
        Me.Invalidate()
    End Sub

    Private Sub MeDisposed() Handles Me.Disposed
        ' Assigning Nothing to a WithEvents field detaches its handler, so the disposed panel
        ' stops receiving StyleChanged.
        StyleControlEvents = Nothing
    End Sub

    Public ReadOnly Property PriorityLevel() As Integer Implements Infragistics.Win.UltraWinDock.IDockingArea.PriorityLevel
        Get
            Return 3
        End Get
    End Property

    Private WithEvents iMDIController As UltraTabbedMdiManager

    Public Event TabClosing(ByVal sender As Object, ByVal e As CancelableMdiTabEventArgs)
    Public Event TabSelecting(ByVal sender As Object, ByVal e As CancelableMdiTabEventArgs)
    Public Event TabSelected(ByVal sender As Object, ByVal e As MdiTabEventArgs)

    Public Sub New()
        isInitialized = False
        Me.MaxTabs = 6
        Me.TabContainer = New Panel
        Me.TabContainerHolder = New Panel
        Me.ScrollBar = New IMDITabsScrollBar
        Me.Splitter = New IMDISplitterHorizontal
        Me.MaxSizePercent = 50
        ' Starting at _base means the first IForm selected with another level raises
        ' OnExclusiveLevelChange with _base as the previous level.
        iLastExclusiveLevel = IForm.ExclusivityLevel._base

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' Set through MyBase because BackColor is shadowed read-only below.
        MyBase.BackColor = Color.Transparent

        Me.AutoScroll = True
        ' The child panels and scrollbar are created above, and MaxTabs is set, before these calls
        ' use them.
        CreateControls()
        AutoSizeRefresh()
        AutoScrollRefresh(False)
        isInitialized = True

    End Sub

    Public Property MaxTabs As Integer
    Private WithEvents TabContainer As Panel
    Private WithEvents TabContainerHolder As Panel
    Private WithEvents ScrollBar As IMDITabsScrollBar
    Private WithEvents Splitter As IMDISplitterHorizontal

    Public ReadOnly Property TabsCount As Integer
        Get
            Return Me.TabContainer.Controls.Count
        End Get
    End Property

    Private Sub CreateControls()

        Me.TabContainer.Height = CInt(Me.Height / 2)

        Me.TabContainerHolder.Dock = DockStyle.Top
        Me.TabContainerHolder.AutoScroll = False

        Me.TabContainer.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)

        Me.Controls.Add(TabContainerHolder)
        Me.Splitter.Dock = DockStyle.Top
        Me.Controls.Add(Me.Splitter)
        Me.TabContainerHolder.Controls.Add(Me.TabContainer)

        Me.TabContainer.Dock = DockStyle.Fill
        Me.TabContainer.BackgroundImage = ImageResources.IMDIMainFromTabControlerBackgroundImage
        Me.TabContainer.BringToFront()

        Me.TabContainer.AutoScroll = False
        Me.ScrollBar.Visible = False
        Me.ScrollBar.Maximum = 50
        Me.ScrollBar.AutoSize = False

        Me.ScrollBar.Dock = DockStyle.Right

        Me.ScrollBar.Width = 15

        ' The scrollbar is sent to the back so it claims its right-hand strip before TabContainer
        ' fills the remaining width.
        Me.TabContainerHolder.Controls.Add(Me.ScrollBar)
        Me.ScrollBar.Visible = True
        Me.ScrollBar.SendToBack()

        Me.TabContainerHolder.BringToFront()
        Me.Splitter.BringToFront()

    End Sub

    ''' <summary>
    ''' Keeps the splitter and holder at the back whenever another control is added, so they dock
    ''' first and stay at the top. The holder goes back last, so it sits above the splitter.
    ''' </summary>
    Private Sub IMDITabsControler_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        Me.Splitter.SendToBack()
        Me.TabContainerHolder.SendToBack()
    End Sub

    Private Sub IMDITabsControler_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Me.TabContainer.Controls.Remove(ScrollBar)
        Me.Controls.Remove(TabContainer)
        ScrollBar.Dispose()
        TabContainer.Dispose()
    End Sub

    ''' <summary>
    ''' The setter applies border and tab styles to the new manager, so the value must not be
    ''' Nothing. Assigning the WithEvents field also moves the handlers below to that manager.
    ''' </summary>
    Public Property MDIController() As UltraTabbedMdiManager
        Get
            Return Me.iMDIController
        End Get
        Set(value As UltraTabbedMdiManager)
            Me.iMDIController = value
            Me.iMDIController.BorderStyle = CType(2, MdiClientBorderStyle)
            Me.iMDIController.TabGroupSettings.TabStyle = CType(6, TabStyle)
        End Set
    End Property

    Public Property MaxSizePercent As Integer

    ''' <summary>
    ''' Entries before the matching one are deactivated as the loop passes them. Example: with
    ''' entries A, B, C and a new form of type B, A is deactivated, the form joins B and C is
    ''' untouched. A new type D deactivates all three and gets a new entry.
    ''' </summary>
    Private Sub iMDIController_InitializeTab(ByVal sender As Object, ByVal e As MdiTabEventArgs) Handles iMDIController.InitializeTab
        If TypeOf e.Tab.Form Is IForm Then If CType(e.Tab.Form, IForm).Exclusive = IForm.ExclusivityLevel._hiddentabs Then Return
        If TypeOf e.Tab.Form Is IForm Then If CType(e.Tab.Form, IForm).Exclusive = IForm.ExclusivityLevel._exclusivewithinform Then Return

        Painting.SuspendDrawing(Me)
        For Each c As Object In Me.TabContainer.Controls
            If TypeOf c Is IMDITabsControlerItem Then
                Dim c1 As IMDITabsControlerItem = DirectCast(c, IMDITabsControlerItem)

                If c1.FormType = e.Tab.Form.GetType.ToString Then
                    c1.AddForm(e.Tab.Form)
                    ' Drawing is resumed on this early exit too, so every SuspendDrawing above is
                    ' paired.
                    Painting.ResumeDrawing(Me)
                    Return
                Else
                    c1.SetInactive()
                End If

            End If
        Next

        Dim ic As New IMDITabsControlerItem(e.Tab.Form, Me)
        Me.TabContainer.Controls.Add(ic)
        ic.Dock = DockStyle.Top
        ' Height is recomputed first, because resizing the holder changes what the scroll sync
        ' reads.
        AutoSizeRefresh()
        AutoScrollRefresh(False)
        Painting.ResumeDrawing(Me)
    End Sub

    Public Event OnSlectedItemChanged(ByVal e As IMDITabsControlerItem)
    Public Event OnExclusiveLevelChange(ByVal Level As IForm.ExclusivityLevel, ByVal PrevLevel As IForm.ExclusivityLevel)

    Private iLastExclusiveLevel As IForm.ExclusivityLevel

    Public ReadOnly Property ExclusiveLevel As IForm.ExclusivityLevel
        Get
            Return Me.iLastExclusiveLevel
        End Get
    End Property

    ''' <summary>
    ''' When there is no active MDI child, nothing happens: no event is raised and drawing is not
    ''' suspended.
    ''' </summary>
    Private Sub iMDIController_TabSelecting(ByVal sender As Object, ByVal e As CancelableMdiTabEventArgs) Handles iMDIController.TabSelecting

        ' Selection is refused while the active child is an IForm exclusive within its form.
        If Me.iMDIController.MdiParent.ActiveMdiChild IsNot Nothing Then
            If TypeOf Me.iMDIController.MdiParent.ActiveMdiChild Is IForm AndAlso CType(Me.iMDIController.MdiParent.ActiveMdiChild, IForm).Exclusive = IForm.ExclusivityLevel._exclusivewithinform Then
                e.Cancel = True
            Else
                ' Drawing stays suspended until TabSelected resumes it after updating the entries.
                Painting.SuspendDrawing(Me)
                RaiseEvent TabSelecting(sender, e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Starting at zero forces the first AutoSizeRefresh to do its work.
    ''' </summary>
    Private LastControlsCount As Integer = 0

    Private Sub iMDIController_TabSelected(ByVal sender As Object, ByVal e As MdiTabEventArgs) Handles iMDIController.TabSelected

        ' Selecting an exclusive-within-form IForm leaves the entries untouched and raises no
        ' TabSelected, but it still updates the exclusivity level below.
        If Not (TypeOf e.Tab.Form Is IForm AndAlso CType(e.Tab.Form, IForm).Exclusive = IForm.ExclusivityLevel._exclusivewithinform) Then
            For Each c As Object In Me.TabContainer.Controls
                If TypeOf c Is IMDITabsControlerItem Then
                    Dim c1 As IMDITabsControlerItem = DirectCast(c, IMDITabsControlerItem)

                    If c1.FormType = e.Tab.Form.GetType.ToString Then
                        c1.SetActive()
                        c1.ActiveForm = e.Tab.Form
                        ' Raised once for each entry whose type matches the selected form.
                        RaiseEvent OnSlectedItemChanged(c1)
                    Else
                        c1.SetInactive()
                    End If


                End If
            Next

            Painting.ResumeDrawing(Me)
            RaiseEvent TabSelected(sender, e)

        End If

        ' Tracked for any IForm, including those without an entry. Example: from _base, selecting
        ' an exclusive-within-form form raises (exclusive-within-form, _base). Non-IForm forms
        ' never change the level.
        If TypeOf e.Tab.Form Is IForm Then
            If Not CType(e.Tab.Form, IForm).Exclusive = Me.iLastExclusiveLevel Then

                Dim PrevLevel As IForm.ExclusivityLevel = iLastExclusiveLevel
                iLastExclusiveLevel = CType(e.Tab.Form, IForm).Exclusive
                RaiseEvent OnExclusiveLevelChange(CType(e.Tab.Form, IForm).Exclusive, PrevLevel)
            End If
        End If

    End Sub

    Private Sub iMDIController_TabClosing(ByVal sender As Object, ByVal e As CancelableMdiTabEventArgs) Handles iMDIController.TabClosing

        Dim c2 As Integer = 0

        ' Subscribers see the list before the closing form leaves it, and a cancelled close keeps
        ' its entry.
        RaiseEvent TabClosing(sender, e)
        If e.Cancel Then Exit Sub

        Painting.SuspendDrawing(Me)
        For Each c As Object In Me.TabContainer.Controls
            If TypeOf c Is IMDITabsControlerItem Then
                Dim c1 As IMDITabsControlerItem = DirectCast(c, IMDITabsControlerItem)

                If c1.FormType = e.Tab.Form.GetType.ToString Then
                    ' The last form of an entry takes the whole entry with it and disposes it;
                    ' otherwise only the form leaves the entry.
                    If c1.Forms.Count = 1 Then
                        c1.Forms.Remove(e.Tab.Form)
                        Me.TabContainer.Controls.Remove(c1)
                        c1.Dispose()
                    Else
                        c1.RemoveForm(e.Tab.Form)
                    End If
                End If

            End If
        Next

        ' Counts the entries that remain after removal. With none left, subscribers get Nothing as
        ' the selected item.
        For Each c As Object In Me.TabContainer.Controls
            If TypeOf c Is IMDITabsControlerItem Then
                c2 += 1
            End If
        Next

        AutoSizeRefresh()
        AutoScrollRefresh(False)

        If c2 = 0 Then
            RaiseEvent OnSlectedItemChanged(Nothing)
        End If

        Painting.ResumeDrawing(Me)

    End Sub

    ''' <summary>
    ''' Runs only when the control count changed, or when the last count was zero. Each entry takes
    ''' 36 pixels plus 4 overall, capped at MaxTabs. Example: 3 entries with MaxTabs 6 gives 112; 9
    ''' entries give 220. The count includes every control in TabContainer, not only entries.
    ''' </summary>
    Private Sub AutoSizeRefresh()
        If Not Me.LastControlsCount = Me.TabContainer.Controls.Count Or Me.LastControlsCount = 0 Then
            Me.LastControlsCount = Me.TabContainer.Controls.Count

            Dim iControlCount As Integer = Me.TabContainer.Controls.Count
            Dim ContainerHeight As Integer = 0

            If iControlCount = 0 Then
                ContainerHeight = 0
            ElseIf iControlCount > 0 And iControlCount < MaxTabs Then
                ContainerHeight = (36 * iControlCount) + 4
            Else
                ContainerHeight = (36 * MaxTabs) + 4
            End If

            Me.TabContainerHolder.Height = ContainerHeight

            ' With no controls the holder collapses to zero and the splitter is hidden.
            If Me.LastControlsCount = 0 Then
                Me.Splitter.Visible = False
            Else
                Me.Splitter.Visible = True
                Me.TabContainerHolder.SendToBack()
            End If

        End If
    End Sub

    ''' <summary>
    ''' AutoScroll is switched on only long enough for TabContainer to compute its vertical scroll
    ''' metrics, which are copied to the custom scrollbar. It is then switched off so the built-in
    ''' scrollbar does not show. Callers already inside a drawing suspension pass False.
    ''' </summary>
    Private Sub AutoScrollRefresh(WithSuspend As Boolean)
        If WithSuspend Then Painting.SuspendDrawing(Me.TabContainerHolder)
        Me.TabContainer.AutoScroll = True

        Me.ScrollBar.LargeChange = Me.TabContainer.VerticalScroll.LargeChange
        Me.ScrollBar.Minimum = 0
        Me.ScrollBar.Maximum = Me.TabContainer.VerticalScroll.Maximum
        Me.ScrollBar.Visible = Me.TabContainer.VerticalScroll.Visible
        Me.TabContainer.AutoScroll = False
        If WithSuspend Then Painting.ResumeDrawing(Me.TabContainerHolder)

    End Sub

    ''' <summary>
    ''' The scrollbar value becomes the container's vertical scroll offset.
    ''' </summary>
    Private Sub ScrollBar_ValueChanged(Value As Integer) Handles ScrollBar.ValueChanged
        Me.TabContainer.AutoScrollPosition = New Point(0, Value)
        Me.TabContainer.Invalidate()
    End Sub

    Private Sub TabContainer_ControlAdded(sender As Object, e As ControlEventArgs) Handles TabContainer.ControlAdded
    End Sub

    Private Sub TabContainer_ControlRemoved(sender As Object, e As ControlEventArgs) Handles TabContainer.ControlRemoved
    End Sub

    ''' <summary>
    ''' Any height change of the holder, from AutoSizeRefresh or otherwise, re-syncs the scrollbar.
    ''' </summary>
    Private Sub TabContainerHolder_Resize(sender As Object, e As EventArgs) Handles TabContainerHolder.Resize

        AutoScrollRefresh(True)
    End Sub

    ''' <summary>
    ''' Hidden from the designer and read-only, so the tab background image cannot be set through
    ''' the panel.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> <EditorBrowsable(EditorBrowsableState.Never)>
    Public Shadows ReadOnly Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
    End Property

    ''' <summary>
    ''' Read-only and hidden; the panel stays Transparent as set in the constructor.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> <EditorBrowsable(EditorBrowsableState.Never)>
    Public Shadows ReadOnly Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
    End Property

End Class
