Imports System.Drawing.Drawing2D
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Panel that draws itself as an 18-pixel-wide down-arrow button and, when clicked, opens a popup
''' menu from an IToolbar chosen by key. SetMenu must be called before the first click; until then a
''' click only shows a warning.
''' </summary>
<Serializable>
Public Class IFormButtonDropdownMini
    Inherits Panel

    ''' <summary>
    ''' Set only by SetMenu and read on every MouseDown, so the menu can be swapped between clicks.
    ''' </summary>
    Private iTools As IToolbar = Nothing
    Private iToolsKey As String = ""
    ''' <summary>
    ''' Stores the toolbar and key without checking them; a key the toolbar lacks is caught only at
    ''' click time by Tools.Exists.
    ''' </summary>
    Public Sub SetMenu(t As IToolbar, Key As String)
        iTools = t
        iToolsKey = Key
    End Sub

    ''' <summary>
    ''' Pressed and hovered flags are set by the mouse handlers, and each change is followed by
    ''' Invalidate so that Paint sees the new state.
    ''' </summary>
    Private Property IsPressed As Boolean = False
    Private Property IsHovered As Boolean = False

    Enum ButtonState
        base = 1
        hover = 2
        pressed = 3
    End Enum

    Public Property Image As System.Drawing.Bitmap = Nothing

    Public Sub New()
        ' WinForms requires SupportsTransparentBackColor before BackColor can be Transparent, so
        ' the next line would throw without it; UserPaint with AllPaintingInWmPaint leaves all
        ' drawing to the Paint handler.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint, True)
        Me.BackColor = Drawing.Color.Transparent
    End Sub

    Private Sub CaptionButton_Layout(sender As Object, e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' Width is forced to 18 on every layout, whatever the designer sets.
        Me.Width = 18
        Me.BorderStyle = BorderStyle.None
    End Sub

    Private Sub CaptionButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Same guard as the large variant: a warning appears and no popup is shown.
        If iTools Is Nothing Then MsgBox("Internal toolbar not set", MsgBoxStyle.Exclamation) : Exit Sub
        If iTools.Tools.Exists(iToolsKey) = False Then MsgBox("Internal toolbar menu key not found (key=" & iToolsKey & ")", MsgBoxStyle.Exclamation) : Exit Sub

        ' The flag is set and a repaint queued before ShowPopup, so the pressed state is requested
        ' before the menu opens.
        IsPressed = True
        ' A plain Invalidate is enough here because this control paints itself.
        Me.Invalidate()
        ' Client point (0, Height) is the bottom-left corner, for example (0, 20) when Height is
        ' 20; converting it to screen coordinates opens the popup directly under the button.
        iTools.ShowPopup(iToolsKey, Me, Me.PointToScreen(New Point(0, Me.Height)))
    End Sub

    Private Sub CaptionButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        ' Clears the pressed flag set in MouseDown and queues a repaint.
        IsPressed = False
        Me.Invalidate()
    End Sub

    Private Sub CaptionButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        IsHovered = True
        Me.Invalidate()
    End Sub

    Private Sub CaptionButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        IsHovered = False
        Me.Invalidate()
    End Sub

    Private Sub MyButton_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Try
            ' With Width 18: (18 - 8) / 2 - 3 = 2. The / operator gives a Double, which is
            ' converted back to Integer.
            Dim center As Integer = ((Me.Width - 8) / 2) - 3
            ' Every branch draws the same 8x7 arrow at the same spot, so hover and press make no
            ' visible difference.
            If IsHovered = False Then
                If IsPressed = False Then
                    ' The arrow is taken from the resources, and the Using block disposes it right
                    ' after it is drawn at (center, 8).
                    Using bt As Bitmap = My.Resources.ico_sipka_dwn
                        e.Graphics.DrawImageUnscaled(bt, center, 8, 8, 7)
                    End Using
                Else
                    Using bt As Bitmap = My.Resources.ico_sipka_dwn
                        e.Graphics.DrawImageUnscaled(bt, center, 8, 8, 7)
                    End Using
                End If
            Else
                If IsPressed = False Then
                    If IsPressed = False Then
                        Using bt As Bitmap = My.Resources.ico_sipka_dwn
                            e.Graphics.DrawImageUnscaled(bt, center, 8, 8, 7)
                        End Using
                    Else
                        Using bt As Bitmap = My.Resources.ico_sipka_dwn
                            e.Graphics.DrawImageUnscaled(bt, center, 8, 8, 7)
                        End Using
                    End If
                Else
                    If IsPressed = False Then
                        Using bt As Bitmap = My.Resources.ico_sipka_dwn
                            e.Graphics.DrawImageUnscaled(bt, center, 8, 8, 7)
                        End Using
                    Else
                        Using bt As Bitmap = My.Resources.ico_sipka_dwn
                            e.Graphics.DrawImageUnscaled(bt, center, 8, 8, 7)
                        End Using
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any drawing error, such as a missing resource, is shown in a message box instead of
            ' escaping the Paint event.
            MsgBox(ex.Message.ToString)
        End Try

    End Sub


End Class
