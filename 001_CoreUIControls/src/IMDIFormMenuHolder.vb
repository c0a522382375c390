' Paints a 72-pixel header strip from image resources with a caption over it, and reserves that
' strip through top padding so child controls sit below it. Captions are translated through TSaver
' under the key "MainMenuCaption", looked up by the first non-empty caption ever set. Translate
' reloads the caption automatically. In on-demand translation mode, a Ctrl+left-click opens an
' editor dialog and reloads the caption afterwards. BackgroundImage, BackColor and Padding are
' shadowed as hidden read-only properties, so through this type they keep the values set in the
' constructor.
Imports System.ComponentModel

Public Class IMDIFormMenuHolder : Inherits Panel : Implements ITranslatable

    ''' <summary>
    ''' The first non-empty caption, used as the source text for every translation lookup.
    ''' </summary>
    Private OriginValue As String = ""
    Private iCaption As String = ""
    Public Property AutoTranslate As Boolean = True
    Public Sub Translate() Implements ITranslatable.Translate
        ' Skipped in the designer or when AutoTranslate is off. Invalidate(True) also repaints
        ' child controls.
        If DesignMode = False And AutoTranslate Then
            Caption = TSaver.LoadObjectOnDemand(Me, "MainMenuCaption", OriginValue, TSaver.ActiveLanguage, True)
            Invalidate(True)
        End If
    End Sub

    Private Sub ILabel_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            ' ModifierKeys must equal Control exactly, so Ctrl+Shift or Ctrl+Alt clicks are
            ' ignored.
            If e.Button = MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                Dim ctr As New frmTranslator(Me, "MainMenuCaption", Me.Caption)
                If ctr.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' After OK, the caption is reloaded for the active language. OriginValue is
                    ' already set, so the setter does not replace it.
                    Caption = TSaver.LoadObjectOnDemand(Me, "MainMenuCaption", OriginValue, TSaver.ActiveLanguage, True)
                End If
                ' The dialog is disposed whether it returned OK or not.
                ctr.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shadowing hides the setter only through this type; a Panel-typed reference can still reach
    ''' the base setters.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
    End Property
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property Padding As Padding
        Get
            Return MyBase.Padding
        End Get
    End Property
    Public Sub New()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        MyBase.BackColor = Color.Transparent
        ' The 72-pixel top padding matches the height of the painted strip.
        MyBase.Padding = New Padding(0, 72, 0, 0)
    End Sub

    Public Property Caption As String
        Get
            Return iCaption
        End Get
        Set(value As String)
            iCaption = value
            ' Only the first non-empty value is recorded. Setting "Menu" and later a translation
            ' keeps "Menu" as the origin, while an initial empty value leaves the next assignment
            ' to become the origin.
            If OriginValue.Length = 0 Then OriginValue = value
            Invalidate()
        End Set
    End Property

    Private Sub IMDIFormMenuHolder_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Using x As Bitmap = My.Resources.S_menu_search
            e.Graphics.DrawImageUnscaled(x, 0, 0)
        End Using

        Using m As Bitmap = My.Resources.S_menu_search_middle, z As New TextureBrush(m, Drawing2D.WrapMode.TileFlipX)
            ' Tiles from x 30 to the right edge, with TileFlipX mirroring alternate tiles; the
            ' right image drawn next covers the end of the strip.
            e.Graphics.FillRectangle(z, New Rectangle(New Point(30, 0), New Size(Width - 30, 72)))
        End Using
        Using x As Bitmap = My.Resources.S_menu_search_right
            ' Uses the image's own width to align it flush with the right edge.
            e.Graphics.DrawImageUnscaled(x, Width - x.Width, 0)
        End Using


        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        PaintText(e, Color.Silver)
    End Sub

    Private Sub PaintText(ByVal pe As PaintEventArgs, ByVal Color As Color)
        ' The text box begins at x 28, is Width - 34 wide and covers the top 37 pixels; at width
        ' 200 it spans x 28–194.
        Dim rct As New Rectangle(28, 0, Width - 34, 37)
        Using f As Font = GetFont()
            ' The flags from GetFlags center the text vertically and shorten long captions with an
            ' ellipsis.
            TextRenderer.DrawText(pe.Graphics, Caption, f, rct, Color, GetFlags)
        End Using
    End Sub

    Private Function GetFlags() As TextFormatFlags
        Return TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
    End Function

    Private Function GetFont() As Font
        Dim fs As FontStyle = FontStyle.Regular
        ' A new font is created on each paint and disposed by the Using block in PaintText.
        Return New Font("Calibri", 12.0F, fs, GraphicsUnit.Point)
    End Function
End Class
