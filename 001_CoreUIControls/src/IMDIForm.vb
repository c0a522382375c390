' MDI parent form that registers itself as UI.MDIForm and caps its maximum size to the working
' area of its screen. BackColor and BackgroundImage are exposed read-only. It also provides
' helpers for the status-bar progress control, the active child's size, and the point where the
' client area starts past the docked bars.
Imports System.ComponentModel

Partial Public Class IMDIForm
  Inherits IForm

  Public Sub New()
    InitializeComponent()

    ' Uses the screen containing the form's top-left corner, so the form cannot be sized beyond
    ' that screen's working area.
    MaximumSize = Screen.FromPoint(Location).WorkingArea.Size

    AutoWaitCursor = False 'Accelera la gestione del cursore per le form di tipo MDI

    UI.MDIForm = Me 'Salvo il riferimento dell'MDI nella classe UI

    Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or
                ControlStyles.OptimizedDoubleBuffer, True)
    MyBase.BackColor = Graphic.ImageResources.IMDIBackColorStatus
  End Sub

  Private Sub IMDIForm_Move(sender As Object, e As EventArgs) Handles Me.Move
    ' Recomputed only while the top edge is below y=0, so the cap follows the form when it is
    ' moved onto another screen.
    If Location.Y > 0 Then
      MaximumSize = Screen.FromPoint(Location).WorkingArea.Size
    End If
  End Sub

  Private Sub IMDIForm_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

  End Sub

  ''' <summary>
  ''' Read-only here, so callers and the designer cannot change the colour; the constructor sets it
  ''' through MyBase.
  ''' </summary>
  <
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never),
    ComponentModel.Browsable(False),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overloads ReadOnly Property BackColor As Color
    Get
      Return MyBase.BackColor
    End Get
  End Property

  <
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never),
    ComponentModel.Browsable(False),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overloads ReadOnly Property BackgroundImage As Image
    Get
      Return MyBase.BackgroundImage
    End Get
  End Property

  ''' <summary>
  ''' Returns the progress control of the first IMDIFormStatusBar among the form's direct child
  ''' controls, or Nothing if none exists.
  ''' </summary>
  Public ReadOnly Property Progress As IMDIFormStatusBarProgress
    Get
      For Each ctl As Control In Me.Controls
        If TypeOf (ctl) Is IMDIFormStatusBar Then
          Return DirectCast(ctl, IMDIFormStatusBar).Progress
        End If
      Next
      Return Nothing
    End Get
  End Property

  Public ReadOnly Property MDIChildSize As Size
    Get
      ' Without an active child, the form's own size is returned instead.
      If Not ActiveMdiChild Is Nothing Then
        Return ActiveMdiChild.Size
      Else
        Return Me.Size
      End If
    End Get
  End Property

  ''' <summary>
  ''' Adds up visible Top-docked heights and Left-docked widths; Bottom, Right, Fill and hidden
  ''' controls are ignored. Example: visible Top bars of 30 and 25 plus a Left panel of 200 give
  ''' (200, 55).
  ''' </summary>
  Public ReadOnly Property MDIChildLocation As Point
    Get
      Dim FixedHeight As Integer = 0
      Dim FixedwWidth As Integer = 0

      For Each FixedControl As Control In Controls
        If FixedControl.Dock = DockStyle.Top And FixedControl.Visible Then FixedHeight += FixedControl.Height
        If FixedControl.Dock = DockStyle.Left And FixedControl.Visible Then FixedwWidth += FixedControl.Width
      Next
      Return New Point(FixedwWidth, FixedHeight)
    End Get
  End Property
End Class
