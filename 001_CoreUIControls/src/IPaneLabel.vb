' Draws a fixed-height, 63-pixel pane header on a dark background: a circle image with a short
' HeaderValue inside it, with HeaderText and HeaderDescription to its right. Before Translate
' runs, the first non-empty HeaderText is kept as the original. Any later different text marks the
' label as dynamic, which permanently excludes it from translation. Translate loads or saves the
' header by the "headertext" key through TSaver. In on-demand mode, Ctrl+left-click opens
' frmTranslator. Each property setter invalidates the control, so Paint redraws from the current
' values.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Public Class IPaneLabel
    Inherits Control
    Implements ITranslatable

    Public Sub Translate() Implements ITranslatable.Translate
        'start translation here
        Translated = True
        If Not DesignMode And AutoTranslate Then
            If Not DynamicValue Then
                If TSaver.BasicLanguage = TSaver.ActiveLanguage Then Me.HeaderText = OriginValue : Exit Sub
                Select Case TSaver.EnableTranslationMode
                    Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                        Me.HeaderText = TSaver.LoadObject(Me, "headertext", Me.HeaderText)
                    Case TSaver.TranslatorMode._WriteUntranslated
                        TSaver.SaveObject(Me, "headertext", Me.HeaderText)
                End Select
            Else
                'Mark dynamic text in show-translated mode
                If TSaver.EnableTranslationMode = TSaver.TranslatorMode._ShowTranslated Then
                    ' In show-translated mode a dynamic label displays this marker instead of its
                    ' text.
                    Me.HeaderText = "[D]"
                End If
            End If
        End If
    End Sub

    Private Sub Me_TextChanged() Handles Me.HeaderTextChanged
        ' Tracking only runs before Translate. The first non-empty value becomes the original, and
        ' any later value that differs marks the label as dynamic.
        If Not DesignMode And AutoTranslate And Not Translated Then
            If OriginValue.Length = 0 And HeaderText.Length > 0 Then OriginValue = HeaderText : Exit Sub
            If OriginValue.Length > 0 Then
                'Handle dynamic Text changes
                'If value is not matched original and translated value, setup DynamicValue field to blocks translation for this field (permanently)
                If OriginValue <> HeaderText Then DynamicValue = True
            End If
        End If
    End Sub

#Region "Translator Helper"
    Public Property AutoTranslate As Boolean
    Private Property Translated As Boolean
    Private Property DynamicValue As Boolean
    Private Property OriginValue As String

    Private Sub ILabel_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If AutoTranslate And Not DynamicValue Then
                ' Only a left click with Ctrl alone held opens the translator. Any other modifier
                ' combination does nothing.
                If e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then
                    With New frmTranslator(Me, "headertext", OriginValue)
                        If .ShowDialog = System.Windows.Forms.DialogResult.OK Then Me.HeaderText = TSaver.LoadObjectOnDemand(Me, "headertext", OriginValue, TSaver.ActiveLanguage, True)
                        .Dispose()
                    End With
                End If
            Else
                ' A dynamic label gets a message box on Ctrl+left-click instead of opening the
                ' translator.
                If AutoTranslate And e.Button = MouseButtons.Left And ModifierKeys = Keys.Control Then MsgBox("Dynamic control. Can't be translated outside a code.")
            End If
        End If
    End Sub
#End Region

    Public Property HeaderText As String
        Get
            Return iHeaderText
        End Get
        Set(value As String)
            iHeaderText = value
            ' The event fires before the repaint, so the original text is captured before
            ' Translate can replace it.
            RaiseEvent HeaderTextChanged()
            Me.Invalidate()
        End Set
    End Property
    Private iHeaderText As String

    Public Property HeaderDescription As String
        Get
            Return iHeaderDescription
        End Get
        Set(value As String)
            iHeaderDescription = value
            Me.Invalidate()
        End Set
    End Property
    Private iHeaderDescription As String

    Public Sub New()
        AutoTranslate = True
        Translated = False
        DynamicValue = False
        OriginValue = ""
        ' The strings start empty rather than Nothing, so the Length checks in Me_TextChanged and
        ' the text drawing work before any value is set.
        iHeaderText = ""
        iHeaderDescription = ""
        iHeaderValue = ""
        ' Double buffering reduces flicker during the full repaint that follows each Invalidate.
        Me.DoubleBuffered = True
    End Sub
    Public Property HeaderValue As String
        Get
            Return iHeaderValue
        End Get
        Set(value As String)
            iHeaderValue = value
            Me.Invalidate()
        End Set
    End Property
    Private iHeaderValue As String

    <EditorBrowsable(EditorBrowsableState.Always)>
    <Browsable(False)>
    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            MyBase.BackColor = value
        End Set
    End Property

    Public Event HeaderTextChanged()

    <EditorBrowsable(EditorBrowsableState.Always)>
    <Browsable(False)>
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
            ' Setting Text raises HeaderTextChanged, but the handler compares HeaderText, so Text
            ' changes leave the original unchanged unless HeaderText also differs.
            RaiseEvent HeaderTextChanged()
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Always)>
    <Browsable(False)>
    Public Overrides Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(value As Image)
            MyBase.BackgroundImage = value
        End Set
    End Property

    Private Sub IPaneLabel_Layout(sender As Object, e As LayoutEventArgs) Handles MyBase.Layout
        Me.BackColor = Color.FromArgb(40, 55, 65)
        ' The guard keeps the height fixed at 63 and stops the height change from triggering
        ' layout again and again.
        If Me.Height <> 63 Then Me.Height = 63
    End Sub

    Private Sub IPaneLabel_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Using circle As Bitmap = My.Resources.DockPaneCircle
            ' The circle is drawn at its own size at (10,10). The 43×43 rectangle below, starting
            ' at (12,10), places HeaderValue over it.
            e.Graphics.DrawImageUnscaled(circle, 10, 10)
        End Using

        e.Graphics.TextRenderingHint = TextRenderingHint.SingleBitPerPixel
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.CompositingQuality = CompositingQuality.HighQuality

        'draw icon text
        Dim RectIcon As New Rectangle(12, 10, 43, 43)
        ' HeaderValue is fitted to about 38 pixels wide, with a font starting at 10 points and
        ' growing to at most 19.
        Using fnt As Font = GetFont(HeaderValue, 38, 10, 18)
            TextRenderer.DrawText(e.Graphics, HeaderValue, fnt, RectIcon, Color.White, GetFlags())
        End Using

        'draw main text
        Dim RectLabel As New Rectangle(60, 10, Me.Width - 50, 22)
        Dim Flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        Using fnt As Font = GetFont(13)
            TextRenderer.DrawText(e.Graphics, HeaderText, fnt, RectLabel, Color.White, Flags)
        End Using

        'draw label
        Dim RectDescr As New Rectangle(62, RectLabel.Top + RectLabel.Height, Me.Width - 50, 18)
        Flags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
        Using fnt As Font = GetFont(9)
            TextRenderer.DrawText(e.Graphics, HeaderDescription, fnt, RectDescr, Color.White, Flags)
        End Using

    End Sub

    Private Function GetFlags() As TextFormatFlags
        Dim Flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis

        Return Flags
    End Function

    Private Function GetFont(Text As String, targetWidth As Integer, StartSize As Integer, MaxSize As Integer) As Font
        Dim style As FontStyle = FontStyle.Regular
        Dim emSize As Integer = StartSize
        Dim fnt As Font = New Font("Calibri", emSize, style, GraphicsUnit.Point)
        ' A text that is already as wide as the target at the start size is returned at that size
        ' without growing.
        If TextRenderer.MeasureText(Text, fnt).Width >= targetWidth Then Return fnt
        ' The loop stops once the text is wider than the target or emSize passes MaxSize. For a
        ' start size of 10 and a maximum of 18, it can reach 19 points, and each replaced font is
        ' disposed.
        While TextRenderer.MeasureText(Text, fnt).Width <= targetWidth And emSize <= MaxSize
            emSize += 1
            fnt.Dispose()
            fnt = New Font("Calibri", emSize, style, GraphicsUnit.Point)
        End While

        Return fnt
    End Function
    ''' <summary>
    ''' Returns a new regular-style font in points at the given size. The caller disposes it.
    ''' </summary>
    Private Function GetFont(Size As Integer) As Font
        Dim style As FontStyle = FontStyle.Regular
        Dim emSize As Integer = Size
        Dim fnt As Font = New Font("Calibri", emSize, style, GraphicsUnit.Point)

        Return fnt
    End Function

End Class
