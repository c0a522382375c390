' Draws the status strip of an MDI-style form. A progress control is docked on the left. The right
' side holds a row of text cells: form opener text, activity countdown, primary and secondary
' database servers, screen resolution, database server version and application version, followed
' by a resize grip. Each cell rectangle is computed on demand from right to left, anchored to the
' left edge of its right-hand neighbour, so a change to any text shifts every cell to its left.
' Setters store the value, call SetSize to resize the progress control and refresh the resolution
' text, then invalidate so Paint redraws from the same rectangles. Pressing the grip starts a
' bottom-right resize of the parent, which is cast to IForm wherever it is used.
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinDock
Imports Core.UI.Controls.Licencing

Public Class IMDIFormStatusBar
    Inherits Panel
    Implements IDockingArea, IMDIFormStatusBarExtensionSupport

    ''' <summary>
    ''' Docked left by the constructor. Its width is written only by SetSize, which ends it 65
    ''' pixels before the form opener cell.
    ''' </summary>
    Private WithEvents PG As New IMDIFormStatusBarProgress

    ''' <summary>
    ''' Placeholder texts shown until SetVersion or SetDBServerVersion replaces them.
    ''' </summary>
    Private VersionInfo As String = "Version xx.xx.xxxx"
    Private DBServerVersionInfo As String = "SQL xx.xx.xxxx"

    ''' <summary>
    ''' An empty string measures as zero width, so the form opener cell is still 20 pixels wide from
    ''' the margin added in RGFormOpener.
    ''' </summary>
    Private FormOpenerText As String = ""

    ''' <summary>
    ''' Activity monitor state is written only by SetActivityMonitor and read by RGActivityMonitor
    ''' and Paint.
    ''' </summary>
    Private ActivityMonitorEnabled As Boolean = False
    Private ActivityMonitorIdleSecond As Integer = 0
    Private ActivityMonitorTotalSecontToExit As Integer = 0
    Private ActivityMonitorAutoExit As Boolean = False

    ''' <summary>
    ''' Holds the server names and online flags. Each of its setters lays this bar out again.
    ''' </summary>
    ReadOnly Property Databases As New DatabaseInfo(Me)

    Public ReadOnly Property Progress As IMDIFormStatusBarProgress
        Get
            Return PG
        End Get
    End Property

    ''' <summary>
    ''' A fixed value, the same for every instance.
    ''' </summary>
    Public ReadOnly Property PriorityLevel As Integer Implements IDockingArea.PriorityLevel
        Get
            Return 1000
        End Get
    End Property

    ''' <summary>
    ''' Every setter stores its value and then, outside the designer, recomputes sizes before asking
    ''' for a repaint.
    ''' </summary>
    Public Class DatabaseInfo
        Private Owner As IMDIFormStatusBar = Nothing

        Private iOnlinePrimary As Boolean = False
        Private iOnlineSecondary As Boolean = False
        Private iPrimaryServer As String = ""
        Private iSecondaryServer As String = ""
        Private iSecondaryEnabled As Boolean = False

        Sub New(ByVal Owner As IMDIFormStatusBar)
            Me.Owner = Owner
        End Sub

        Property OnlinePrimary As Boolean
            Get
                Return iOnlinePrimary
            End Get
            Set(ByVal value As Boolean)
                iOnlinePrimary = value
                ' Server names and the secondary flag change cell widths, so SetSize must run
                ' before the repaint. Invalidate(False) leaves child controls such as the progress
                ' control out of the repaint.
                If Not Owner.DesignMode Then
                    Owner.SetSize()
                    Owner.Invalidate(False)
                End If
            End Set
        End Property

        Property OnlineSecondary As Boolean
            Get
                Return iOnlineSecondary
            End Get
            Set(ByVal value As Boolean)
                iOnlineSecondary = value
                If Not Owner.DesignMode Then
                    Owner.SetSize()
                    Owner.Invalidate(False)
                End If
            End Set
        End Property

        Property PrimaryServer As String
            Get
                Return iPrimaryServer
            End Get
            Set(ByVal value As String)
                iPrimaryServer = value
                If Not Owner.DesignMode Then
                    Owner.SetSize()
                    Owner.Invalidate(False)
                End If
            End Set
        End Property

        Property SecondaryServer As String
            Get
                Return iSecondaryServer
            End Get
            Set(ByVal value As String)
                iSecondaryServer = value
                If Not Owner.DesignMode Then
                    Owner.SetSize()
                    Owner.Invalidate(False)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Turning this off makes the secondary cell zero wide and skips its drawing in Paint.
        ''' </summary>
        Property SecondaryEnabled As Boolean
            Get
                Return iSecondaryEnabled
            End Get
            Set(ByVal value As Boolean)
                iSecondaryEnabled = value
                If Not Owner.DesignMode Then
                    Owner.SetSize()
                    Owner.Invalidate(False)
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Cached text refreshed only in SetSize, so Paint shows the value from the last layout.
    ''' </summary>
    Dim iResolutionInfo As String = ""
    Private ReadOnly Property ResolutionInfo As String
        Get
            Return iResolutionInfo
        End Get
    End Property

    ''' <summary>
    ''' Win32 message and hit-test codes. Only WM_NCLBUTTONDOWN and HTBOTTOMRIGHT are used below.
    ''' </summary>
    Const WM_NCLBUTTONDOWN As Integer = 161
    Const HTBORDER As Integer = 18
    Const HTBOTTOM As Integer = 15
    Const HTBOTTOMLEFT As Integer = 16
    Const HTBOTTOMRIGHT As Integer = 17
    Const HTCAPTION As Integer = 2
    Const HTCLOSE As Integer = 20
    Const HTGROWBOX As Integer = 4
    Const HTLEFT As Integer = 10
    Const HTMAXBUTTON As Integer = 9
    Const HTMINBUTTON As Integer = 8
    Const HTRIGHT As Integer = 11
    Const HTSYSMENU As Integer = 3
    Const HTTOP As Integer = 12
    Const HTTOPLEFT As Integer = 13
    Const HTTOPRIGHT As Integer = 14

    Public Sub New()
        MyBase.New()

        ' Every cell is anchored to the right edge, so ResizeRedraw is needed to repaint the whole
        ' bar on resize. Double buffering with all painting in WM_PAINT avoids flicker.
        MyBase.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        MyBase.BackColor = Graphic.ImageResources.IMDIBackColorStatus
        ' The fixed coordinates in Paint assume a 32-pixel height: separators run from y 6 to 24
        ' and icons are 16 high at y 8. The right padding of 35 feeds GetRightPadding.
        MyBase.Height = 32
        MyBase.Padding = New Padding(15, 0, 35, 0)

        With PG
            .Dock = System.Windows.Forms.DockStyle.Left
        End With
        Me.Controls.Add(PG)
    End Sub

    Private Sub IMDIFormCaption_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        SetSize()
    End Sub

    Public Sub SetFormOpenerText(ByVal Text As String)
        FormOpenerText = Text
        SetSize()
        Invalidate()
    End Sub

    ''' <summary>
    ''' When Enabled flips, the activity cell appears or vanishes and shifts everything to its left,
    ''' so a full relayout and repaint follows. Otherwise only the counter text changes and only its
    ''' rectangle is repainted.
    ''' </summary>
    Public Sub SetActivityMonitor(ByVal Enabled As Boolean, ByVal IdleSecond As Integer, ByVal TotalSecondToExit As Integer, ByVal AutoExit As Boolean)
        If ActivityMonitorEnabled <> Enabled Then
            ActivityMonitorEnabled = Enabled
            ActivityMonitorIdleSecond = IdleSecond
            ActivityMonitorTotalSecontToExit = TotalSecondToExit
            ActivityMonitorAutoExit = AutoExit
            SetSize()
            Invalidate()
        Else
            ActivityMonitorEnabled = Enabled
            ActivityMonitorIdleSecond = IdleSecond
            ActivityMonitorTotalSecontToExit = TotalSecondToExit
            ActivityMonitorAutoExit = AutoExit
            Invalidate(RGActivityMonitor)
        End If
    End Sub

    Public Sub SetVersion(ByVal v As String)
        VersionInfo = v
        SetSize()
        Invalidate()
    End Sub

    Public Sub SetDBServerVersion(ByVal v As String)
        DBServerVersionInfo = v
        SetSize()
        Invalidate()
    End Sub

    ''' <summary>
    ''' The rightmost 25 pixels at full height. MouseMove, MouseDown and GetRightPadding all use it.
    ''' </summary>
    Private ReadOnly Property RGSizeGrip() As Rectangle
        Get
            Return New Rectangle(Width - 25, 0, 25, Height)
        End Get
    End Property

    ''' <summary>
    ''' The space reserved right of the version cell: right padding plus grip width plus the width
    ''' of any child docked right.
    ''' </summary>
    Private Function GetRightPadding() As Integer
        Dim RP As Integer = Me.Padding.Right + RGSizeGrip.Size.Width

        For Each C As Control In Me.Controls
            If C.Dock = Windows.Forms.DockStyle.Right Then
                RP += C.Width
            End If
        Next
        Return RP
    End Function

    ''' <summary>
    ''' The rightmost text cell, with 20 pixels of margin around the measured text. Adding 10 lets
    ''' it reach 10 pixels into the reserved right space.
    ''' </summary>
    Private ReadOnly Property RGVersionInfo() As Rectangle
        Get
            Dim W As Integer = 0
            Using F As Font = GetFont()
                W = TextRenderer.MeasureText(VersionInfo, F, Me.Size, GetFlags()).Width + 20
            End Using

            Dim L As Integer
            ' Example: Width 1000, measured text width 100 (so W=120), right padding 60 gives
            ' L = 1000 - 120 - 60 + 10 = 830.
            L = Me.Width - W - GetRightPadding() + 10

            Return New Rectangle(L, 0, W, Height)
        End Get
    End Property

    ''' <summary>
    ''' Sits immediately left of the version cell, with the same 20-pixel margin.
    ''' </summary>
    Private ReadOnly Property RGDBServerVersionInfo() As Rectangle
        Get
            Dim W As Integer = 0
            Using F As Font = GetFont()
                W = TextRenderer.MeasureText(DBServerVersionInfo, F, Me.Size, GetFlags()).Width + 20
            End Using

            Dim L As Integer
            L = RGVersionInfo.Left - W

            Return New Rectangle(L, 0, W, Height)
        End Get
    End Property

    ''' <summary>
    ''' Sits left of the database server version cell. The text comes from the value cached by
    ''' SetSize.
    ''' </summary>
    Private ReadOnly Property RGResolution() As Rectangle
        Get
            Dim W As Integer = 0
            Using F As Font = GetFont()
                W = TextRenderer.MeasureText(ResolutionInfo, F, Me.Size, GetFlags()).Width + 20
            End Using

            Dim L As Integer
            L = RGDBServerVersionInfo.Left - W

            Return New Rectangle(L, 0, W, Height)
        End Get
    End Property

    ''' <summary>
    ''' Paint centres the 16-pixel status box on this cell's left edge, so the box takes 8 pixels of
    ''' the gap before the activity cell.
    ''' </summary>
    Private ReadOnly Property RGOnlineStatusPrimary() As Rectangle
        Get
            Dim W As Integer = 0
            Using F As Font = GetFont()
                W = TextRenderer.MeasureText(Databases.PrimaryServer, F, Me.Size, GetFlags()).Width + 20
            End Using

            Dim L As Integer
            L = RGOnlineStatusSecondary.Left - W

            Return New Rectangle(L, 0, W, Height)
        End Get
    End Property

    ''' <summary>
    ''' With the secondary server disabled the width stays 0, so the primary cell sits directly
    ''' against the resolution cell.
    ''' </summary>
    Private ReadOnly Property RGOnlineStatusSecondary() As Rectangle
        Get
            Dim W As Integer = 0
            If Databases.SecondaryEnabled Then
                Using F As Font = GetFont()
                    W = TextRenderer.MeasureText(Databases.SecondaryServer, F, Me.Size, GetFlags()).Width + 20
                End Using
            End If

            Dim L As Integer
            L = RGResolution.Left - W

            Return New Rectangle(L, 0, W, Height)
        End Get
    End Property

    ''' <summary>
    ''' The cell is a fixed 50 pixels with a 20-pixel gap before the primary cell, which leaves room
    ''' for the primary status box. When disabled, a zero-width rectangle at the same gap position
    ''' keeps the form opener clear of that box. Example: primary Left 600 gives 530..580 when
    ''' enabled, and X 580 with width 0 when disabled.
    ''' </summary>
    Private ReadOnly Property RGActivityMonitor() As Rectangle
        Get
            If ActivityMonitorEnabled Then
                Dim W As Integer = 0
                Using F As Font = GetFont()
                    W = 50
                End Using

                Dim L As Integer = RGOnlineStatusPrimary.Left - 20 - W

                Return New Rectangle(L, 0, W, Height)
            Else
                Return New Rectangle(RGOnlineStatusPrimary.Left - 20, 0, 0, Height)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The leftmost cell. Reading it evaluates the whole chain of rectangles to its right and
    ''' measures every text with a new font.
    ''' </summary>
    Private ReadOnly Property RGFormOpener() As Rectangle
        Get
            Dim W As Integer = 0
            Using F As Font = GetFont()
                W = TextRenderer.MeasureText(FormOpenerText, F, Me.Size, GetFlags()).Width + 20
            End Using

            Dim L As Integer
            L = RGActivityMonitor.Left - W

            Return New Rectangle(L, 0, W, Height)
        End Get
    End Property

    Private Sub IMDIFormStatus_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The grip cursor appears only while the parent form is in the Normal state, the only state
    ''' where MouseDown starts a resize. Any other parent type makes the cast throw.
    ''' </summary>
    Private Sub IMDIFormStatus_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If Parent IsNot Nothing Then
            If (CType(Parent, IForm)).WindowState = FormWindowState.Normal Then
                If RGSizeGrip.Contains(PointToClient(MousePosition)) Then
                    Me.Cursor = System.Windows.Forms.Cursors.PanNW
                Else
                    Me.Cursor = Cursors.Arrow
                End If
            End If
        End If
    End Sub

    Private Sub IMDIFormStatusBar_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim C As Color = Color.Black
        ' Sets the separator pen colour by licence level. Levels with no assignment keep black.
        Select Case Licencing.Licencing.LicenceLevel
            Case LicenceLevels.Lite, LicenceLevels.Enterprise
                C = Color.FromArgb(71, 83, 89)
            Case LicenceLevels.Evoin
                C = Color.FromArgb(80, 150, 80)
            Case LicenceLevels.WebManager
                C = Color.FromArgb(143, 7, 35)
            Case LicenceLevels.BusPilot
            Case LicenceLevels.Ascom1Station
        End Select

        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        Using F As Font = GetFont()
            Using P As New Pen(C)

                ' The server status box is green when online and red when offline. It is drawn
                ' over the cell's left edge with the remote icon inset 3 pixels left and 4 pixels
                ' down.
                TextRenderer.DrawText(e.Graphics, Databases.PrimaryServer, F, RGOnlineStatusPrimary, Color.WhiteSmoke, GetFlags)
                If Databases.OnlinePrimary Then
                    Using B As Bitmap = My.Resources.pgr_remote
                        Using buttonBrush As New SolidBrush(Color.FromArgb(0, 80, 0))
                            Using PenMDI As New Pen(Color.FromArgb(0, 180, 0))
                                e.Graphics.FillRectangle(buttonBrush, New Rectangle(RGOnlineStatusPrimary.Left - 8, 8, 16, 16))
                                e.Graphics.DrawRectangle(PenMDI, New Rectangle(RGOnlineStatusPrimary.Left - 8, 8, 16, 16))

                                e.Graphics.DrawImage(B, RGOnlineStatusPrimary.Left - 5, 12, 11, 9)
                            End Using
                        End Using
                    End Using
                Else
                    Using B As Bitmap = My.Resources.pgr_remote
                        Using buttonBrush As New SolidBrush(Color.FromArgb(100, 0, 0))
                            Using PenMDI As New Pen(Color.FromArgb(180, 0, 0))
                                e.Graphics.FillRectangle(buttonBrush, New Rectangle(RGOnlineStatusPrimary.Left - 8, 8, 16, 16))
                                e.Graphics.DrawRectangle(PenMDI, New Rectangle(RGOnlineStatusPrimary.Left - 8, 8, 16, 16))

                                e.Graphics.DrawImage(B, RGOnlineStatusPrimary.Left - 5, 12, 11, 9)
                            End Using
                        End Using
                    End Using
                End If

                ' The secondary server is drawn only when enabled, matching its zero width in
                ' RGOnlineStatusSecondary.
                If Databases.SecondaryEnabled Then
                    TextRenderer.DrawText(e.Graphics, Databases.SecondaryServer, F, RGOnlineStatusSecondary, Color.WhiteSmoke, GetFlags)
                    If Databases.OnlineSecondary Then
                        Using B As Bitmap = My.Resources.pgr_remote
                            Using buttonBrush As New SolidBrush(Color.FromArgb(0, 80, 0))
                                Using PenMDI As New Pen(Color.FromArgb(0, 180, 0))
                                    e.Graphics.FillRectangle(buttonBrush, New Rectangle(RGOnlineStatusSecondary.Left - 8, 8, 16, 16))
                                    e.Graphics.DrawRectangle(PenMDI, New Rectangle(RGOnlineStatusSecondary.Left - 8, 8, 16, 16))

                                    e.Graphics.DrawImage(B, RGOnlineStatusSecondary.Left - 5, 12, 11, 9)
                                End Using
                            End Using
                        End Using
                    Else
                        Using B As Bitmap = My.Resources.pgr_remote
                            Using buttonBrush As New SolidBrush(Color.FromArgb(100, 0, 0))
                                Using PenMDI As New Pen(Color.FromArgb(180, 0, 0))
                                    e.Graphics.FillRectangle(buttonBrush, New Rectangle(RGOnlineStatusSecondary.Left - 8, 8, 16, 16))
                                    e.Graphics.DrawRectangle(PenMDI, New Rectangle(RGOnlineStatusSecondary.Left - 8, 8, 16, 16))

                                    e.Graphics.DrawImage(B, RGOnlineStatusSecondary.Left - 5, 12, 11, 9)
                                End Using
                            End Using
                        End Using
                    End If
                End If

                ' The version cell gets separators on both sides. Each cell to its left gets one
                ' on its own left edge only.
                TextRenderer.DrawText(e.Graphics, VersionInfo, F, RGVersionInfo, Color.WhiteSmoke, GetFlags)
                e.Graphics.DrawLine(P, RGVersionInfo.Left, 6, RGVersionInfo.Left, 24)
                e.Graphics.DrawLine(P, RGVersionInfo.Left + RGVersionInfo.Width, 6, RGVersionInfo.Left + RGVersionInfo.Width, 24)

                TextRenderer.DrawText(e.Graphics, DBServerVersionInfo, F, RGDBServerVersionInfo, Color.WhiteSmoke, GetFlags)
                e.Graphics.DrawLine(P, RGDBServerVersionInfo.Left, 6, RGDBServerVersionInfo.Left, 24)

                TextRenderer.DrawText(e.Graphics, ResolutionInfo, F, RGResolution, Color.WhiteSmoke, GetFlags)
                e.Graphics.DrawLine(P, RGResolution.Left, 6, RGResolution.Left, 24)

                If ActivityMonitorEnabled Then
                    Dim sIdle As String = ""
                    ' With auto exit the remaining seconds are shown. Example: total 300 and idle
                    ' 280 leave 20, shown as "20 s" with the yellow icon because 20 is below 30.
                    ' Idle 100 leaves 200, shown as ">1 m" in green.
                    If ActivityMonitorAutoExit Then
                        sIdle = ActivityMonitorTotalSecontToExit - ActivityMonitorIdleSecond
                        If ActivityMonitorTotalSecontToExit - ActivityMonitorIdleSecond > 60 Then
                            sIdle = ">1 m"
                        Else
                            sIdle = ActivityMonitorTotalSecontToExit - ActivityMonitorIdleSecond & " s"
                        End If

                        If ActivityMonitorTotalSecontToExit - ActivityMonitorIdleSecond < 30 Then
                            Using B As Bitmap = My.Resources.Security_yellow_16
                                e.Graphics.DrawImage(B, RGActivityMonitor.X, RGActivityMonitor.Y + 8, 16, 16)
                            End Using
                        Else
                            Using B As Bitmap = My.Resources.Security_green_16
                                e.Graphics.DrawImage(B, RGActivityMonitor.X, RGActivityMonitor.Y + 8, 16, 16)
                            End Using
                        End If
                    Else
                        ' Without auto exit the elapsed idle seconds are shown instead, always
                        ' with the green icon, moved 4 pixels right.
                        If ActivityMonitorIdleSecond > 60 Then
                            sIdle = ">1 m"
                        Else
                            sIdle = ActivityMonitorIdleSecond & " s"
                        End If

                        Using B As Bitmap = My.Resources.Security_green_16
                            e.Graphics.DrawImage(B, RGActivityMonitor.X + 4, RGActivityMonitor.Y + 8, 16, 16)
                        End Using
                    End If

                    ' The text rectangle starts 10 pixels into the cell so the centred counter
                    ' clears the icon.
                    Dim RGT As New Rectangle(RGActivityMonitor.X + 10, RGActivityMonitor.Y, RGActivityMonitor.Width - 10, RGActivityMonitor.Height)
                    TextRenderer.DrawText(e.Graphics, sIdle, F, RGT, Color.WhiteSmoke, GetFlags)

                    ' This separator at Left-16 falls inside the 20-pixel gap, right of the
                    ' activity cell and left of the primary status box.
                    e.Graphics.DrawLine(P, RGOnlineStatusPrimary.Left - 16, 6, RGOnlineStatusPrimary.Left - 16, 24)
                End If
            End Using
        End Using

        ' The form opener is drawn with its own font, outside the pen block, so it is drawn
        ' whether or not the activity monitor is on.
        Using F As Font = GetFont()
            TextRenderer.DrawText(e.Graphics, FormOpenerText, F, RGFormOpener, Color.WhiteSmoke, GetFlags)
        End Using

        If Parent IsNot Nothing Then
            If (CType(Parent, IForm)).WindowState = FormWindowState.Normal Then
                Using b As Bitmap = My.Resources.size_grip
                    ' The grip is drawn only in the Normal state, where resizing is possible.
                    e.Graphics.DrawImageUnscaled(b, Width - 14, 18, b.Width, b.Height)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Centred in both directions, with word ellipsis trimming text that overflows its cell.
    ''' </summary>
    Private Function GetFlags() As TextFormatFlags
        Dim _Flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordEllipsis
        Return _Flags
    End Function

    ''' <summary>
    ''' Returns a new Font each call. Every caller disposes it through Using.
    ''' </summary>
    Private Function GetFont() As Font
        Dim _Style As FontStyle = FontStyle.Regular
        Dim _Font As Font = New Font("calibri", 9, _Style, GraphicsUnit.Point)
        Return _Font
    End Function

    ''' <summary>
    ''' Only in the Normal state can the grip resize the form. Releasing capture lets the system's
    ''' size loop take the mouse.
    ''' </summary>
    Private Sub me_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Parent IsNot Nothing Then
            If ((CType(Parent, IForm)).WindowState) <> FormWindowState.Normal Then Exit Sub
        End If

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Capture = False
            Dim wp As IntPtr = New IntPtr(Me.Bottom)

            ' A non-client left-button-down with the bottom-right hit code goes to the default
            ' window procedure, which begins a corner-resize drag of the parent window.
            If RGSizeGrip.Contains(e.Location) Then
                wp = HTBOTTOMRIGHT
                Me.Cursor = Cursors.PanNW
                Dim msg As Message = Message.Create(Me.Parent.Handle, WM_NCLBUTTONDOWN, wp, IntPtr.Zero)
                Me.DefWndProc(msg)
            Else
                Me.Cursor = Cursors.Arrow
            End If

            Me.Capture = False
        End If
    End Sub

    Private Sub IMDIFormStatusBar_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        SetSize()
    End Sub

    ''' <summary>
    ''' Me.Width cancels out, so the progress width is RGFormOpener.Left - 65. Example: form opener
    ''' Left 400 gives a width of 335. The width is written only when it changes; each write
    ''' triggers a new layout and another SetSize call, and the check lets that repetition stop once
    ''' the width is stable.
    ''' </summary>
    Private Sub SetSize()
        Dim PGWidth As Integer = Me.Width - (Me.Width - RGFormOpener.Left + 65)
        If PG.Width <> PGWidth Then
            PG.Width = PGWidth
        End If

        ' Uses the working area of the screen showing the control, so taskbar space is excluded.
        ' The text updates only when SetSize runs.
        iResolutionInfo = Windows.Forms.Screen.FromControl(Me).WorkingArea.Width & " x " & Windows.Forms.Screen.FromControl(Me).WorkingArea.Height
    End Sub

    ''' <summary>
    ''' These shadowed read-only members hide the base properties from the designer, editor listings
    ''' and serialization. The constructor still sets them through MyBase.
    ''' </summary>
    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property Height As Integer
        Get
            Return MyBase.Height
        End Get
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property Padding As Padding
        Get
            Return MyBase.Padding
        End Get
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property BackColor As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Shadows ReadOnly Property BorderStyle As System.Windows.Forms.BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
    End Property

    ''' <summary>
    ''' Maps the extension interface's Visible straight onto the control's own Visible.
    ''' </summary>
    Private Property VisibleExtension As Boolean Implements IMDIFormStatusBarExtensionSupport.Visible
        Get
            Return Visible
        End Get
        Set(value As Boolean)
            Visible = value
        End Set
    End Property
End Class
