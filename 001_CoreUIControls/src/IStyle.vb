''' <summary>
''' Central palette of shared read-only colors for panels, captions, status bars and window borders,
''' with a nested Toolbar class for toolbar items, normal menus and MDI menus. Several properties
''' have no value of their own and return another property. BackColorCaption and Toolbar.BackColor
''' both resolve to BaseBackColor, and the item foreground colors resolve through Toolbar.ForeColor
''' to BaseForeColor. Changing a base color therefore carries over to those dependents. Properties
''' with initializers are fixed once when the type is initialized, and callers cannot reassign them.
''' </summary>
Public Class IStyle

    ''' <summary>
    ''' Die Basis Hintergrundfarbe ist die Farbe welche allgemein bei Panels, Leisten, Formularhintergründen verwendet wird.
    ''' </summary>
    Public Shared ReadOnly Property BaseBackColor As Color = Color.FromArgb(210, 210, 210)

    ''' <summary>
    ''' A black main foreground and a dark gray (70 per channel) second foreground.
    ''' </summary>
    Public Shared ReadOnly Property BaseForeColor As Color = Color.Black
    Public Shared ReadOnly Property BaseForeColor2 As Color = Color.FromArgb(70, 70, 70)

    ''' <summary>
    ''' Computed on every read from BaseBackColor, so it currently yields (210, 210, 210).
    ''' </summary>
    Public Shared ReadOnly Property BackColorCaption As Color
        Get
            Return BaseBackColor
        End Get

    End Property

    ''' <summary>
    ''' The status color (220) is slightly lighter than the base background (210).
    ''' </summary>
    Public Shared ReadOnly Property BackColorStatus As Color = Color.FromArgb(220, 220, 220)


    ''' <summary>
    ''' The active border (150) is darker than the inactive one (180), so the focused window's edge
    ''' is more visible.
    ''' </summary>
    Public Shared ReadOnly Property WindowBorderActive As Color = Color.FromArgb(150, 150, 150)
    Public Shared ReadOnly Property WindowBorderInactive As Color = Color.FromArgb(180, 180, 180)

    ''' <summary>
    ''' The getters here chain to the outer class. For example, ToolbarItemForeColor returns
    ''' Toolbar.ForeColor, which returns IStyle.BaseForeColor, which is Black.
    ''' </summary>
    Public Class Toolbar

        Public Shared ReadOnly Property BackColor As Color
            Get
                Return IStyle.BaseBackColor
            End Get
        End Property

        Public Shared ReadOnly Property ForeColor As Color
            Get
                Return IStyle.BaseForeColor
            End Get
        End Property

        Public Shared ReadOnly Property ToolbarItemForeColor As Color
            Get
                Return Toolbar.ForeColor
            End Get
        End Property

        Public Shared ReadOnly Property ToolbarItemSeparatorColor As Color = Color.FromArgb(180, 180, 180)
        Public Shared ReadOnly Property ToolbarItemForeColorHotTrack As Color = Color.Black
        Public Shared ReadOnly Property ToolbarItemForeColorPressed As Color = Color.Black

        ''' <summary>
        ''' On the 210 toolbar background, hot tracking darkens an item to 190 and pressing lightens
        ''' it to 235.
        ''' </summary>
        Public Shared ReadOnly Property ToolbarItemBackColorHotTrack As Color = Color.FromArgb(190, 190, 190)
        Public Shared ReadOnly Property ToolbarItemBackColorPressed As Color = Color.FromArgb(235, 235, 235)

        ''' <summary>
        ''' Item borders are 170 when hot and 160 when pressed, both darker than the item fill
        ''' behind them.
        ''' </summary>
        Public Shared ReadOnly Property ToolbarItemBorderColorHotTrack As Color = Color.FromArgb(170, 170, 170)
        Public Shared ReadOnly Property ToolbarItemBorderColorPressed As Color = Color.FromArgb(160, 160, 160)


        ''' <summary>
        ''' Normal menus have a white background, with a 230 gray icon column and separators and a
        ''' 170 border.
        ''' </summary>
        Public Shared ReadOnly Property MenuBackColor As Color = Color.White
        Public Shared ReadOnly Property MenuBorderColor As Color = Color.FromArgb(170, 170, 170)
        Public Shared ReadOnly Property MenuIconAreaColor As Color = Color.FromArgb(230, 230, 230)
        Public Shared ReadOnly Property MenuSeparatorColor As Color = Color.FromArgb(230, 230, 230)

        ''' <summary>
        ''' Chains through Toolbar.ForeColor to BaseForeColor, so menu text follows the base
        ''' foreground.
        ''' </summary>
        Public Shared ReadOnly Property MenuItemForeColor As Color
            Get
                Return Toolbar.ForeColor
            End Get
        End Property
        Public Shared ReadOnly Property MenuItemForeColorHotTrack As Color = Color.Black
        Public Shared ReadOnly Property MenuItemForeColorPressed As Color = Color.Black

        Public Shared ReadOnly Property MenuItemBackColorHotTrack As Color = Color.FromArgb(200, 200, 200)
        ''' <summary>
        ''' Pressed states are Transparent, so the menu background shows through with no fill or
        ''' border.
        ''' </summary>
        Public Shared ReadOnly Property MenuItemBackColorPressed As Color = Color.Transparent

        Public Shared ReadOnly Property MenuItemBorderColorHotTrack As Color = Color.FromArgb(185, 185, 185)
        Public Shared ReadOnly Property MenuItemBorderColorPressed As Color = Color.Transparent

        ''' <summary>
        ''' MDI menus use a dark scheme. The border and hot-track color (16, 33, 41) is the
        ''' background minus 30 per channel, and the separator (66, 83, 91) is the background plus
        ''' 20 per channel.
        ''' </summary>
        Public Shared ReadOnly Property MDIMenuBackColor As Color = Color.FromArgb(46, 63, 71)
        Public Shared ReadOnly Property MDIMenuBorderColor As Color = Color.FromArgb(16, 33, 41)
        Public Shared ReadOnly Property MDIMenuIconAreaColor As Color = Color.FromArgb(46, 63, 71)
        Public Shared ReadOnly Property MDIMenuSeparatorColor As Color = Color.FromArgb(66, 83, 91)

        ''' <summary>
        ''' White text in every state keeps menu items readable on the dark MDI background.
        ''' </summary>
        Public Shared ReadOnly Property MDIMenuItemForeColor As Color = Color.White
        Public Shared ReadOnly Property MDIMenuItemForeColorHotTrack As Color = Color.White
        Public Shared ReadOnly Property MDIMenuItemForeColorPressed As Color = Color.White

        Public Shared ReadOnly Property MDIMenuItemBackColorHotTrack As Color = Color.FromArgb(16, 33, 41)
        Public Shared ReadOnly Property MDIMenuItemBackColorPressed As Color = Color.Transparent

        Public Shared ReadOnly Property MDIMenuItemBorderColorHotTrack As Color = Color.FromArgb(16, 33, 41)
        Public Shared ReadOnly Property MDIMenuItemBorderColorPressed As Color = Color.Transparent

    End Class

End Class
