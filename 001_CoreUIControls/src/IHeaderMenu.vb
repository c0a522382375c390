' Describes one header menu entry (key, caption, drop-down flag, linked drop-down menu key,
' visibility, and press and hover state) and works out where it sits from a left, top and height.
' RG measures the caption with a single shared font and adds fixed padding plus a button width.
' RGImage, RGText and RGButton each call RG again and cut their area out of it, so all four agree
' for the same inputs. Designer attributes serialize the editable settings and hide the runtime
' state.
Imports System.ComponentModel

Public Class IHeaderMenu

#Region " Fields & Accessors "

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Key() As String = ""

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Text() As String = ""

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Private ReadOnly Property Image() As Bitmap = Nothing

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Separator() As Boolean = True

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property IsDropDown() As Boolean = True

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property DropDownMenuKey() As String = ""

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Visible() As Boolean = True

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Protected Friend Property IsPressed() As Boolean = False

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Protected Friend Property IsHovered() As Boolean = False

#End Region

#Region " Rectangles "

    ' Les valeurs en dures ne sont donc pas recommandée
    Private TextPadding As Integer = 8
    ''' <summary>
    ''' Width reserved for the drop-down arrow, counted only when IsDropDown is True.
    ''' </summary>
    Private ButtonSize As Integer = 12

    ''' <summary>
    ''' Full entry bounds: padding, measured caption width, padding, then the button width. Example:
    ''' caption 40 px wide with drop-down gives 8 + 40 + 8 + 12 = 68.
    ''' </summary>
    Public Function RG(ByVal Left As Integer, ByVal Top As Integer, ByVal Height As Integer) As Rectangle
        ' IIf evaluates both branches and returns Object, which is narrowed here to Integer.
        Dim BTN As Integer = IIf(IsDropDown, ButtonSize, 0)
        Dim TXT As Integer = TextPadding
        Dim R_Width As Integer = TXT + TextRenderer.MeasureText(Me.Text, Font).Width + TextPadding + BTN
        Return New Rectangle(Left, Top, R_Width, Height)
    End Function
    Public Function RGImage(ByVal Left As Integer, ByVal Top As Integer, ByVal Height As Integer) As Rectangle
        Dim RG As Rectangle = Me.RG(Left, Top, Height)
        Dim BTN As Integer = IIf(IsDropDown, ButtonSize, 0)
        Dim TXT As Integer = TextPadding
        ' Skips the leading padding and removes both paddings and the button. For the 68 px
        ' example this is Left + 8 with width 68 - 16 - 12 = 40, the caption width.
        Return New Rectangle(RG.Left + TXT, RG.Top, RG.Width - (TextPadding + TXT) - BTN, RG.Height)
    End Function
    Public Function RGText(ByVal Left As Integer, ByVal Top As Integer, ByVal Height As Integer) As Rectangle
        Dim RG As Rectangle = Me.RG(Left, Top, Height)
        Dim BTN As Integer = IIf(IsDropDown, ButtonSize, 0)
        Dim TXT As Integer = TextPadding
        Return New Rectangle(RG.Left + TXT, RG.Top, RG.Width - (TextPadding + TXT) - BTN, RG.Height)
    End Function
    Public Function RGButton(ByVal Left As Integer, ByVal Top As Integer, ByVal Height As Integer) As Rectangle
        Dim RG As Rectangle = Me.RG(Left, Top, Height)
        Dim BTN As Integer = IIf(IsDropDown, ButtonSize, 0)
        Dim R As Integer = TextPadding
        ' Places the button just before the trailing padding: Left + 68 - 8 - 12 = Left + 48, 12
        ' px wide. With no drop-down the width is 0.
        Return New Rectangle(RG.Left + RG.Width - TextPadding - BTN, RG.Top, BTN, RG.Height)
    End Function

#End Region

    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Friend ReadOnly Property Font() As Font
        Get
            Return HeaderFont
        End Get
    End Property
    ''' <summary>
    ''' Shared by all instances, so measurement in RG uses one font object and none is created per
    ''' call.
    ''' </summary>
    Private Shared ReadOnly HeaderFont As Font = New Font("Calibri", 14.5F, FontStyle.Regular, GraphicsUnit.Point)
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Friend Property Region() As Rectangle = New Rectangle

End Class
