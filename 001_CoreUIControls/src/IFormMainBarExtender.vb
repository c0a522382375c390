''' <summary>
''' Double-buffered panel that also serves as a docking area, with priority 1000 and 10-pixel
''' padding. Its background is locked to the caption colour from IStyle, because the BackColor and
''' BackgroundImage setters ignore the value passed in. Paint adds a thin gray separator along the
''' top edge.
''' </summary>
Public Class IFormMainBarExtender
  Inherits Panel
  Implements Infragistics.Win.UltraWinDock.IDockingArea

  Public ReadOnly Property PriorityLevel() As Integer Implements Infragistics.Win.UltraWinDock.IDockingArea.PriorityLevel
    Get
      Return 1000
    End Get
  End Property

  Public Sub New()
    DoubleBuffered = True
    BackColor = IStyle.BackColorCaption

    Padding = New Padding(10)
  End Sub

  ''' <summary>
  ''' Hidden from the designer and from serialization, so no image is persisted.
  ''' </summary>
  <
    ComponentModel.Browsable(False),
    ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never),
    ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Overrides Property BackgroundImage As Image
    Get
      Return MyBase.BackgroundImage
    End Get
    Set(value As Image)
      ' The assigned value is discarded and the base always receives Nothing, so the panel never
      ' shows a background image.
      MyBase.BackgroundImage = Nothing
    End Set
  End Property

  ''' <summary>
  ''' Shadows the base property: any assignment through this type is replaced by the caption colour,
  ''' and the designer neither shows nor serializes it.
  ''' </summary>
  <
   ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden),
   Diagnostics.DebuggerBrowsable(Diagnostics.DebuggerBrowsableState.Never),
   ComponentModel.Browsable(False)>
  Public Shadows Property BackColor As Color
    Get
      Return MyBase.BackColor
    End Get
    Set(value As Color)
      MyBase.BackColor = IStyle.BackColorCaption
    End Set
  End Property

  Private Sub IFormMainBarExtender_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    Using BorderPen As New Pen(Color.FromArgb(180, 180, 180))
      ' The line is inset 10 pixels from each side. For example, a 300-pixel-wide panel gets a
      ' line from x=10 to x=290 at y=0.
      e.Graphics.DrawLine(BorderPen, 10, 0, Me.Width - 10, 0)
    End Using
  End Sub
End Class
