' Shows two small bars for the resource load of the current process. The upper bar is the highest
' of its GDI, USER and handle percentages, and the lower bar is its paged memory percentage. A
' BackgroundWorker takes a ProcInfo snapshot every half second, packs the two numbers into a
' ProgressInfo and reports it; ProgressChanged then sets Value1 and Value2, whose setters repaint.
' Started, Stopped and RunWorkerCompleted keep one worker run going while iStarted is set.
' Clicking opens an IMDIResourceInfo form just above the control.
Imports Core.UI.Controls.Graphic
Imports System.Runtime.InteropServices 'For implementation of GetGuiResources
Imports System.ComponentModel 'For implementation of BackgroundWorker

Public Class IMDIResourceProgress
    Inherits Control

#Region "Private class, which content will be shared by BackgroundWorker"

  ''' <summary>
  ''' Carries one sample from the worker loop to ProgressChanged. A new instance is built for each
  ''' report, so the UI side never reads one the loop is still filling.
  ''' </summary>
  Private Class ProgressInfo
    Public Sub New()
      Value1 = 0
      Value2 = 0
    End Sub
    Public Property Value1 As Integer
    Public Property Value2 As Integer
  End Class
#End Region

#Region "Public class, which contain info about current process"
  ''' <summary>
  ''' Snapshot of one process's GUI objects, handles and paged memory, read once in the constructor.
  ''' The percentage properties scale these fixed values to 0..100 for the bars.
  ''' </summary>
  Public Class ProcInfo
    Private ReadOnly _GDIObjects As Integer = 0
    ReadOnly Property GDIObjects As Integer
      Get
        Return _GDIObjects
      End Get
    End Property
    Public ReadOnly Property GDIObjectsPercentage As Integer
      Get
        ' Scales by 0.02 and clips at 100, so 2500 GDI objects give 50 and 5000 or more give 100.
        If 0.02 * GDIObjects > 100 Then
          Return 100
        Else
          Return CInt(0.02 * GDIObjects)
        End If
      End Get
    End Property
    Private ReadOnly _UserObjects As Integer = 0
    ReadOnly Property UserObjects As Integer
      Get
        Return _UserObjects
      End Get
    End Property
    Public ReadOnly Property UserObjectsPercentage As Integer
      Get
        ' Uses the same scale as the GDI count, so 1000 USER objects give 20.
        If 0.02 * UserObjects > 100 Then
          Return 100
        Else
          Return CInt(0.02 * UserObjects)
        End If
      End Get
    End Property
    Private ReadOnly _HandleCount As Integer = 0
    ReadOnly Property HandleCount As Integer
      Get
        Return _HandleCount
      End Get
    End Property
    Public ReadOnly Property HandleCountPercentage As Integer
      Get
        ' Scales by 1/60, so 3000 handles give 50 and 6000 or more give 100.
        If CDbl(1 / 60) * HandleCount > 100 Then
          Return 100
        Else
          Return CInt(CDbl(1 / 60) * HandleCount)
        End If
      End Get
    End Property
    Private ReadOnly _MemorySizeMB As Double = 0
    ReadOnly Property MemorySizeMB As Double
      Get
        Return _MemorySizeMB
      End Get
    End Property
    Public ReadOnly Property MemorySizeMBPercentage As Double
      Get
        Dim Memory As Long
        ' Memory is rounded to whole megabytes before scaling by 0.1. For example, 450.6 MB
        ' becomes 451 and gives 45.1, and 1000 MB or more gives 100. The result stays fractional
        ' until the worker applies CInt.
        Memory = CLng(MemorySizeMB)
        If 0.1 * Memory > 100 Then
          Return 100
        Else
          Return 0.1 * Memory
        End If
      End Get
    End Property

    Public Sub New()
      _GDIObjects = GetGuiResourcesGDICount(Process.GetCurrentProcess)
      _UserObjects = GetGuiResourcesUserCount(Process.GetCurrentProcess)
      _HandleCount = Process.GetCurrentProcess.HandleCount
      ' PagedMemorySize64 is in bytes, so dividing twice by 1024 gives megabytes; for example,
      ' 524288000 bytes is 500 MB.
      _MemorySizeMB = Process.GetCurrentProcess.PagedMemorySize64 / 1024 / 1024
    End Sub

    Public Sub New(Proc As Process)
      ' Refresh discards the Process object's cached data. The worker passes the same AppProcess
      ' every time, so without this it would keep reading the handle count and memory from the
      ' first sample.
      Proc.Refresh()
      _GDIObjects = GetGuiResourcesGDICount(Proc)
      _UserObjects = GetGuiResourcesUserCount(Proc)
      _HandleCount = Proc.HandleCount
      _MemorySizeMB = Proc.PagedMemorySize64 / 1024 / 1024
    End Sub

  End Class
#End Region

#Region "PInvoke for implementation of GetGuiResources"
  <DllImport("User32", EntryPoint:="GetGuiResources")>
  Private Shared Function GetGuiResources(ByVal hProcess As IntPtr, ByVal uiFlags As Integer) As Integer
  End Function

  '  dwCount = GetGuiResources(hProcess, GR_GDIOBJECTS);
  Private Shared Function GetGuiResourcesGDICount(ByVal Proc As Process) As Integer
    ' Outside the NT platform both counts are 0, which leaves the GDI and USER parts of the upper
    ' bar at zero.
    If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return 0
    Return GetGuiResources(Proc.Handle, 0)
  End Function

  ' dwCount = GetGuiResources(hProcess, GR_USEROBJECTS);
  Private Shared Function GetGuiResourcesUserCount(ByVal Proc As Process) As Integer
    If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return 0
    Return GetGuiResources(Proc.Handle, 1)
  End Function
#End Region


#Region "Procedures with BackGroundWorker"

  ''' <summary>
  ''' Replaced by the current process in the constructor; the worker samples this object on every
  ''' pass.
  ''' </summary>
  Private AppProcess As Process = New Process
  Private WithEvents BGWorker As BackgroundWorker = New BackgroundWorker
  ''' <summary>
  ''' Records whether monitoring should be running. RunWorkerCompleted reads it to decide whether a
  ''' cancelled run restarts.
  ''' </summary>
  Private iStarted As Boolean = False
  ''' <summary>
  ''' Holds the latest snapshot, shared by all instances of the control and overwritten by whichever
  ''' worker sampled last. It stays Nothing until the first sample.
  ''' </summary>
  Shared Property Info As ProcInfo = Nothing

  Private Sub BGWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BGWorker.DoWork
    Try
      ' Polls until CancelAsync sets CancellationPending, so a cancel takes effect after at most
      ' the 500 ms sleep plus one sample.
      Do Until BGWorker.CancellationPending
        Info = New ProcInfo(AppProcess)
        Dim _Progress As New ProgressInfo
        Dim prValue1 As Integer = 0
        ' Value1 is the largest of the three percentages; for example, GDI 30, USER 45 and handles
        ' 12 give 45.
        If Info.GDIObjectsPercentage > prValue1 Then prValue1 = Info.GDIObjectsPercentage
        If Info.UserObjectsPercentage > prValue1 Then prValue1 = Info.UserObjectsPercentage
        If Info.HandleCountPercentage > prValue1 Then prValue1 = Info.HandleCountPercentage
        _Progress.Value1 = prValue1
        _Progress.Value2 = CInt(Info.MemorySizeMBPercentage)
        ' ReportProgress raises ProgressChanged through the context that started the worker, so
        ' when Started is called on the UI thread, Value1 and Value2 are set there.
        BGWorker.ReportProgress(0, _Progress)
        Threading.Thread.Sleep(500)
      Loop
      ' Marking the run cancelled lets RunWorkerCompleted see e.Cancelled and restart it if
      ' Started was called meanwhile. An exception inside the loop is swallowed by the empty
      ' Catch, so that run ends uncancelled and is not restarted.
      e.Cancel = True
    Catch
    End Try
  End Sub

  Private Sub BGWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BGWorker.ProgressChanged
    Try
      If Not e.UserState Is Nothing Then
        ' Reports still queued after Stopped requested cancellation are dropped, so the bars keep
        ' their last values.
        If Not BGWorker.CancellationPending Then
          Dim _Progress As ProgressInfo = DirectCast(e.UserState, ProgressInfo)
          Value1 = _Progress.Value1
          Value2 = _Progress.Value2
        End If
      End If
    Catch
    End Try
  End Sub

  Private Sub BGWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWorker.RunWorkerCompleted
    ' A cancelled run that ends after Started was called again is restarted here.
    If iStarted AndAlso e.Cancelled Then
      BGWorker.RunWorkerAsync()
    End If
  End Sub

  Sub Started()
    ' If the worker is still busy, including one cancelled but not yet finished, no new run
    ' starts here; a cancelled run is restarted when it completes.
    If BGWorker.IsBusy = False Then
      ' Both flags must be set before RunWorkerAsync, because ReportProgress and CancelAsync throw
      ' when their flag is off.
      BGWorker.WorkerReportsProgress = True
      BGWorker.WorkerSupportsCancellation = True
      BGWorker.RunWorkerAsync()
    End If
    iStarted = True
  End Sub

  ''' <summary>
  ''' Only asks the running loop to stop; the worker ends at its next check. Clearing iStarted keeps
  ''' RunWorkerCompleted from restarting it.
  ''' </summary>
  Sub Stopped()
    If BGWorker.IsBusy Then
      If BGWorker.CancellationPending = False Then
        BGWorker.CancelAsync()
      End If
    End If
    iStarted = False
  End Sub

#End Region

#Region "Statement of Control, Draw and another stuffs"

  Public Sub New()
    ' FixedWidth and FixedHeight keep auto-scaling from resizing the control, and
    ' SupportsTransparentBackColor allows the transparent BackColor set in Layout.
    SetStyle(ControlStyles.FixedWidth Or ControlStyles.FixedHeight Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
    AppProcess = Process.GetCurrentProcess
  End Sub

  Private Sub IMDIResourceProgress_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
    BackColor = Color.Transparent
    ' Every layout pass forces the 125 x 32 size that the paint geometry below is built around.
    Width = 125
    Height = 32
  End Sub

  ' Declare the values this control will use
  Private iValue1 As Integer = 0
  Public Property Value1() As Integer
    Get
      Return iValue1
    End Get
    Set(ByVal Value As Integer)
      ' Repaints only when the value changes, so reports arriving twice a second cause no redraw
      ' while the load is steady.
      If Value <> iValue1 Then
        iValue1 = Value
        Invalidate()
      End If
    End Set
  End Property
  Private iValue2 As Integer = 0
  Public Property Value2() As Integer
    Get
      Return iValue2
    End Get
    Set(ByVal Value As Integer)
      If Value <> iValue2 Then
        iValue2 = Value
        Invalidate()
      End If
    End Set
  End Property

  Private Sub IMDIResourceProgress_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    Dim _ForeColor As Color = Color.Black
    Dim _BackColor As Color = Color.Black
    ' Picks the theme colours by licence level. Absynth, ExplorInvestigator and any other level
    ' keep black for both outline and fill.
    Select Case Licencing.Licencing.LicenceLevel
      Case Licencing.LicenceLevels.Lite, Licencing.LicenceLevels.Enterprise
        _BackColor = Color.FromArgb(&HFF475359)
        _ForeColor = Color.FromArgb(&HFF152127)
      Case Licencing.LicenceLevels.Evoin
        _BackColor = Color.FromArgb(&HFF508C50)
        _ForeColor = Color.FromArgb(&HFF1E641E)
      Case Licencing.LicenceLevels.WebManager
        _BackColor = Color.FromArgb(&HFF8F0723)
        _ForeColor = Color.FromArgb(&HFF5D0000)
      Case Licencing.LicenceLevels.Absynth
      Case Licencing.LicenceLevels.ExplorInvestigator
    End Select
    ' While the mouse is over the control, a highlight band is filled from y 4 down, 23 pixels
    ' high at the fixed height of 32.
    If HotTracked = True Then
      Using _Pen As New Pen(_ForeColor)
        Using _SolidBrush As New SolidBrush(_ForeColor)
          e.Graphics.FillRectangle(_SolidBrush, New Rectangle(0, 4, Width, Height - 9))
          e.Graphics.DrawRectangle(_Pen, New Rectangle(0, 4, Width, Height - 9))
        End Using
      End Using
    End If

    ' At the fixed width of 125, each track is 121 x 5 at x 2. The Inside rectangles shrink it to
    ' 120 x 4 within the outline.
    Dim Rectangle1 As Rectangle = New Rectangle(2, 9, Width - 4, 5)
    Dim Rectangle2 As Rectangle = New Rectangle(2, 17, Width - 4, 5)
    Dim Rectangle1Inside As Rectangle = New Rectangle(Rectangle1.X + 1, Rectangle1.Y + 1,
                                                      Rectangle1.Width - 1, Rectangle1.Height - 1)
    Dim Rectangle2Inside As Rectangle = New Rectangle(Rectangle2.X + 1, Rectangle2.Y + 1,
                                                      Rectangle2.Width - 1, Rectangle2.Height - 1)

    Using _Pen As New Pen(_ForeColor)
      e.Graphics.DrawRectangle(_Pen, Rectangle1)
      e.Graphics.DrawRectangle(_Pen, Rectangle2)
    End Using

    Using _Solidbrush As New SolidBrush(_BackColor)
      e.Graphics.FillRectangle(_Solidbrush, Rectangle1Inside)
      e.Graphics.FillRectangle(_Solidbrush, Rectangle2Inside)
    End Using

    ' Clipping writes the backing fields, so later Get calls also return the clipped value.
    If iValue1 > 100 Then iValue1 = 100
    If iValue2 > 100 Then iValue2 = 100

    Dim _ValueColor1 As Color = Color.Chartreuse
    Dim _ValueColor2 As Color = Color.Chartreuse
    ' Up to 60 draws green, 61 to 80 orange, and above 80 crimson.
    If iValue1 <= 60 Then
      _ValueColor1 = Color.Chartreuse
    ElseIf iValue1 > 60 And iValue1 <= 80 Then
      _ValueColor1 = Color.Orange
    Else
      _ValueColor1 = Color.Crimson
    End If

    If iValue2 <= 60 Then
      _ValueColor2 = Color.Chartreuse
    ElseIf iValue2 > 60 And iValue2 <= 80 Then
      _ValueColor2 = Color.Orange
    Else
      _ValueColor2 = Color.Crimson
    End If

    Using _SolidBrush As New SolidBrush(_ValueColor1)
      ' The fill width is proportional; with an inner width of 120, a value of 45 fills 54 pixels.
      Dim FilledWidth As Integer = CInt(Rectangle1Inside.Width / 100 * iValue1)
      e.Graphics.FillRectangle(_SolidBrush, New Rectangle(Rectangle1Inside.Location,
                                                          New Size(FilledWidth,
                                                                   Rectangle1Inside.Height)))
    End Using

    Using _SolidBrush As New SolidBrush(_ValueColor2)
      Dim FilledWidth As Integer = CInt(Rectangle2Inside.Width / 100 * iValue2)
      e.Graphics.FillRectangle(_SolidBrush, New Rectangle(Rectangle2Inside.Location,
                                                          New Size(FilledWidth,
                                                                   Rectangle2Inside.Height)))
    End Using

  End Sub

  Private Sub IMDIResourceProgress_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
    ' The info form's right edge lines up with the control's, and its bottom sits 20 pixels above
    ' the control's top. It is shown through the MDI main form's child manager, or else through a
    ' parent IForm's, and not at all if neither exists.
    Dim F As New IMDIResourceInfo
    Dim ScreenLocation As Point = PointToScreen(New Point(0, 0))
    F.Location = New Point(ScreenLocation.X - F.Width + Me.Width, ScreenLocation.Y - F.Height - 20)
    If Not UI.MDIForm Is Nothing Then
      UI.MDIForm.ChildManager.ShowForm(F)
    Else
      If Not Parent Is Nothing Then
        If TypeOf (Parent) Is IForm Then
          DirectCast(Parent, IForm).ChildManager.ShowForm(F)
        End If
      End If
    End If
  End Sub

  Private Sub IMDIResourceProgress_Click(sender As Object, e As EventArgs) Handles Me.Click

  End Sub

  ''' <summary>
  ''' Set by MouseEnter and cleared by MouseLeave; Paint draws the highlight band only while it is
  ''' set.
  ''' </summary>
  Private HotTracked As Boolean = False
  Private Sub IMDIResourceProgress_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
    HotTracked = True
    Invalidate(False)
  End Sub

  Private Sub IMDIResourceProgress_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
    HotTracked = False
    Invalidate(False)
  End Sub

  ''' <summary>
  ''' Hidden from the designer, the property grid and IntelliSense, while still passing through to
  ''' the base image.
  ''' </summary>
  <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
  <Browsable(False)>
  <EditorBrowsable(EditorBrowsableState.Never)>
  Shadows Property BackgroundImage As System.Drawing.Image
    Get
      Return MyBase.BackgroundImage
    End Get
    Set(value As System.Drawing.Image)
      MyBase.BackgroundImage = value
    End Set
  End Property

#End Region
End Class
