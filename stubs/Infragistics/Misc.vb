' Stand-in for the Infragistics WinForms suite (Infragistics.Win.Misc): labels, buttons, panels,
' group boxes, splitters and the pop-up container on the WinForms controls, written from the
' project's callers. Appearances keep their values; labels apply the text ones (alignment, colour,
' font) and show the appearance image. Draw filters are kept and never called.
Imports System.ComponentModel
Imports Infragistics.Win

Namespace Infragistics.Win.Misc

    Public Enum CollapseUIType
        [Default] = 0
        None = 1
    End Enum

    Friend Module TextLayout
        ''' <summary>The TextRenderer flags for an appearance's text alignment.</summary>
        Friend Function Flags(h As HAlign, v As VAlign) As TextFormatFlags
            Dim f = TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis
            If h = HAlign.Center Then f = f Or TextFormatFlags.HorizontalCenter
            If h = HAlign.Right Then f = f Or TextFormatFlags.Right
            If v = VAlign.Middle Then f = f Or TextFormatFlags.VerticalCenter
            If v = VAlign.Bottom Then f = f Or TextFormatFlags.Bottom
            Return f
        End Function
    End Module

    ''' <summary>A label that draws its Text and its appearance image.</summary>
    Public Class UltraLabel
        Inherits Label

        Public Property Appearance As Appearance = New Appearance
        Public Property HotTrackAppearance As Appearance = New Appearance
        Public Property BackColorInternal As Color
        Public Property BorderStyleInner As UIElementBorderStyle
        Public Property BorderStyleOuter As UIElementBorderStyle
        Public Property InnerBorderPadding As Size
        Public Property ImageSize As Size
        Public Property TextRenderingMode As TextRenderingMode
        Public Property UseAppStyling As Boolean = True
        Public Property UseFlatMode As DefaultableBoolean
        Public Property UseHotTracking As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean

        ''' <summary>Space kept free at the sides (Width) and at top and bottom (Height).</summary>
        Public Shadows Property Padding As Size
            Get
                Return New Size(MyBase.Padding.Left, MyBase.Padding.Top)
            End Get
            Set(value As Size)
                MyBase.Padding = New Padding(value.Width, value.Height, value.Width, value.Height)
            End Set
        End Property

        ''' <summary>The text's size in the font OnPaint draws it with, and the padding.</summary>
        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Using f = Appearance.FontData.ToFont(Font)
                Dim s = If(Text = "", New Size(0, f.Height), TextRenderer.MeasureText(Text, f))
                Return s + MyBase.Padding.Size
            End Using
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim p = MyBase.Padding
            Dim r As New Rectangle(p.Left, p.Top, Width - p.Horizontal, Height - p.Vertical)
            Dim img = TryCast(Appearance.Image, Image)
            If img IsNot Nothing Then
                ' The image sits at its alignment (left and middle by default); text keeps clear
                ' of an image at the left or right.
                Dim s = If(ImageSize.IsEmpty, img.Size, ImageSize)
                Dim h = Appearance.ImageHAlign, v = Appearance.ImageVAlign
                Dim x = If(h = HAlign.Center, r.X + (r.Width - s.Width) \ 2, If(h = HAlign.Right, r.Right - s.Width, r.X))
                Dim y = If(v = VAlign.Top, r.Y, If(v = VAlign.Bottom, r.Bottom - s.Height, r.Y + (r.Height - s.Height) \ 2))
                e.Graphics.DrawImage(img, x, y, s.Width, s.Height)
                If h = HAlign.Right Then
                    r.Width -= s.Width + 2
                ElseIf h <> HAlign.Center Then
                    r.X += s.Width + 2
                    r.Width -= s.Width + 2
                End If
            End If
            Dim fore = If(Not Enabled, SystemColors.GrayText, If(Appearance.ForeColor.IsEmpty, ForeColor, Appearance.ForeColor))
            Using f = Appearance.FontData.ToFont(Font)
                TextRenderer.DrawText(e.Graphics, Text, f, r, fore, TextLayout.Flags(Appearance.TextHAlign, Appearance.TextVAlign))
            End Using
        End Sub
    End Class

    ''' <summary>A push button: clicks, DialogResult, AcceptButton/CancelButton come from Button.</summary>
    Public Class UltraButton
        Inherits Button

        Public Property Appearance As Appearance = New Appearance
        Public Property ButtonStyle As UIElementButtonStyle
        Public Property ImageSize As Size
        Public Property UseAppStyling As Boolean = True
        Public Property UseOsThemes As DefaultableBoolean

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' The appearance image is shown as the button's image.
            Dim img = TryCast(Appearance.Image, Image)
            If img IsNot Nothing AndAlso img IsNot MyBase.Image Then MyBase.Image = img
            MyBase.OnPaint(e)
        End Sub
    End Class

    Public Class UltraDropDownButton
        Inherits UltraButton
    End Class

    ''' <summary>A panel whose child controls live in its ClientArea panel.</summary>
    Public Class UltraPanel
        Inherits Panel

        Public Sub New()
            ClientArea = New Panel With {.Dock = DockStyle.Fill}
            Controls.Add(ClientArea)
        End Sub

        Public ReadOnly Property ClientArea As Panel
        Public Property Appearance As Appearance = New Appearance
    End Class

    Public Class UltraGroupBox
        Inherits GroupBox
        Implements ISupportInitialize

        Public Property Appearance As Appearance = New Appearance

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A splitter that resizes the control docked before it (WinForms Splitter).</summary>
    Public Class UltraSplitter
        Inherits Splitter

        Public Property Appearance As Appearance = New Appearance
        Public Property ButtonAppearance As Appearance = New Appearance
        Public Property CollapsedAppearance As Appearance = New Appearance
        Public Property CollapsedButtonAppearance As Appearance = New Appearance
        Public Property HotTrackingAppearance As Appearance = New Appearance
        Public Property HotTrackingButtonAppearance As Appearance = New Appearance
        Public Shadows Property BorderStyle As UIElementBorderStyle
        Public Property CollapseUIType As CollapseUIType
        Public Property DrawFilter As IUIElementDrawFilter
        Public Property RestoreExtent As Integer
        Public Property UseAppStyling As Boolean = True
        Public Property UseHotTracking As DefaultableBoolean
        Public Property UseOsThemes As DefaultableBoolean
    End Class

    ''' <summary>The element of a splitter, as draw filters see it.</summary>
    Public Class UltraSplitterControlUIElement
        Inherits ControlUIElementBase
        Public Sub New(splitter As UltraSplitter)
            MyBase.New(splitter)
            Me.Splitter = splitter
        End Sub
        Public ReadOnly Property Splitter As UltraSplitter
    End Class

    ''' <summary>Shows its PopupControl in a drop-down at a screen point.</summary>
    Public Class UltraPopupControlContainer
        Inherits Component

        Private WithEvents DropDown As ToolStripDropDown
        Private Host As ToolStripControlHost

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property PopupControl As Control
        Public Property DropDownResizeHandleStyle As DropDownResizeHandleStyle
        Public ReadOnly Property DropDownResizeHandleAppearance As New Appearance
        Public Property UseAppStyling As Boolean = True

        Public Event Opening As CancelEventHandler
        Public Event Opened As EventHandler
        Public Event Closed As EventHandler

        Public Sub Show(location As Point)
            If PopupControl Is Nothing Then Return
            If DropDown Is Nothing Then DropDown = New ToolStripDropDown With {.Padding = Padding.Empty}
            If Host Is Nothing OrElse Host.Control IsNot PopupControl Then
                DropDown.Items.Clear()
                Host = New ToolStripControlHost(PopupControl) With {.AutoSize = False, .Margin = Padding.Empty, .Padding = Padding.Empty}
                DropDown.Items.Add(Host)
            End If
            ' The control keeps its own font: in the drop-down's font Mono would scale it again
            ' after the popup took its size, and cut it off.
            DropDown.Font = PopupControl.Font
            Host.Size = PopupControl.Size
            DropDown.Show(location)
        End Sub

        Public Sub Close()
            If DropDown IsNot Nothing Then DropDown.Close()
        End Sub

        Private Sub DropDown_Opening(sender As Object, e As CancelEventArgs) Handles DropDown.Opening
            RaiseEvent Opening(Me, e)
        End Sub
        Private Sub DropDown_Opened(sender As Object, e As EventArgs) Handles DropDown.Opened
            RaiseEvent Opened(Me, e)
        End Sub
        Private Sub DropDown_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles DropDown.Closed
            RaiseEvent Closed(Me, e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso DropDown IsNot Nothing Then DropDown.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
