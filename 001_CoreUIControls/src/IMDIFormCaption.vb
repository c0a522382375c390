' A custom title bar panel for an IMDIForm. It hosts CaptionButton instances docked right and
' selector buttons docked left, and paints the logo and Caption in whatever strip RGCaption leaves
' free between them. A left press on the bar either toggles the parent between maximized and
' normal on a double press, or hands Windows a caption-drag message. Each resize swaps the Restore
' and Fullscreen images through SetButtonImages. The tools, fullscreen and settings buttons, and
' the F11 and F12 keys caught through the form's KeyPreview, update flags and raise events for the
' owner, while the language popup in the IMDIToolbar sets TSaver.ActiveLanguage.
Option Strict Off

Imports System.ComponentModel
Imports Core.UI.Controls.Graphic
Imports Core.UI.Culture

Partial Public Class IMDIFormCaption
  Inherits Panel
  Implements Infragistics.Win.UltraWinDock.IDockingArea, IMDIFormCaptionExtensionSupport
  Public ReadOnly Property PriorityLevel As Integer Implements Infragistics.Win.UltraWinDock.IDockingArea.PriorityLevel
    Get
      Return 1001
    End Get
  End Property

#Region "Inner caption buttons"
  ''' <summary>
  ''' Visibility switches for the left selectors. RGCaption reads Visible, so hiding a selector
  ''' widens the caption text area.
  ''' </summary>
  Public Property ShowBtnBranchSelect As Boolean
    Get
      Return BtnBranchSelect.Visible
    End Get
    Set(value As Boolean)
      BtnBranchSelect.Visible = value
    End Set
  End Property
  Public Property ShowBtnWarehouseSelect As Boolean
    Get
      Return BtnWarehouseSelect.Visible
    End Get
    Set(value As Boolean)
      BtnWarehouseSelect.Visible = value
    End Set
  End Property
  Public Property ShowBtnUser As Boolean
    Get
      Return BtnUser.Visible
    End Get
    Set(value As Boolean)
      BtnUser.Visible = value
    End Set
  End Property

  ''' <summary>
  ''' The button fields are created by their initializers, which run before this body, so they can
  ''' be configured here.
  ''' </summary>
  Public Sub New()
    SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
    ' Double-clicks are handled in MouseDown only, so the DoubleClick event is not raised.
    SetStyle(ControlStyles.StandardDoubleClick, False)
    ' The toolbar manager that holds the language popup uses this panel as its container.
    ITools.DockWithinContainer = Me
    MyBase.BackColor = ImageResources.IMDIBackColor
    ' Values are set through MyBase because this class shadows Height, Padding, BackColor and
    ' BorderStyle with read-only properties.
    MyBase.Height = 32
    ' A left padding of 100 leaves room for the logo painted from x 15 to 87. It is also where
    ' LeftOffset starts in RGCaption.
    MyBase.Padding = New Padding(100, 1, 1, 1)
    MyBase.BorderStyle = Windows.Forms.BorderStyle.None
    ' Each BringToFront moves a button to the top of the z-order, and docking lays controls out
    ' from the bottom of the z-order inward. Blocks later in this method therefore sit further
    ' from the edge. From the right edge inward: Close, Restore, Minimize, Fullscreen, Tools,
    ' Settings, then the language button. From the left padding: branch, warehouse, user.
    With BtnClose
      .Dock = DockStyle.Right
      .Image = My.Resources.top_iko_cancel1_tran
      .ImageHover = My.Resources.top_iko_cancel2_tran
      .ImagePressed = My.Resources.top_iko_cancel3_tran
      Controls.Add(BtnClose)
      .BringToFront()
    End With

    With BtnRestore
      .Dock = DockStyle.Right
      .Image = My.Resources.top_iko_win_back1_tran
      .ImageHover = My.Resources.top_iko_win_back2_tran
      .ImagePressed = My.Resources.top_iko_win_back3_tran
      Controls.Add(BtnRestore)
      .BringToFront()
    End With

    With BtnMinimize
      .Dock = DockStyle.Right
      .Image = My.Resources.top_iko_mini1_tran
      .ImageHover = My.Resources.top_iko_mini2_tran
      .ImagePressed = My.Resources.top_iko_mini3_tran
      Controls.Add(BtnMinimize)
      .BringToFront()
    End With

    With BtnFullscreen
      .Dock = DockStyle.Right
      .Image = My.Resources.top_iko_full1_tran
      .ImageHover = My.Resources.top_iko_full2_tran
      .ImagePressed = My.Resources.top_iko_full3_tran
      Controls.Add(BtnFullscreen)
      .BringToFront()
    End With

    With BtnTools
      .Dock = DockStyle.Right
      .Image = My.Resources.top_iko_tools1_tran
      .ImageHover = My.Resources.top_iko_tools2_tran
      .ImagePressed = My.Resources.top_iko_tools3_tran
      Controls.Add(BtnTools)
      .BringToFront()
    End With

    With BtnSettings
      .Dock = DockStyle.Right
      .Image = My.Resources.top_iko_set1_tran
      .ImageHover = My.Resources.top_iko_set2_tran
      .ImagePressed = My.Resources.top_iko_set3_tran
      Controls.Add(BtnSettings)
      .BringToFront()
    End With

    With BtnLangSelect
      .Dock = DockStyle.Right
      .Width = 78
      ' The label is the active language's enum name in upper case, the same text ITools_ToolClick
      ' writes after a change.
      .Text = TSaver.ActiveLanguage.ToString.ToUpper
      .SplitPipeLeft = True
      .SplitPipeRight = False
      .Padding = New Padding(2, 0, 2, 0)
      ' MaximumSize caps how wide a selector's AutoSize can make it: 180 px here, 220 px for the
      ' user button.
      .MaximumSize = New Size(180, 50)
      Controls.Add(BtnLangSelect)
      .BringToFront()
    End With

    With BtnBranchSelect
      .Dock = DockStyle.Left
      .Width = 150
      .SplitPipeLeft = True
      .SplitPipeRight = False
      .Padding = New Padding(10, 0, 10, 0)
      .MaximumSize = New Size(180, 50)
      Controls.Add(BtnBranchSelect)
      .BringToFront()
    End With

    With BtnWarehouseSelect
      .Dock = DockStyle.Left
      .Width = 150
      .SplitPipeLeft = True
      .SplitPipeRight = True
      .Padding = New Padding(10, 0, 10, 0)
      .MaximumSize = New Size(180, 50)
      Controls.Add(BtnWarehouseSelect)
      .BringToFront()
    End With

    With BtnUser
      .Dock = DockStyle.Left
      .Width = 150
      .SplitPipeLeft = False
      .SplitPipeRight = True
      .Padding = New Padding(10, 0, 10, 0)
      .MaximumSize = New Size(220, 50)
      Controls.Add(BtnUser)
      .BringToFront()
    End With

    ' Builds the language popup once, at construction.
    CreateBaseMenu()
  End Sub

  Private Sub IMDIFormCaption_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
    Controls.Remove(BtnClose)
    Controls.Remove(BtnRestore)
    Controls.Remove(BtnMinimize)
    Controls.Remove(BtnFullscreen)
    Controls.Remove(BtnTools)
    Controls.Remove(BtnSettings)

    Controls.Remove(BtnBranchSelect)
    Controls.Remove(BtnWarehouseSelect)
  End Sub
  ''' <summary>
  ''' All these buttons are created by field initializers before the constructor body runs.
  ''' BtnLangSelect, BtnTools, BtnFullscreen and BtnSettings are declared in later regions but are
  ''' created the same way.
  ''' </summary>
  Private WithEvents ITools As New IMDIToolbar
  Private WithEvents BtnClose As New CaptionButton
  Private WithEvents BtnRestore As New CaptionButton
  Private WithEvents BtnMinimize As New CaptionButton
  Public WithEvents BtnBranchSelect As New SelectorButton
  Public WithEvents BtnWarehouseSelect As New SelectorButton
  Public WithEvents BtnUser As New SelectorButton
#End Region
#Region "Language menu"
  ''' <summary>
  ''' One menu entry for each language in Culture.UI.SupportedLanguages. Repeated languages are
  ''' skipped by the Exists check in AddLanguageOption.
  ''' </summary>
  Private Sub CreateBaseMenu()
    For Each o As Languages In Culture.UI.SupportedLanguages
      AddLanguageOption(o)
    Next
  End Sub
  Public WithEvents BtnLangSelect As New LanguageButton
  Private Sub AddLanguageOption(Lang As Languages)
    ' The popup tool and the option set are created only on the first call, so the method can run
    ' once per language. The first call also binds BtnLangSelect to the popup.
    If ITools.Tools.Exists("LanguageSelector") = False Then
      ITools.Tools.Add(New Infragistics.Win.UltraWinToolbars.PopupMenuTool("LanguageSelector"))
      BtnLangSelect.SetMenu(ITools, "LanguageSelector")
    End If
    If ITools.OptionSets.Exists("LanguageSelectorChoice") = False Then
      ' A single option set for all language buttons makes them exclusive, so checking one
      ' unchecks the others.
      ITools.OptionSets.Add(False, "LanguageSelectorChoice")
    End If
    With DirectCast(ITools.Tools("LanguageSelector"), Infragistics.Win.UltraWinToolbars.PopupMenuTool)
      .SharedProps.Caption = "Volba jazyka"
      ' The key is built with &, which turns the enum into its numeric value; a language with
      ' value 2 gets Language_2, and ITools_ToolClick parses that number back. The visible caption
      ' uses the enum name instead.
      If ITools.Tools.Exists("Language_" & Lang) = False Then
        Dim ButtonT As New Infragistics.Win.UltraWinToolbars.StateButtonTool("Language_" & Lang)
        ButtonT.SharedProps.Caption = Lang.ToString.ToUpper
        ITools.Tools.Add(ButtonT)
        .Tools.AddTool("Language_" & Lang)
        ButtonT.SharedProps.AppearancesSmall.PressedAppearance.BorderColor = Color.Transparent
        ButtonT.OptionSet = ITools.OptionSets("LanguageSelectorChoice")
        ' Only the active language starts checked.
        If Lang = TSaver.ActiveLanguage Then ButtonT.Checked = True
      End If
    End With
  End Sub
  Private Sub ITools_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles ITools.ToolClick
    If e.Tool.Key.Contains("Language_") Then
      ' Takes the text after the first underscore and reads it with Val: Language_2 gives 2, which
      ' is cast back to Languages and made active. The button then shows the new name.
      TSaver.ActiveLanguage = CType(Val(Split(e.Tool.Key, "_")(1)), Languages)
      BtnLangSelect.Text = TSaver.ActiveLanguage.ToString.ToUpper
    End If
  End Sub
#End Region

#Region "DoubleClick"
  Private Sub IMDIFormCaption_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
    If Parent IsNot Nothing Then
      If TypeOf Parent Is IForm Then
        If CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
          CType(Parent, IForm).WindowState = FormWindowState.Normal
        ElseIf CType(Parent, IForm).WindowState = FormWindowState.Normal Then
          CType(Parent, IForm).WindowState = FormWindowState.Maximized
        End If
      End If
    End If
  End Sub
#End Region

#Region "MouseDown"
  Private Sub me_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
    If e.Button = Windows.Forms.MouseButtons.Left Then
      ' Releases the mouse capture the press gave this panel, so the parent window can act on the
      ' message sent below.
      Capture = False
      ' A second press toggles between Maximized and Normal. A minimized parent is left as it is.
      If e.Clicks = 2 Then
        If Parent IsNot Nothing Then
          If TypeOf Parent Is IForm Then
            If CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
              CType(Parent, IForm).WindowState = FormWindowState.Normal
            ElseIf CType(Parent, IForm).WindowState = FormWindowState.Normal Then
              CType(Parent, IForm).WindowState = FormWindowState.Maximized
            End If
          End If
        End If
      Else
        ' Send a WM_NCLBUTTONDOWN message to allow Windows to handle the mouse down action.
        Dim msg As Message = Message.Create(Parent.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        ' The message is built for Parent.Handle with wParam 2, the caption hit-test code. Windows
        ' treats the press as one on the parent's title bar and starts moving the parent.
        DefWndProc(msg)
      End If
    End If
  End Sub
#End Region
#Region "Text"
  Private iCaption As String = ""
  Public Property Caption As String
    Get
      Return iCaption
    End Get
    Set(value As String)
      iCaption = value
      ' Only the caption strip is repainted.
      Invalidate(RGCaption)
    End Set
  End Property
  ''' <summary>
  ''' The logo is scaled into 72 by 18 at (15, 8). Then Caption is centred in RGCaption, with an
  ''' ellipsis when it does not fit.
  ''' </summary>
  Private Sub IMDIFormCaption_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
    Using imgS As Bitmap = ImageResources.IMDIMainWindowLogo
      e.Graphics.DrawImage(imgS, 15, 8, 72, 18)
    End Using
    e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.SingleBitPerPixel
    Using mFont As Font = GetMenuFont()
      TextRenderer.DrawText(e.Graphics, iCaption, mFont, RGCaption, Color.Gainsboro, GetMenuFlags)
    End Using
  End Sub
  ''' <summary>
  ''' Returns a new 10 pt bold font on each call; the caller disposes it.
  ''' </summary>
  Private Function GetMenuFont() As Font
    Dim Style As FontStyle = FontStyle.Bold
    Dim fnt As New Font("Calibri", 10, Style, GraphicsUnit.Point)
    Return fnt
  End Function
  Private Function GetMenuFlags() As TextFormatFlags
    Dim sFlags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter _
                                    Or TextFormatFlags.WordEllipsis
    Return sFlags
  End Function

  ''' <summary>
  ''' Area between the visible left selectors and the visible caption buttons. Example: width 1280,
  ''' three 150 px selectors, six 32 px buttons and the 78 px language button. Left is 100 + 450 =
  ''' 550 and right is 1 + 192 + 78 = 271, so the rectangle starts at x 550, 459 px wide and 30 px high.
  ''' </summary>
  Private ReadOnly Property RGCaption As Rectangle
    Get
      Dim LeftOffset As Integer = Padding.Left
      Dim RightOffset As Integer = Padding.Right
      If BtnBranchSelect.Visible Then LeftOffset += BtnBranchSelect.Width
      If BtnWarehouseSelect.Visible Then LeftOffset += BtnWarehouseSelect.Width
      If BtnUser.Visible Then LeftOffset += BtnUser.Width
      If BtnClose.Visible Then RightOffset += BtnClose.Width
      If BtnRestore.Visible Then RightOffset += BtnRestore.Width
      If BtnMinimize.Visible Then RightOffset += BtnMinimize.Width
      If BtnFullscreen.Visible Then RightOffset += BtnFullscreen.Width
      If BtnTools.Visible Then RightOffset += BtnTools.Width
      If BtnSettings.Visible Then RightOffset += BtnSettings.Width
      If BtnLangSelect.Visible Then RightOffset += BtnLangSelect.Width
      Return New Rectangle(LeftOffset, 1, Width - LeftOffset - RightOffset, Height - 2)
    End Get
  End Property
#End Region
#Region "Branch"
  Public Property MenuBranchText As String
    Get
      Return BtnBranchSelect.Text
    End Get
    Set(value As String)
      ' The selector's Text setter resizes it when AutoSize is on, which moves where RGCaption
      ' starts.
      BtnBranchSelect.Text = value
    End Set
  End Property
  Public Property MenuWarehouseText As String
    Get
      Return BtnWarehouseSelect.Text
    End Get
    Set(value As String)
      BtnWarehouseSelect.Text = value
    End Set
  End Property
  Public Property MenuUserText As String
    Get
      Return BtnUser.Text
    End Get
    Set(value As String)
      BtnUser.Text = value
    End Set
  End Property
#End Region

#Region "Close, restore, minimize"
  '''<summary>Event on close button click</summary>
  Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
    ' These handlers cast Parent to IForm, so the bar must sit directly on an IForm.
    CType(Parent, IForm).Close()
  End Sub
  '''<summary>Event <see cref="IMDIFormCaption">Form</see> minimize</summary>
  Private Sub BtnMinimize_Click(sender As Object, e As EventArgs) Handles BtnMinimize.Click
    CType(Parent, IForm).WindowState = FormWindowState.Minimized
  End Sub
  '''<summary>Event <see cref="IMDIFormCaption">Form</see> maximalize</summary>
  Private Sub BtnRestore_Click(sender As Object, e As EventArgs) Handles BtnRestore.Click
    If CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
      CType(Parent, IForm).WindowState = FormWindowState.Normal
    ElseIf CType(Parent, IForm).WindowState = FormWindowState.Normal Then
      CType(Parent, IForm).WindowState = FormWindowState.Maximized
    End If
  End Sub
  ''' <summary>
  ''' Restore shows one image set in Normal and another in Maximized, and Minimized keeps whatever
  ''' set is current. The Fullscreen images follow WorkplaceMaximized.
  ''' </summary>
  Private Sub SetButtonImages()
    If CType(Parent, IForm).WindowState = FormWindowState.Normal Then
      BtnRestore.Image = My.Resources.top_iko_win_back1_tran
      BtnRestore.ImageHover = My.Resources.top_iko_win_back2_tran
      BtnRestore.ImagePressed = My.Resources.top_iko_win_back3_tran
    ElseIf CType(Parent, IForm).WindowState = FormWindowState.Maximized Then
      BtnRestore.Image = My.Resources.top_iko_win1_tran
      BtnRestore.ImageHover = My.Resources.top_iko_win2_tran
      BtnRestore.ImagePressed = My.Resources.top_iko_win3_tran
    End If

    If WorkplaceMaximized = False Then
      With BtnFullscreen
        .Dock = DockStyle.Right
        .Image = My.Resources.top_iko_full1_tran
        .ImageHover = My.Resources.top_iko_full2_tran
        .ImagePressed = My.Resources.top_iko_full3_tran
      End With
    Else
      With BtnFullscreen
        .Dock = DockStyle.Right
        .Image = My.Resources.top_iko_full_back1_tran
        .ImageHover = My.Resources.top_iko_full_back2_tran
        .ImagePressed = My.Resources.top_iko_full_back3_tran
      End With
    End If

    Invalidate()
  End Sub
  Private Sub IMDIFormCaption_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    ' Refreshes the Restore and Fullscreen images on each resize. The type check guards the IForm
    ' casts in SetButtonImages.
    If Parent IsNot Nothing Then
      If TypeOf Parent Is IForm Then
        SetButtonImages()
      End If
    End If
  End Sub
#End Region

#Region "Tools button"
  ''' <summary>
  ''' Both events carry the flag value after the change.
  ''' </summary>
  Public Event OnToolsVisibleChanged(Visible As Boolean)
  Public Event OnWorkplaceMaximize(Maximized As Boolean)
  Private iWorkplaceMaximized As Boolean = False
  Private iToolsVisible As Boolean = True
  Public ReadOnly Property WorkplaceMaximized As Boolean
    Get
      Return iWorkplaceMaximized
    End Get
  End Property
  Public ReadOnly Property ToolsVisible As Boolean
    Get
      Return iToolsVisible
    End Get
  End Property

  Public WithEvents BtnTools As New CaptionButton
  Private Sub BtnTools_Click(sender As Object, e As EventArgs) Handles BtnTools.Click
    ' Flips the flag, announces it, then refreshes the button images.
    If iToolsVisible Then
      iToolsVisible = False
    Else
      iToolsVisible = True
    End If
    RaiseEvent OnToolsVisibleChanged(iToolsVisible)
    SetButtonImages()
  End Sub
  ''' <summary>
  ''' Forces the tools hidden and raises the event even if they were already hidden.
  ''' </summary>
  Public Sub WorkplaceHideTools()
    iToolsVisible = False
    RaiseEvent OnToolsVisibleChanged(iToolsVisible)
    SetButtonImages()
  End Sub
  Public WithEvents BtnFullscreen As New CaptionButton
  Private Sub BtnFullscreen_Click(sender As Object, e As EventArgs) Handles BtnFullscreen.Click
    If iWorkplaceMaximized Then
      iWorkplaceMaximized = False
    Else
      iWorkplaceMaximized = True
    End If
    RaiseEvent OnWorkplaceMaximize(iWorkplaceMaximized)
    SetButtonImages()
  End Sub
  ''' <summary>
  ''' Forces the workplace maximized and raises the event even if it already was.
  ''' </summary>
  Public Sub WorkplaceMaximize()
    iWorkplaceMaximized = True
    RaiseEvent OnWorkplaceMaximize(iWorkplaceMaximized)
    SetButtonImages()
  End Sub
  Public Sub WorkplaceRestore()
    ' Resets both flags but raises only OnWorkplaceMaximize.
    iToolsVisible = True
    iWorkplaceMaximized = False

    RaiseEvent OnWorkplaceMaximize(iWorkplaceMaximized)
    SetButtonImages()
  End Sub
#End Region
#Region "Settings button"
  Public Event OnSettingClick()
  Public WithEvents BtnSettings As New CaptionButton
  Private Sub BtnSettings_Click(sender As Object, e As EventArgs) Handles BtnSettings.Click
    RaiseEvent OnSettingClick()
  End Sub
#End Region

  Private WithEvents MainForm As IMDIForm

  Private Sub IMDIFormCaption_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
    If Parent IsNot Nothing Then
      ' The parent must be an IMDIForm. KeyPreview lets the form see key presses before its
      ' focused child does, which MainForm_KeyDown relies on.
      MainForm = CType(Parent, IMDIForm)
      MainForm.KeyPreview = True
    End If
  End Sub

  Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MainForm.KeyDown
    ' F11 toggles the tools and F12 toggles workplace maximize, by reusing the click handlers.
    ' Refresh repaints the bar at once.
    Select Case e.KeyCode
      Case Keys.F11
        Call BtnTools_Click(sender, e)
        Call Me.Refresh()
      Case Keys.F12
        Call BtnFullscreen_Click(sender, e)
        Call Me.Refresh()
    End Select
  End Sub

  ''' <summary>
  ''' These read-only shadows hide the base setters from the designer and from code typed as
  ''' IMDIFormCaption. The constructor sets the values through MyBase.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Never)>
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Shadows ReadOnly Property BackgroundImage As System.Drawing.Image
    Get
      Return MyBase.BackgroundImage
    End Get
  End Property
  <EditorBrowsable(EditorBrowsableState.Never)>
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Shadows ReadOnly Property Height As Integer
    Get
      Return MyBase.Height
    End Get
  End Property
  <EditorBrowsable(EditorBrowsableState.Never)>
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Shadows ReadOnly Property Padding As System.Windows.Forms.Padding
    Get
      Return MyBase.Padding
    End Get
  End Property
  <EditorBrowsable(EditorBrowsableState.Never)>
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Shadows ReadOnly Property BackColor As System.Drawing.Color
    Get
      Return MyBase.BackColor
    End Get
  End Property
  <EditorBrowsable(EditorBrowsableState.Never)>
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Shadows ReadOnly Property BorderStyle As System.Windows.Forms.BorderStyle
    Get
      Return MyBase.BorderStyle
    End Get
  End Property
  ''' <summary>
  ''' Forwards to the base Visible, so callers through IMDIFormCaptionExtensionSupport show or hide
  ''' the real control.
  ''' </summary>
  Public Shadows Property Visible As Boolean Implements IMDIFormCaptionExtensionSupport.Visible
    Get
      Return MyBase.Visible
    End Get
    Set(value As Boolean)
      MyBase.Visible = value
    End Set
  End Property

End Class
