''' <summary>
''' Maps one application-wide colour scheme, held in a shared field, to the colour and bitmaps that
''' the MDI controls paint with. Code sets ColorStyle; the setter stores the value and then raises
''' StyleChanged through the single shared StyleControl instance, and subscribers respond by reading
''' BackgroundColor or the Image properties again. Every getter except BackgroundColor(Style) reads
''' ColorStyle at the moment it is called, so nothing is cached and a read right after a set already
''' reflects the new scheme. Each getter maps the eleven named members one to one, and any other
''' enum value falls through to a default.
''' </summary>
Public Class IMDIStyle
    ''' <summary>
    ''' The single shared event source: controls subscribe with AddHandler
    ''' IMDIStyle.StyleControlEvents.StyleChanged. Because this instance lives as long as the
    ''' application, each handler, and the object it belongs to, stays referenced until it is
    ''' removed with RemoveHandler.
    ''' </summary>
    Public Shared StyleControlEvents As New StyleControl
    ''' <summary>
    ''' Backing field for ColorStyle. It starts as Red, so before any set every getter returns the
    ''' red colour and red bitmaps; for example, BackgroundColor is (237, 42, 50).
    ''' </summary>
    Private Shared iColorStyle As MDIColorStyle = MDIColorStyle.Red
    ''' <summary>
    ''' Members take implicit values that count up from the last explicit one: Orange is 0 and Blue
    ''' is 1, then Green is pinned to 3, so Yelow is 4, Red is 5 and so on up to Olive at 11. No
    ''' member has the value 2, so CType(2, MDIColorStyle) is accepted by the language but matches
    ''' no case below and reaches each Case Else. Inserting or reordering members shifts every later
    ''' value.
    ''' </summary>
    Public Enum MDIColorStyle
        Orange
        Blue
        Green = 3
        Yelow
        Red
        Pink
        Navy
        Aquamarine
        Grey
        Violet
        Olive
    End Enum
    ''' <summary>
    ''' Carries the StyleChanged event as an instance member, and the outer class exposes exactly
    ''' one instance through StyleControlEvents.
    ''' </summary>
    Public Class StyleControl
        ''' <summary>
        ''' Raised each time ColorStyle is set, so that the controls take the new scheme from one place instead of each keeping its own paint settings.
        ''' </summary>
        Public Event StyleChanged()

        ''' <summary>
        ''' Declared Friend, so only code in this assembly can raise the event; the ColorStyle
        ''' setter is the shown caller. Outside code can subscribe but cannot trigger it.
        ''' </summary>
        Friend Sub RaiseStyleChanged()
            RaiseEvent StyleChanged()
        End Sub
    End Class
    Public Shared Property ColorStyle() As MDIColorStyle
        Get
            Return iColorStyle
        End Get
        Set(ByVal value As MDIColorStyle)
            ' The field is written before the event is raised, so handlers that read ColorStyle,
            ' BackgroundColor or any Image property get the new scheme. Swapping these two steps
            ' would have them repaint with the old one.
            iColorStyle = value

            ' Raised on every assignment, including one that repeats the current value. Handlers
            ' run synchronously on the setter's thread, so the set returns only after all of them
            ' finish. An exception in a handler propagates out of the set, with the field already
            ' changed.
            StyleControlEvents.RaiseStyleChanged()
        End Set
    End Property
    Public Shared ReadOnly Property BackgroundColor() As Color
        Get
            ' Delegates to the overload below with the current scheme; for example, with
            ' ColorStyle = Green it returns (125, 161, 7).
            Return BackgroundColor(ColorStyle)
        End Get
    End Property
    ''' <summary>
    ''' The result depends only on the argument, so a caller can get the colour of any scheme
    ''' without changing ColorStyle or raising StyleChanged.
    ''' </summary>
    Public Shared ReadOnly Property BackgroundColor(ByVal Style As MDIColorStyle) As Color
        Get
            Select Case Style
                Case MDIColorStyle.Grey
                    Return Color.FromArgb(120, 120, 120)
                Case MDIColorStyle.Olive
                    Return Color.FromArgb(165, 136, 41)
                Case MDIColorStyle.Violet
                    Return Color.FromArgb(119, 51, 206)
                Case MDIColorStyle.Orange
                    Return Color.FromArgb(227, 65, 32)
                Case MDIColorStyle.Blue
                    Return Color.FromArgb(0, 153, 211)
                Case MDIColorStyle.Green
                    Return Color.FromArgb(125, 161, 7)
                Case MDIColorStyle.Yelow
                    Return Color.FromArgb(218, 157, 0)
                Case MDIColorStyle.Red
                    Return Color.FromArgb(237, 42, 50)
                Case MDIColorStyle.Pink
                    Return Color.FromArgb(222, 54, 129)
                Case MDIColorStyle.Navy
                    Return Color.FromArgb(33, 120, 209)
                Case MDIColorStyle.Aquamarine
                    Return Color.FromArgb(0, 194, 183)
                ' Reached for 2, negative numbers or anything above 11. It returns a colour rather
                ' than throwing, so this overload never yields an empty result.
                Case Else
                    Return Color.FromArgb(100, 100, 100) 'is not  in base  kind am not sure  what it this color 
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Full background bitmap for the current scheme, with one resource per member; Grey maps to
    ''' the gray_bg2 resource.
    ''' </summary>
    Public Shared ReadOnly Property ImageBackground() As Bitmap
        Get
            Select Case ColorStyle
                Case MDIColorStyle.Grey
                    Return My.Resources.gray_bg2
                Case MDIColorStyle.Olive
                    Return My.Resources.olive_bg
                Case MDIColorStyle.Violet
                    Return My.Resources.violet_bg
                Case MDIColorStyle.Orange
                    Return My.Resources.bg_orange
                Case MDIColorStyle.Blue
                    Return My.Resources.bg_blue
                Case MDIColorStyle.Green
                    Return My.Resources.bg_green
                Case MDIColorStyle.Yelow
                    Return My.Resources.bg_yellow
                Case MDIColorStyle.Red
                    Return My.Resources.bg_red
                Case MDIColorStyle.Pink
                    Return My.Resources.bg_pink
                Case MDIColorStyle.Navy
                    Return My.Resources.navy_bg
                Case MDIColorStyle.Aquamarine
                    Return My.Resources.aquamarine_bg
                Case Else
                    ' Unlike BackgroundColor, this has no fallback image. An unnamed value such as
                    ' 2 gives Nothing, so a caller that draws the result must test for that first,
                    ' and the same holds for every Image property below.
                    Return Nothing
            End Select
        End Get
    End Property
    ''' <summary>
    ''' The small variant of the active main-button strip; the large variant below uses the same
    ''' case order and the same Nothing fallback, and only the resource suffix differs.
    ''' </summary>
    Public Shared ReadOnly Property ImageMainButtonActiveStrip() As Bitmap
        Get


            Select Case ColorStyle
                Case MDIColorStyle.Grey
                    Return My.Resources.gray_selected_small
                Case MDIColorStyle.Violet
                    Return My.Resources.violet_selected_small
                Case MDIColorStyle.Olive
                    Return My.Resources.olive_selected_small
                Case MDIColorStyle.Orange
                    Return My.Resources.orange_selected_small
                Case MDIColorStyle.Blue
                    Return My.Resources.blue_selected_small
                Case MDIColorStyle.Green
                    Return My.Resources.green_selected_small
                Case MDIColorStyle.Yelow
                    Return My.Resources.yellow_selected_small
                Case MDIColorStyle.Red
                    Return My.Resources.red_selectedsmall
                Case MDIColorStyle.Pink
                    Return My.Resources.pink_selected_small
                Case MDIColorStyle.Navy
                    Return My.Resources.navyblue_selected_small
                Case MDIColorStyle.Aquamarine
                    Return My.Resources.aquamarine_selected_small
                Case Else
                    Return Nothing
            End Select
        End Get

    End Property
    Public Shared ReadOnly Property ImageMainButtonActiveStripLarge() As Bitmap
        Get


            Select Case ColorStyle
                Case MDIColorStyle.Grey
                    Return My.Resources.gray_selected_big
                Case MDIColorStyle.Violet
                    Return My.Resources.violet_selected_big
                Case MDIColorStyle.Olive
                    Return My.Resources.olive_selected_big
                Case MDIColorStyle.Orange
                    Return My.Resources.orange_selected_big
                Case MDIColorStyle.Blue
                    Return My.Resources.blue_selected_big
                Case MDIColorStyle.Green
                    Return My.Resources.green_selected_big
                Case MDIColorStyle.Yelow
                    Return My.Resources.yellow_selected_big
                Case MDIColorStyle.Red
                    Return My.Resources.red_selected_big
                Case MDIColorStyle.Pink
                    Return My.Resources.pink_selected_big
                Case MDIColorStyle.Navy
                    Return My.Resources.navyblue_selected_big
                Case MDIColorStyle.Aquamarine
                    Return My.Resources.aquamarine_selected_big
                Case Else
                    Return Nothing
            End Select
        End Get

    End Property
    ''' <summary>
    ''' Right corner image. Orange uses the unprefixed corner resource, while the other schemes use
    ''' colour-prefixed names.
    ''' </summary>
    Public Shared ReadOnly Property ImageSubcontrolerRightCorn() As Bitmap
        Get


            Select Case ColorStyle
                Case MDIColorStyle.Grey
                    Return My.Resources.gray_corner
                Case MDIColorStyle.Violet
                    Return My.Resources.violet_corner
                Case MDIColorStyle.Olive
                    Return My.Resources.olive_corner
                Case MDIColorStyle.Orange
                    Return My.Resources.corner
                Case MDIColorStyle.Blue
                    Return My.Resources.blue_corner
                Case MDIColorStyle.Green
                    Return My.Resources.green_corner
                Case MDIColorStyle.Yelow
                    Return My.Resources.yellow_corner
                Case MDIColorStyle.Red
                    Return My.Resources.red_corner
                Case MDIColorStyle.Pink
                    Return My.Resources.pink_corner
                Case MDIColorStyle.Navy
                    Return My.Resources.navyblue_corner
                Case MDIColorStyle.Aquamarine
                    Return My.Resources.aquamarine_corner
                Case Else
                    Return Nothing
            End Select
        End Get

    End Property
    ''' <summary>
    ''' Mirror of the right corner, with the same case order; each resource name adds 2, and Orange
    ''' again uses the unprefixed corner2.
    ''' </summary>
    Public Shared ReadOnly Property ImageSubcontrolerLeftCorn() As Bitmap
        Get


            Select Case ColorStyle
                Case MDIColorStyle.Grey
                    Return My.Resources.gray_corner2
                Case MDIColorStyle.Violet
                    Return My.Resources.violet_corner2
                Case MDIColorStyle.Olive
                    Return My.Resources.olive_corner2
                Case MDIColorStyle.Orange
                    Return My.Resources.corner2
                Case MDIColorStyle.Blue
                    Return My.Resources.blue_corner2
                Case MDIColorStyle.Green
                    Return My.Resources.green_corner2
                Case MDIColorStyle.Yelow
                    Return My.Resources.yellow_corner2
                Case MDIColorStyle.Red
                    Return My.Resources.red_corner2
                Case MDIColorStyle.Pink
                    Return My.Resources.pink_corner2
                Case MDIColorStyle.Navy
                    Return My.Resources.navyblue_corner2
                Case MDIColorStyle.Aquamarine
                    Return My.Resources.aquamarine_corner2
                Case Else
                    Return Nothing
            End Select
        End Get

    End Property
    ''' <summary>
    ''' Top image of the main tab, paired with ImageMaintabBottom below, which has the same mapping;
    ''' Grey uses the resources ending in top2 and bottom2.
    ''' </summary>
    Public Shared ReadOnly Property ImageMaintabTop() As Bitmap
        Get


            Select Case ColorStyle
                Case MDIColorStyle.Olive
                    Return My.Resources.M_zalozka_olive_top
                Case MDIColorStyle.Violet
                    Return My.Resources.M_zalozka_violet_top
                Case MDIColorStyle.Grey
                    Return My.Resources.M_zalozka_gray_top2
                Case MDIColorStyle.Orange
                    Return My.Resources.M_zalozka_orange_top
                Case MDIColorStyle.Blue
                    Return My.Resources.M_zalozka_blue_top
                Case MDIColorStyle.Green
                    Return My.Resources.M_zalozka_green_top
                Case MDIColorStyle.Yelow
                    Return My.Resources.M_zalozka_yellow_top
                Case MDIColorStyle.Red
                    Return My.Resources.M_zalozka_red_top
                Case MDIColorStyle.Pink
                    Return My.Resources.M_zalozka_pink_top
                Case MDIColorStyle.Navy
                    Return My.Resources.M_zalozka_navyblue_top
                Case MDIColorStyle.Aquamarine
                    Return My.Resources.M_zalozka_aquamarine_top
                Case Else
                    Return Nothing
            End Select
        End Get

    End Property
    Public Shared ReadOnly Property ImageMaintabBottom() As Bitmap
        Get


            Select Case ColorStyle
                Case MDIColorStyle.Olive
                    Return My.Resources.M_zalozka_olive_bottom
                Case MDIColorStyle.Violet
                    Return My.Resources.M_zalozka_violet_bottom
                Case MDIColorStyle.Grey
                    Return My.Resources.M_zalozka_gray_bottom2
                Case MDIColorStyle.Orange
                    Return My.Resources.M_zalozka_orange_bottom
                Case MDIColorStyle.Blue
                    Return My.Resources.M_zalozka_blue_bottom
                Case MDIColorStyle.Green
                    Return My.Resources.M_zalozka_green_bottom
                Case MDIColorStyle.Yelow
                    Return My.Resources.M_zalozka_yellow_bottom
                Case MDIColorStyle.Red
                    Return My.Resources.M_zalozka_red_bottom
                Case MDIColorStyle.Pink
                    Return My.Resources.M_zalozka_pink_bottom
                Case MDIColorStyle.Navy
                    Return My.Resources.M_zalozka_navyblue_bottom
                Case MDIColorStyle.Aquamarine
                    Return My.Resources.M_zalozka_aquamarine_bottom
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property
End Class
