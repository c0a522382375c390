' Provides a tab strip item that stands for one or more MDI child forms and draws itself as
' active, inactive, hovered or closing, plus a panel that draws a scroll bar thumb from image
' resources. The first entry in Forms drives the caption and FormType, and a shared TextChanged
' handler on every form keeps the caption current. A click on the close area runs CloseForms,
' which shows a progress strip and closes each form in turn. If any form remains afterwards,
' CancelClosing restores the earlier state. IsClosing and State together block a second close run
' and drop AddForm calls while one is under way.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinProgressBar
Imports Core.UI.Controls.Support

Public Class IMDITabsControlerItem
	Inherits Control
	Implements ITranslatable

	''' <summary>
	''' Shared style notifier; any style change repaints this item.
	''' </summary>
	Private WithEvents StyleControlEvents As IMDIStyle.StyleControl = IMDIStyle.StyleControlEvents

	Private Sub StyleControlEvents_StyleChanged() Handles StyleControlEvents.StyleChanged
		Invalidate()
	End Sub

	''' <summary>
	''' Clearing the WithEvents field detaches StyleChanged, so the shared notifier stops calling
	''' into a disposed control.
	''' </summary>
	Private Sub MeDisposed() Handles Me.Disposed
		StyleControlEvents = Nothing
	End Sub

	Private WithEvents iController As IMDITabsControler = Nothing

	Public Property GUID As String = ""
	''' <summary>
	''' The first entry decides the caption and FormType; the count decides whether the group badge
	''' is drawn and how wide RegionBase is.
	''' </summary>
	Public Property Forms As List(Of Form) = New List(Of Form)
	Public Property ActiveForm As Form = Nothing

	Public Event FormAdded(ByRef f As Form)
	Public Event FormRemoved(ByRef f As Form)

	''' <summary>
	''' Full type name of the first form, or an empty string when the list is empty.
	''' </summary>
	Public ReadOnly Property FormType As String
		Get
			If Forms.Count > 0 Then
				Return Forms(0).GetType().ToString()
			Else
				Return ""
			End If
		End Get
	End Property

	''' <summary>
	''' While a close run is in progress the form is dropped entirely: it is not listed, not
	''' subscribed and no event is raised. ActiveForm is not changed here.
	''' </summary>
	Public Sub AddForm(f As Form)
		If Not IsClosing Then
			Forms.Add(f)
			RefreshText()
			AddHandler f.TextChanged, AddressOf TextChanged
			RaiseEvent FormAdded(f)
			Invalidate()
		End If
	End Sub

	''' <summary>
	''' A form implementing IForm supplies TextCaption instead of its window text; an empty list
	''' shows "---".
	''' </summary>
	Private Sub RefreshText()
		If Forms.Count = 0 Then
			Text = "---"
		Else
			If TypeOf Forms(0) Is IForm Then
				Text = CType(Forms(0), IForm).TextCaption
			Else
				Text = Forms(0).Text
			End If
		End If
	End Sub

	''' <summary>
	''' The form is always removed from the list, but during a close run the rest is skipped, which
	''' leaves "Closing forms..." on screen. Otherwise ActiveForm falls back to the first remaining
	''' form.
	''' </summary>
	Public Sub RemoveForm(f As Form)
		Forms.Remove(f)
		If Not IsClosing Then
			If Forms.Count > 0 Then
				ActiveForm = Forms(0)
			Else
				ActiveForm = Nothing
			End If
			RefreshText()
			RemoveHandler f.TextChanged, AddressOf TextChanged
			RaiseEvent FormRemoved(f)
			Invalidate()
		End If
	End Sub

	''' <summary>
	''' One handler serves every listed form, but the caption is always taken from Forms(0), so a
	''' text change on any other form has no visible effect.
	''' </summary>
	Private Shadows Sub TextChanged(sender As Object, e As EventArgs)
		RefreshText()
	End Sub

	''' <summary>
	''' Set by the Click handler before CloseForms starts, and reset only in CancelClosing.
	''' </summary>
	Private IsClosing As Boolean = False
	Private iText As String = ""
	Private WithEvents PGClosing As UltraProgressBar = New UltraProgressBar()

	Private State As ItemState = ItemState.inactive
	Private iIsHovered As Boolean = False
	Private LastMousePos As Point = New Point(0, 0)

	''' <summary>
	''' The item starts with exactly one form and ActiveForm left as Nothing, so MouseDown falls
	''' back to Forms(0). FixedHeight keeps the height at 36.
	''' </summary>
	Public Sub New(Form As Form, c As IMDITabsControler)
		GUID = System.Guid.NewGuid().ToString()
		iController = c
		Forms.Add(Form)
		AddHandler Form.TextChanged, AddressOf TextChanged
		SetStyle(ControlStyles.FixedHeight Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
		Height = 36
		If TypeOf Form Is IForm Then
			iText = CType(Form, IForm).TextCaption
		Else
			iText = Form.Text
		End If

		' Thin 3 pixel strip docked along the bottom, hidden until a close run starts.
		PGClosing.UseAppStyling = False
		PGClosing.UseOsThemes = DefaultableBoolean.False
		PGClosing.UseFlatMode = DefaultableBoolean.True
		PGClosing.Visible = False
		PGClosing.Dock = DockStyle.Bottom
		PGClosing.Height = 3
		PGClosing.BorderStyle = UIElementBorderStyle.None
		PGClosing.TextVisible = False
		PGClosing.Style = UltraWinProgressBar.ProgressBarStyle.Default
		PGClosing.Appearance.BackColor = Color.WhiteSmoke
		PGClosing.FillAppearance.BackColor = Color.Crimson
		Me.Controls.Add(PGClosing)
	End Sub

	''' <summary>
	''' Shadows Control.Text: the caption lives in iText, and the base Text is never changed.
	''' </summary>
	Public Shadows Property Text As String
		Get
			Return iText
		End Get
		Set(value As String)
			iText = value
			Invalidate()
		End Set
	End Property

	''' <summary>
	''' True when this item is the last control in its parent's collection. Reading it with no
	''' Parent throws a NullReferenceException.
	''' </summary>
	Private ReadOnly Property IsFirst As Boolean
		Get
			If Parent.Controls.IndexOf(Me) = Parent.Controls.Count - 1 Then
				Return True
			Else
				Return False
			End If
		End Get
	End Property

	''' <summary>
	''' True at index 0. With a single item in the parent, IsFirst and IsLast are both true.
	''' </summary>
	Private ReadOnly Property IsLast As Boolean
		Get
			If Parent.Controls.IndexOf(Me) = 0 Then
				Return True
			Else
				Return False
			End If
		End Get
	End Property

	Private ReadOnly Property IsHovered As Boolean
		Get
			Return iIsHovered
		End Get
	End Property

	Private ReadOnly Property IsActive As Boolean
		Get
			Select Case State
				Case ItemState.active
					Return True
			End Select
			Return False
		End Get
	End Property

	''' <summary>
	''' Clearing the hover flag keeps a stale hover look from appearing once the item is later set
	''' inactive.
	''' </summary>
	Public Sub SetActive()
		State = ItemState.active
		iIsHovered = False
		Invalidate()
	End Sub

	Public Sub SetInactive()
		State = ItemState.inactive
		iIsHovered = False
		Invalidate()
	End Sub

	''' <summary>
	''' Hover is left as it is, because PaintClosing ignores it.
	''' </summary>
	Public Sub SetClosing()
		State = ItemState.closing
		Invalidate()
	End Sub

	Private Sub CloseForms()
		' Saved so that a cancelled or failed run can return to active or inactive.
		Dim previousState As ItemState = State
		Dim drawingSuspended As Boolean = False
		Try
			If Forms.Count > 0 Then
				Painting.SuspendDrawing(Me)
				drawingSuspended = True
				Dim counter As Integer
				' Before an active tab closes its forms, the first MDI child of a different type
				' is brought to the front, so the parent shows another form.
				If IsActive Then
					For Each child As Form In Forms(0).MdiParent.MdiChildren
						If child.GetType() IsNot Forms(0).GetType() Then
							child.BringToFront()
							Exit For
						End If
					Next
				End If
				SetClosing()
				Text = "Closing forms..."
				' Example: three forms give Maximum 3, and the loop sets Value to 1, 2 and 3
				' before each Close.
				PGClosing.Maximum = Forms.Count
				PGClosing.Visible = True
				Painting.ResumeDrawing(Me)
				drawingSuspended = False
				counter = 1
				' Each form is closed once, taken from a copy of the list. Forms that refuse to
				' close stay in Forms, and the tab then leaves its closing state.
				For Each f As Form In Forms.ToArray()
					PGClosing.Value = counter
					counter += 1
					' Update and DoEvents paint the progress before each Close, which may block.
					' DoEvents can also deliver another click, which the closing state and
					' IsClosing turn away.
					Update()
					Application.DoEvents()
					' Unsubscribing first stops a caption change during Close from replacing
					' "Closing forms..." through RefreshText.
					RemoveHandler f.TextChanged, AddressOf TextChanged
					f.Close()
				Next
				' When every form is gone, nothing is reset here: State stays closing and
				' IsClosing stays True.
				If Forms.Count > 0 Then
					CancelClosing(previousState)
				End If
			End If
		Catch ex As Exception
			Diagnostics.Trace.WriteLine(ex.ToString())
			If drawingSuspended Then
				Painting.ResumeDrawing(Me)
			End If
			If Forms.Count > 0 Then
				CancelClosing(previousState)
			End If
		End Try
	End Sub

	''' <summary>
	''' Callers invoke this only when Forms is non-empty, which the Forms(0) fallback below relies
	''' on.
	''' </summary>
	Private Sub CancelClosing(previousState As ItemState)
		IsClosing = False
		PGClosing.Value = PGClosing.Minimum
		PGClosing.Visible = False
		' Remove followed by Add leaves exactly one subscription per form. Forms reached by the
		' loop had theirs removed, and forms not reached still had theirs.
		For Each f As Form In Forms
			RemoveHandler f.TextChanged, AddressOf TextChanged
			AddHandler f.TextChanged, AddressOf TextChanged
		Next
		If ActiveForm IsNot Nothing AndAlso Not Forms.Contains(ActiveForm) Then
			ActiveForm = Forms(0)
		End If
		State = previousState
		' Replaces "Closing forms..." with the real caption.
		RefreshText()
		Invalidate()
	End Sub

	''' <summary>
	''' The press position is stored because Click receives no coordinates. With a single form
	''' RegionGroup equals RegionCloseButton, so pressing the close button also brings the form to
	''' the front.
	''' </summary>
	Private Sub IMDITabsControlerItem_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
		LastMousePos = e.Location
		If RegionBase.Contains(e.Location) Or RegionGroup.Contains(e.Location) Then
			If ActiveForm IsNot Nothing Then
				ActiveForm.BringToFront()
			Else
				Forms(0).BringToFront()
			End If
		End If
	End Sub

	''' <summary>
	''' Example with Width 200 and two forms: base spans x 0 to 139, group 140 to 169, and close 170
	''' to 199. A click on the base does nothing here, since MouseDown already handled it.
	''' </summary>
	Private Sub IMDITabsControlerItem_Click(sender As Object, e As EventArgs) Handles Me.Click
		If RegionBase.Contains(LastMousePos) Then
		ElseIf RegionCloseButton.Contains(LastMousePos) Then
			' Both checks are needed to reject re-entrant clicks delivered by DoEvents during a
			' run.
			If Not State = ItemState.closing Then
				If Not IsClosing Then
					IsClosing = True
					CloseForms()
				End If
			End If
		End If
	End Sub

	Private Sub IMDITabsControlerItem_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
		Me.Controls.Remove(PGClosing)
		PGClosing.Dispose()
	End Sub

	''' <summary>
	''' Padding is forced back to 4 on every layout pass, overriding any value set from outside.
	''' </summary>
	Private Sub IMDITabsControlerItem_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
		Padding = New Padding(4)
	End Sub

	''' <summary>
	''' Hover is tracked only for inactive items; active and closing items never show a hover look.
	''' </summary>
	Private Sub IMDITabsControlerItem_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
		If State = ItemState.inactive Then
			If Not IsHovered Then
				iIsHovered = True
				Invalidate()
			End If
		End If
	End Sub

	Private Sub IMDITabsControlerItem_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
		If State = ItemState.inactive Then
			If IsHovered Then
				iIsHovered = False
				Invalidate()
			End If
		End If
	End Sub

	Private Sub IMDITabsControlerItem_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
		Select Case State
			Case ItemState.active
				PaintActive(e, IsFirst, IsLast)
			Case ItemState.inactive
				If Not IsHovered Then
					PaintInactive(e, IsFirst, IsLast)
				Else
					PaintHover(e, IsFirst, IsLast)
				End If
			Case ItemState.closing
				PaintClosing(e, IsFirst, IsLast)
		End Select
	End Sub

	Private Sub PaintActive(pe As PaintEventArgs, IsFirst As Boolean, IsLast As Boolean)
		' The four fills overlap and together cover the whole client area. The same pattern is
		' repeated in the other state painters with a solid colour.
		Using bgImage As Bitmap = IMDIStyle.ImageBackground
			Using brush As New TextureBrush(bgImage)
				pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 0), New Size(Width, 3)))
				pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 3), New Size(Width, Height - 6)))
				pe.Graphics.FillRectangle(brush, New Rectangle(New Point(10, 0), New Size(Width, Height)))
				pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, Height - 3), New Size(Width, 3)))
			End Using
		End Using
		PaintText(pe, Color.White)
		PaintGroup(pe, Color.White)
		PaintCloseButton(pe, True, False)
	End Sub

	Private Sub PaintInactive(pe As PaintEventArgs, IsFirst As Boolean, IsLast As Boolean)
		Using brush As New SolidBrush(IMDITab.TabColorBase)
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 0), New Size(Width, 3)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 3), New Size(Width, Height - 6)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(10, 0), New Size(Width, Height)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, Height - 3), New Size(Width, 3)))
		End Using
		' A one pixel split line along the bottom row separates inactive tabs.
		Using linePen As New Pen(IMDITab.TabColorSplitLine)
			pe.Graphics.DrawLine(linePen, 0, Height - 1, Width, Height - 1)
		End Using
		PaintText(pe, Color.Black)
		PaintGroup(pe, Color.White)
		PaintCloseButton(pe, False, False)
	End Sub

	''' <summary>
	''' While the tab is hovered, the hover cross image is shown no matter where the pointer is.
	''' </summary>
	Private Sub PaintHover(pe As PaintEventArgs, IsFirst As Boolean, IsLast As Boolean)
		Using brush As New SolidBrush(IMDITab.TabColorHover)
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 0), New Size(Width, 3)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 3), New Size(Width, Height - 6)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(10, 0), New Size(Width, Height)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, Height - 3), New Size(Width, 3)))
		End Using
		Using linePen As New Pen(IMDITab.TabColorSplitLine)
			pe.Graphics.DrawLine(linePen, 0, Height - 1, Width, Height - 1)
		End Using
		PaintText(pe, Color.Black)
		PaintGroup(pe, Color.White)
		PaintCloseButton(pe, False, True)
	End Sub

	''' <summary>
	''' No close button is drawn, and text and badge turn gray.
	''' </summary>
	Private Sub PaintClosing(pe As PaintEventArgs, IsFirst As Boolean, IsLast As Boolean)
		Using brush As New SolidBrush(IMDITab.TabColorBase)
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 0), New Size(Width, 3)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, 3), New Size(Width, Height - 6)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(10, 0), New Size(Width, Height)))
			pe.Graphics.FillRectangle(brush, New Rectangle(New Point(0, Height - 3), New Size(Width, 3)))
		End Using
		PaintText(pe, Color.Gray)
		PaintGroup(pe, Color.Gray)
	End Sub

	Private Sub PaintText(pe As PaintEventArgs, Color As Color)
		pe.Graphics.SmoothingMode = SmoothingMode.HighQuality
		' The rectangle is shifted 10 pixels right but keeps the full width, so the text may run
		' 10 pixels into the next area before WordEllipsis truncates it.
		Dim textRect As New Rectangle(RegionBase.X + 10, RegionBase.Y, RegionBase.Width, RegionBase.Height)
		Using textFont As Font = GetFont()
			TextRenderer.DrawText(pe.Graphics, Text, textFont, textRect, Color, GetFlags())
		End Using
	End Sub

	''' <summary>
	''' The badge is drawn only for groups of two or more. Its number font is the badge image height
	''' minus 6 pixels, and the text is nudged 1 pixel right and 1 pixel up.
	''' </summary>
	Private Sub PaintGroup(pe As PaintEventArgs, Color As Color)
		If Forms.Count > 1 Then
			Using img As Image = My.Resources.M_numb
				Dim region As Rectangle = RegionGroup
				' Centring example: a region 30 wide and an image 16 wide give an offset of 7.
				Dim imgX As Integer = CInt(region.Left + (region.Width - img.Width) / 2)
				Dim imgY As Integer = CInt(region.Top + (region.Height - img.Height) / 2)
				Dim imgRect As New Rectangle(imgX, imgY, img.Width, img.Height)
				pe.Graphics.DrawImage(img, imgRect)
				pe.Graphics.SmoothingMode = SmoothingMode.HighQuality
				pe.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
				pe.Graphics.CompositingQuality = CompositingQuality.HighQuality
				Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
				Using numberFont As New Font("MS SanSerif", CSng(img.Height - 6), FontStyle.Regular, GraphicsUnit.Pixel)
					Dim textRect As New Rectangle(RegionGroup.X + 1, RegionGroup.Y - 1, RegionGroup.Width, RegionGroup.Height)
					TextRenderer.DrawText(pe.Graphics, CStr(Forms.Count), numberFont, textRect, Color, flags)
				End Using
			End Using
		End If
	End Sub

	Private Sub PaintCloseButton(pe As PaintEventArgs, Active As Boolean, Hover As Boolean)
		' The Hover flag alone picks between the normal and hover cross images.
		If Not Hover Then
			Using img As Image = My.Resources.S_cross
				Dim region As Rectangle = RegionCloseButton
				Dim imgX As Integer = CInt(region.Left + (region.Width - img.Width) / 2)
				Dim imgY As Integer = CInt(region.Top + (region.Height - img.Height) / 2)
				Dim imgRect As New Rectangle(imgX, imgY, img.Width, img.Height)
				pe.Graphics.DrawImage(img, imgRect)
			End Using
		Else
			Using img As Image = My.Resources.S_cross_hov
				Dim region As Rectangle = RegionCloseButton
				Dim imgX As Integer = CInt(region.Left + (region.Width - img.Width) / 2)
				Dim imgY As Integer = CInt(region.Top + (region.Height - img.Height) / 2)
				Dim imgRect As New Rectangle(imgX, imgY, img.Width, img.Height)
				pe.Graphics.DrawImage(img, imgRect)
			End Using
		End If
	End Sub

	Private Function GetFlags() As TextFormatFlags
		Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
		Return flags
	End Function

	''' <summary>
	''' Returns a new Font on each call, and the caller is responsible for disposing it.
	''' </summary>
	Private Function GetFont() As Font
		Dim style As FontStyle = FontStyle.Regular
		Dim textFont As New Font("Calibri", 12.0F, style, GraphicsUnit.Point)
		Return textFont
	End Function

	''' <summary>
	''' Groups reserve 60 pixels on the right for the badge and close button; a single form reserves
	''' only 30.
	''' </summary>
	Private ReadOnly Property RegionBase As Rectangle
		Get
			Dim region As Rectangle
			If Forms.Count > 1 Then
				region = New Rectangle(0, 0, Width - 60, Height)
			Else
				region = New Rectangle(0, 0, Width - 30, Height)
			End If
			Return region
		End Get
	End Property

	''' <summary>
	''' For a single form this equals RegionCloseButton, but no badge is drawn then.
	''' </summary>
	Private ReadOnly Property RegionGroup As Rectangle
		Get
			Dim region As Rectangle
			If Forms.Count > 1 Then
				region = New Rectangle(Width - 60, 0, 30, Height)
			Else
				region = New Rectangle(Width - 30, 0, 30, Height)
			End If
			Return region
		End Get
	End Property

	Private ReadOnly Property RegionCloseButton As Rectangle
		Get
			Dim region As New Rectangle(Width - 30, 0, 30, Height)
			Return region
		End Get
	End Property

	''' <summary>
	''' Recomputes the caption so that a translated TextCaption is picked up.
	''' </summary>
	Public Sub Translate() Implements ITranslatable.Translate
		RefreshText()
	End Sub

	''' <summary>
	''' The numeric values are not used anywhere in this code; only the names are compared.
	''' </summary>
	Private Enum ItemState As Integer
		inactive = 1
		active = 2
		closing = 5
	End Enum

End Class

Public Class IMDITabsScrollBarThumb
	Inherits Panel


	Public Sub New()
		' Double buffering keeps the layered image drawing from flickering.
		Me.DoubleBuffered = True
	End Sub

	Private Sub IMDITabsScrollBarThumb_Paint(
				 sender As Object,
				 e As System.Windows.Forms.PaintEventArgs) _
		Handles Me.Paint
		' Layout: the top cap is at y 0 and the bottom cap at Height - 2, a tiled band fills y 2
		' to Height - 2, and the grip is centred on top.
		Using img As Image = My.Resources.scroller_drag_top
			e.Graphics.DrawImage(img, 0, 0)
		End Using
		Using img As Image = My.Resources.scroller_drag_bottom
			e.Graphics.DrawImage(img, 0, Height - 2)
		End Using

		Using bgImg As Image = My.Resources.scroller_drag1px_bg
			Using tBrush As New TextureBrush(bgImg)
				e.Graphics.FillRectangle(tBrush, 0, 2, Width, Height - 4)
			End Using
		End Using

		Using img As Image = My.Resources.scroller_drag
			' Example: a height of 40 and a grip 8 tall place the grip at y 16.
			Dim img_y As Integer = CInt((Height - img.Height) / 2)
			e.Graphics.DrawImage(img, 0, img_y)
		End Using


	End Sub

	Private Sub IMDITabsScrollBarThumb_Resize(sender As Object, e As EventArgs) _
		Handles Me.Resize

	End Sub

End Class
