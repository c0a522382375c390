' A panel that paints a dashboard tile: a caption band across the top, a large value filling the
' middle, and a bottom band holding a small label beside a bold value. Every public setter stores
' its value and calls Invalidate, so the Paint handler rebuilds all rectangles and font sizes from
' the current Width, Height and Padding on each repaint. The caption and main value font sizes are
' found by stepping a Calibri size down until the measured text fits its region. The regions
' depend on one another: the middle region is whatever lies between the two bands, and the bottom
' label gets the width the value leaves.
Option Strict Off

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Public Class ITilePanelLabel
	Inherits Panel

#Region "Ctor"
	''' <summary>
	''' Default Constructor
	''' </summary>
	Public Sub New()
		' The back color is transparent so the base_bg image shows through, and double buffering
		' keeps the frequent repaints from flickering.
		BackgroundImage = My.Resources.base_bg
		BackColor = Color.Transparent
		DoubleBuffered = True
	End Sub

#End Region

#Region "Enumerations"
	''' <summary>
	''' Sets only the horizontal alignment of the main value; the caption is always drawn
	''' left-aligned.
	''' </summary>
	Public Enum TextAlign
		Left
		Center
		Right
	End Enum

#End Region

#Region "Properties"
	''' <summary>
	''' Text fields start as empty strings, so measuring and drawing work before any text is
	''' assigned.
	''' </summary>
	Private iMainText As String = ""
	Public Property MainText As String
		Get
			Return iMainText
		End Get
		Set(value As String)
			iMainText = value
			Invalidate()
		End Set
	End Property
	Private iMainTextAlign As TextAlign = TextAlign.Right
	Public Property MainTextAlign As TextAlign
		Get
			Return iMainTextAlign
		End Get
		Set(value As TextAlign)
			iMainTextAlign = value
			Invalidate()
		End Set
	End Property
	Private iMainTextForecolor As Color = Color.White
	Public Property MainTextForecolor As Color
		Get
			Return iMainTextForecolor
		End Get
		Set(value As Color)
			iMainTextForecolor = value
			Invalidate()
		End Set
	End Property

	Private ReadOnly Property MainTextRegion As Rectangle
		Get
			Dim region As Rectangle
			' The caption band is 20% of the padded height. With Option Strict Off, "/" yields a
			' Double that is rounded implicitly to Integer: Height 150 with top and bottom padding
			' 5 gives 140 / 100 * 20 = 28.
			region = New Rectangle(Padding.Left, Padding.Top, Width - Padding.Left - Padding.Right, (Height - Padding.Top - Padding.Bottom) / 100 * 20)
			Return region
		End Get
	End Property
	Private ReadOnly Property MainTextOptimalFontSize As Integer
		Get
			Dim style As FontStyle = Drawing.FontStyle.Regular
			Dim size As Integer = 50

			' Steps down by 2 from 50 until a fixed sample string fits the height, so the size
			' depends only on the region height, not on MainText. A region that fits no size
			' down to 2 keeps the smallest size 2.
			While True
				Dim region As Integer = MainTextRegion.Height
				Using fnt As New Font("Calibri", size, FontStyle.Regular)
					If size <= 2 OrElse TextRenderer.MeasureText("1000000", fnt).Height <= region Then
						Exit While
					Else
						size -= 2
					End If
				End Using
			End While

			Return size
		End Get
	End Property
	Private iMainValue As String = ""
	Public Property MainValue As String
		Get
			Return iMainValue
		End Get
		Set(value As String)
			iMainValue = value
			Invalidate()
		End Set
	End Property
	Private ReadOnly Property MainValueRegion As Rectangle
		Get
			Dim region As Rectangle
			Dim top As Integer = MainTextRegion.Top + MainTextRegion.Height
			' The middle region runs from the bottom of the caption band to the top of the bottom
			' band. With Height 150 and padding 5: top = 5 + 28 = 33, height = 150 - 33 - 42 - 5 =
			' 70.
			Dim height As Integer = Me.Height - top - AdditionalInfoRectangle.Height - Padding.Bottom
			region = New Rectangle(Padding.Left, top, Width - Padding.Left - Padding.Right, height)
			Return region
		End Get
	End Property
	Private ReadOnly Property MainValueOptimalFontSize As Integer
		Get
			Dim style As FontStyle = Drawing.FontStyle.Regular
			' Sizes start at 80 and drop by 2, so only even sizes down to 2 are tried.
			Dim size As Integer = 80

			While True
				Dim region As Size = MainValueRegion.Size
				' Both width and height must fit, or the smallest size 2 is kept. An empty
				' MainValue measures as Size.Empty, so it keeps size 80.
				Using fnt As New Font("Calibri", size, FontStyle.Regular)
					If size <= 2 OrElse (TextRenderer.MeasureText(iMainValue, fnt).Height <= region.Height And TextRenderer.MeasureText(iMainValue, fnt).Width <= region.Width) Then
						Exit While
					Else
						size -= 2
					End If
				End Using
			End While

			Return size
		End Get
	End Property
	Private ReadOnly Property AdditionalInfoRectangle As Rectangle
		Get
			Dim region As Rectangle

			' The bottom band is 30% of the padded height, and its top is placed so it ends at the
			' bottom padding. Height 150 with padding 5 gives height 42 and top 103, which meets
			' the middle region exactly.
			Dim height As Integer = (Me.Height - Padding.Top - Padding.Bottom) / 100 * 30
			Dim top As Integer = Me.Height - height - Padding.Bottom
			region = New Rectangle(Padding.Left, top, Width - Padding.Left - Padding.Right, height)

			Return region
		End Get
	End Property
	Private iAdditionalText As String = ""
	Public Property AdditionalText As String
		Get
			Return iAdditionalText
		End Get
		Set(value As String)
			iAdditionalText = value
			Invalidate()
		End Set
	End Property
	Private iAdditionalValue As String = ""
	Public Property AdditionalValue As String
		Get
			Return iAdditionalValue
		End Get
		Set(value As String)
			iAdditionalValue = value
			Invalidate()
		End Set
	End Property
	Private ReadOnly Property AdditionalTextRectangle As Rectangle
		Get
			Dim region As Rectangle

			With AdditionalInfoRectangle
				' The label fills the band left of the value rectangle, so it narrows as
				' AdditionalValue gets longer, and it starts 4 pixels below the band top.
				region = New Rectangle(.Left, .Top + 4, .Width - AdditionalValueRectangle.Width, .Height - 4)
			End With

			Return region
		End Get
	End Property
	Private ReadOnly Property AdditionalValueRectangle As Rectangle
		Get
			Dim width As Integer = 0
			Dim style As FontStyle = Drawing.FontStyle.Regular

			Using fnt As New Font("Calibri", 16, FontStyle.Bold)
				' Measured at 16pt bold plus 30 pixels, which is wider than the 14pt bold used
				' when drawing, so the right-aligned value gets slack. An empty value measures 0,
				' giving a width of 30.
				width = TextRenderer.MeasureText(AdditionalValue, fnt).Width + 30
			End Using

			With AdditionalInfoRectangle
				Return New Rectangle(.Left + .Width - width, .Top, width, .Height)
			End With
		End Get
	End Property

#End Region

	Private Sub IDashboardLabel_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
		' Sets the text rendering hint from Settings before any text is drawn.
		e.Graphics.TextRenderingHint = Settings.TextRendering
		Dim txtFormat As TextFormatFlags

		' ======================
		' MAIN TEXT
		' ======================
		Using mainTextFont As New Font("Calibri", MainTextOptimalFontSize, FontStyle.Regular)
			txtFormat = TextFormatFlags.WordEllipsis Or TextFormatFlags.VerticalCenter
			' The caption always uses white and default left alignment. MainTextForecolor and
			' MainTextAlign affect only the main value.
			TextRenderer.DrawText(e.Graphics, MainText, mainTextFont, MainTextRegion, Color.White, txtFormat)
		End Using

		' ======================
		' MAIN VALUE
		' ======================
		Using mainValueFont As New Font("Calibri", MainValueOptimalFontSize, FontStyle.Regular)
			' Left has no horizontal flag because left alignment is the default for TextRenderer.
			Select Case MainTextAlign
				Case TextAlign.Center : txtFormat = TextFormatFlags.WordEllipsis Or TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
				Case TextAlign.Left : txtFormat = TextFormatFlags.WordEllipsis Or TextFormatFlags.VerticalCenter
				Case TextAlign.Right : txtFormat = TextFormatFlags.WordEllipsis Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Right
			End Select
			TextRenderer.DrawText(e.Graphics, MainValue, mainValueFont, MainValueRegion, MainTextForecolor, txtFormat)
		End Using

		' ======================
		' ADDITIONAL TEXT
		' ======================
		Using additionalTextFont As New Font("Calibri", 10, FontStyle.Regular)
			txtFormat = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
			' Right alignment pushes the label against the value rectangle on its right.
			TextRenderer.DrawText(e.Graphics, AdditionalText, additionalTextFont, AdditionalTextRectangle, Color.FromArgb(220, 220, 220), txtFormat)
		End Using

		' ======================
		' ADDITIONAL VALUE
		' ======================
		Using additionalValueFont As New Font("Calibri", 14, FontStyle.Bold)
			txtFormat = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordEllipsis
			TextRenderer.DrawText(e.Graphics, AdditionalValue, additionalValueFont, AdditionalValueRectangle, Color.FromArgb(250, 250, 250), txtFormat)
		End Using

		' ======================
		' EDGES
		' ======================
		Dim edgeSize As Integer = 15
		Dim c As Color = Color.FromArgb(120, 120, 120)

		With e.Graphics
			Using p As New Pen(c)
				' Each corner gets two 15-pixel lines forming a bracket. The right and bottom
				' lines use Width - 1 and Height - 1 because those are the last visible pixel
				' indices.
				.DrawLine(p, 0, 0, 0, edgeSize) ' Left
				.DrawLine(p, 0, 0, edgeSize, 0) ' Top

				.DrawLine(p, Me.Width - 1, 0, Me.Width - 1, edgeSize)
				.DrawLine(p, Me.Width - 1, 0, Me.Width - 1 - edgeSize, 0)

				.DrawLine(p, 0, Me.Height - 1, 0, Me.Height - 1 - edgeSize) ' left
				.DrawLine(p, 0, Me.Height - 1, edgeSize, Me.Height - 1) ' Bottom

				.DrawLine(p, Me.Width - 1, Me.Height - 1, Me.Width - 1, Me.Height - 1 - edgeSize) ' right
				.DrawLine(p, Me.Width - 1, Me.Height - 1, Me.Width - 1 - edgeSize, Me.Height - 1) ' bottom
			End Using
		End With
	End Sub
End Class
