' Shows a single-line barcode entry box: a text editor docked inside a custom-painted panel that
' draws a left end cap, a textured middle, a barcode icon and, optionally, a 31-pixel button at
' the right edge. Pressing Enter in the editor or clicking that button raises BarCodeReaded and
' passes a result variable by reference, which the handler sets. The returned value picks a
' coloured highlight for the editor. A background worker then waits 600 ms and restores the
' neutral look with the text selected. The mouse handlers keep pressed and hover flags, which the
' Paint handler reads to choose the button image.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

<DefaultEvent("BarCodeReaded")>
Public Class IFormBarCodeReader
    Inherits Panel
    Implements IKeyboardNavigationSupport

    ''' <summary>
    ''' Inner editor that holds the typed or scanned code; SearchText reads and writes its text, and
    ''' its KeyPress event is the Enter trigger.
    ''' </summary>
    Private WithEvents Field As New ITextEditor
    ''' <summary>
    ''' Controls both the right-hand padding and which right-edge graphics Paint draws.
    ''' </summary>
    Private iViewSearchButton As Boolean = True

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Property SearchText() As String
        Get
            Return Field.Text
        End Get
        Set(ByVal value As String)
            Field.Text = value
        End Set
    End Property

    Sub New()
        MyBase.New()
        ' With UserPaint and AllPaintingInWmPaint set, the Paint handler draws the whole frame;
        ' transparent back colour support is needed for the assignment below.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or
                    ControlStyles.OptimizedDoubleBuffer Or
                    ControlStyles.SupportsTransparentBackColor Or
                    ControlStyles.UserPaint, True)
        ' Minimum and maximum height are both 28 so the 28-pixel-tall images always fit exactly,
        ' while width may range from 30 to 10000.
        Me.MinimumSize = New Size(30, 28)
        Me.MaximumSize = New Size(10000, 28)
        ' Left padding 30 keeps the editor clear of the icon, which is drawn at x 4 to 28; right
        ' padding 32 keeps it clear of the 31-pixel button.
        Me.Padding = New Padding(30, 2, 32, 2)
        Me.BackColor = System.Drawing.Color.Transparent

        With Field
            .Dock = DockStyle.Fill
            .UseAppStyling = False
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.False
            .AutoSize = False
            .Appearance.TextVAlign = Infragistics.Win.VAlign.Middle
            .BorderStyle = Infragistics.Win.UIElementBorderStyle.None
            .NullText = "Čárový kód..."
            .NullTextAppearance.ForeColor = Color.Gray
            .NullTextAppearance.FontData.SizeInPoints = 10
            .NullTextAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
            .NullTextAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            .Appearance.FontData.SizeInPoints = 12
            .Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            .Appearance.TextHAlign = Infragistics.Win.HAlign.Center
            .ShowFocus = False
        End With

        Me.Controls.Add(Field)
        ' Reapplies padding from the current ViewSearchButton value after the editor is added.
        SetPadding()

    End Sub

    ''' <summary>
    ''' Hidden from the designer and property grid so that SetPadding stays the only place that sets
    ''' the layout.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Overloads Property Padding() As Padding
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal value As Padding)
            MyBase.Padding = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property Controls() As System.Windows.Forms.Control.ControlCollection
        Get
            Return MyBase.Controls
        End Get
    End Property

    Public Property ViewSearchButton() As Boolean
        Get
            Return iViewSearchButton
        End Get
        Set(ByVal value As Boolean)
            iViewSearchButton = value
            ' Changing the flag resizes the editor area and forces a repaint of the right edge.
            SetPadding()
            Me.Invalidate()
        End Set
    End Property

    Private Sub SetPadding()
        If iViewSearchButton Then
            Padding = New Padding(30, 2, 32, 2)
        Else
            ' Without the button, a right padding of 3 leaves room for the mirrored 3-pixel end
            ' cap.
            Padding = New Padding(30, 2, 3, 2)
        End If
    End Sub

    Private Sub IFormSearchField_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        ' The 3-pixel left cap comes first, then the middle texture. For example, at width 200
        ' with the button shown, the texture spans x 3 to 169 and the button occupies x 169 to
        ' 200.
        Using imgSF_left_normal = My.Resources.SF_left_normal
            e.Graphics.DrawImageUnscaled(imgSF_left_normal, New Rectangle(0, 0, 3, 28))
        End Using
        Using imgSF_middle_normal = My.Resources.SF_middle_normal
            Using tb = New TextureBrush(imgSF_middle_normal)
                If iViewSearchButton Then
                    e.Graphics.FillRectangle(tb,
                                                New Rectangle(3, 0, Me.Width - 3 - 31, 28))
                Else
                    e.Graphics.FillRectangle(tb,
                                                New Rectangle(3, 0, Me.Width - 4, 28))
                End If
            End Using
        End Using

        If iViewSearchButton Then
            If IsPressed Then
                Using imgSF_button_pressed = My.Resources.SF_button_pressed
                    e.Graphics.DrawImageUnscaled(imgSF_button_pressed, GetButtonRectangle)
                End Using
            Else
                If IsHovered Then
                    Using imgSF_button_hover = My.Resources.SF_button_hover
                        e.Graphics.DrawImageUnscaled(imgSF_button_hover, GetButtonRectangle)
                    End Using
                Else
                    Using imgSF_button_normal = My.Resources.SF_button_normal
                        e.Graphics.DrawImageUnscaled(imgSF_button_normal, GetButtonRectangle)
                    End Using
                End If
            End If
        Else
            Using imgSF_left_normal = My.Resources.SF_left_normal
                ' The left-cap image is mirrored horizontally so it can serve as the right-hand
                ' cap.
                imgSF_left_normal.RotateFlip(RotateFlipType.RotateNoneFlipX)
                e.Graphics.DrawImageUnscaled(imgSF_left_normal, New Rectangle(Me.Width - 3, 0, 3, 28))
            End Using
        End If

        ' The icon is scaled into a 24×24 square inside the 30-pixel left padding.
        Using imgbarcode_24 = My.Resources.barcode_24
            e.Graphics.DrawImage(imgbarcode_24, New Rectangle(4, 2, 24, 24))
        End Using

    End Sub

    Private Function GetButtonRectangle() As Rectangle
        ' The button is the rightmost 31 pixels at full height; at width 200 it starts at x 169.
        Dim R = New Rectangle(Size.Width - 31, 0, 31, 28)
        Return R
    End Function

    ''' <summary>
    ''' _noresult is the starting value handed to handlers, so it also stands for "no handler set
    ''' anything".
    ''' </summary>
    Public Enum BarCodeReadResults
        _noresult = -1
        BarCodefound = 1
        BarCodeNotFound = 2
        BarCodeNotFoundCreated = 3
    End Enum

    ''' <summary>
    ''' Result is ByRef so the subscriber can report back which outcome to display.
    ''' </summary>
    Public Delegate Sub BarCodeReadedEventHandler(ByRef Result As BarCodeReadResults)
    Public Event BarCodeReaded As BarCodeReadedEventHandler

    ''' <summary>
    ''' Only the panel's own area, meaning the padding where the button lies, receives these mouse
    ''' events, because the editor covers the interior.
    ''' </summary>
    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If GetButtonRectangle.Contains(e.Location) Then
            IsPressed = True
        Else
            IsPressed = False
        End If
        Me.Invalidate()
    End Sub

    Private Sub Me_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        ' Hit-testing uses the current cursor position rather than event data, so the click counts
        ' only if the pointer is still over the button.
        If GetButtonRectangle.Contains(Me.PointToClient(MousePosition)) Then
            Dim P = BarCodeReadResults._noresult
            RaiseEvent BarCodeReaded(P)
            Select Case P
                Case BarCodeReadResults.BarCodefound
                    ShowCodeFound()
                Case BarCodeReadResults.BarCodeNotFoundCreated
                    ShowCodeNotFoundCreated()
                Case BarCodeReadResults.BarCodeNotFound
                    ShowCodeNotFound()
                Case BarCodeReadResults._noresult
                    ' A result left at _noresult skips any colour flash and only resets the editor
                    ' and selects its text.
                    ShowCodeReset()
            End Select
        End If
    End Sub

    Private Sub Field_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Field.KeyPress
        ' Character 13 is Enter, which is also what barcode scanners commonly send after a code.
        If Asc(e.KeyChar) = 13 Then
            Dim P = BarCodeReadResults._noresult
            RaiseEvent BarCodeReaded(P)
            Select Case P
                Case BarCodeReadResults.BarCodefound
                    ShowCodeFound()
                Case BarCodeReadResults.BarCodeNotFoundCreated
                    ShowCodeNotFoundCreated()
                Case BarCodeReadResults.BarCodeNotFound
                    ShowCodeNotFound()
                Case BarCodeReadResults._noresult
                    ShowCodeReset()
            End Select
        End If
    End Sub


    Private Sub ShowCodeFound()
        Field.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Field.Appearance.BackColor = System.Drawing.Color.LightGreen
        Field.Appearance.BorderColor = System.Drawing.Color.ForestGreen
        ' The highlight is cleared by the worker's completion; if a delay is already running, that
        ' earlier completion resets the colour instead of starting a new 600 ms wait.
        If Not BGReset.IsBusy Then BGReset.RunWorkerAsync()
    End Sub

    Private Sub ShowCodeNotFoundCreated()
        Field.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Field.Appearance.BackColor = System.Drawing.Color.PaleGoldenrod
        Field.Appearance.BorderColor = System.Drawing.Color.Goldenrod
        If Not BGReset.IsBusy Then BGReset.RunWorkerAsync()
    End Sub

    Private Sub ShowCodeNotFound()
        Field.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Field.Appearance.BackColor = System.Drawing.Color.Pink
        Field.Appearance.BorderColor = System.Drawing.Color.Firebrick
        If Not BGReset.IsBusy Then BGReset.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Restores the borderless white look and selects all text so the next scan or keystroke
    ''' replaces the previous code.
    ''' </summary>
    Private Sub ShowCodeReset()
        Field.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Field.Appearance.BorderColor = Color.White
        Field.Appearance.BackColor = Color.White
        Field.SelectAll()
    End Sub

    ''' <summary>
    ''' Used only as a non-blocking delay timer for clearing the highlight.
    ''' </summary>
    Private WithEvents BGReset As New BackgroundWorker

    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        BGReset.Dispose()
    End Sub

    Private Sub BGReset_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGReset.DoWork
        ' The sleep runs on a worker thread, so the UI stays responsive while the colour is shown.
        System.Threading.Thread.Sleep(600)
    End Sub

    ''' <summary>
    ''' RunWorkerCompleted is raised on the thread that started the worker, here the UI thread, so
    ''' the editor can be changed directly.
    ''' </summary>
    Private Sub BGReset_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGReset.RunWorkerCompleted
        ShowCodeReset()
    End Sub

    ''' <summary>
    ''' Pressed and hover state are read by Paint to pick between the pressed, hover and normal
    ''' button images.
    ''' </summary>
    Private IsPressed As Boolean = False
    Private IsHovered As Boolean = False

    Private Sub Me_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        ' Releasing the mouse anywhere clears the pressed look.
        IsPressed = False
        Me.Invalidate()
    End Sub

    Private Sub Me_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
        ' Hover is true only while the cursor lies inside the button rectangle, not anywhere over
        ' the panel.
        If GetButtonRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHovered = True
        Else
            IsHovered = False
        End If
        Me.Invalidate()
    End Sub

    Private Sub Me_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        IsHovered = False
        Me.Invalidate()
    End Sub

    Private Sub Me_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        If GetButtonRectangle.Contains(Me.PointToClient(MousePosition)) Then
            IsHovered = True
        Else
            IsHovered = False
        End If
        Me.Invalidate()
    End Sub

    Private Sub IFormSearchField_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        ' Focus given to the panel is passed on to the editor so typing and scanning go straight
        ' into it.
        Field.Focus()
    End Sub

    Private Sub IFormBarCodeReader_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        ' Every layout pass resets the height to 28, whatever the container or docking would
        ' otherwise assign.
        Height = 28
    End Sub
End Class
