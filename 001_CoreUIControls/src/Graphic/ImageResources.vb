' Maps the licence level from Licencing.Licencing.LicenceLevel to the bitmaps and colors that
' paint the main MDI window: its logo, backgrounds, menu, panels, status bar and progress border.
' Every member is a shared read-only getter built on the same Select Case. In most of them
' Fenbevan and WebManager get their own resources, while Lite, Enterprise, Partial, IOT and any
' unlisted value share one default. The only member that takes an input is the overloaded
' IMDIMainWindowsBackgroundImage, whose parameterless form passes the current level to the
' level-taking one. Nothing is cached, so a change of level shows on the next read.
Imports Core.UI.Controls.Licencing

Namespace Graphic
''' <summary>
''' Lite and Enterprise return the same value as the final Return after each Select. To change the
''' default look of a property, edit those cases and the final Return together, or the levels will
''' drift apart.
''' </summary>
Public Class ImageResources

#Region "IMDIImagini"
    ''' <summary>
    ''' Only Fenbevan gets a different logo. Every other level, matched or not, returns logo_ixleza.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainWindowLogo As Bitmap
        Get
            ' The level is read fresh on each Get. A caller that keeps the returned bitmap will
            ' not see a later change of level unless it reads the property again.
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.logo_ixleza
                Case LicenceLevels.Fenbevan
                    Return My.Resources.fenbevan_logo
                Case LicenceLevels.WebManager
                    Return My.Resources.logo_ixleza
                Case LicenceLevels.Enterprise
                    Return My.Resources.logo_ixleza
                ' Partial and IOT have no body here, so they get the default logo below, not the
                ' Fenbevan one.
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.logo_ixleza
        End Get
    End Property

    ''' <summary>
    ''' Takes the level as an argument instead of reading the global one, so a caller can get the
    ''' background for any level without changing the current licence.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainWindowsBackgroundImage(Level As Licencing.LicenceLevels) As Bitmap
        Get
            Select Case Level
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.bg_red
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                ' This is the only property with an IOT-specific result. Partial is not listed
                ' here, so it reaches the final Return and gets base_bg.
                Case LicenceLevels.IOT
                    Return My.Resources.bg_indigo
            End Select
            Return My.Resources.base_bg
        End Get
    End Property

    ''' <summary>
    ''' Forwards the current level to the overload above, so the level-to-image mapping for this
    ''' background lives in one place only.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainWindowsBackgroundImage As Bitmap
        Get
            Return ImageResources.IMDIMainWindowsBackgroundImage(Licencing.Licencing.LicenceLevel)
        End Get
    End Property

    ''' <summary>
    ''' For WebManager this uses main_red_bg, while IMDIMainWindowsBackgroundImage uses bg_red. The
    ''' window background and its borders therefore use different red bitmaps.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainWindowsBordersBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.base_bg
        End Get
    End Property

    ''' <summary>
    ''' Uses the same mapping as the borders property: base_bg by default, bg_green for Fenbevan and
    ''' main_red_bg for WebManager. Each property holds its own copy of this table, so giving a
    ''' level a new background means editing every one of them.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFromTabControlerBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.base_bg
        End Get
    End Property

    ''' <summary>
    ''' This is the same table again, kept separate from the tab-control property, so the sub-tab
    ''' background can be changed without touching the parent tab area.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFromTabSubControlerBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.base_bg
        End Get
    End Property

    ''' <summary>
    ''' The menu holder follows the panel table, while the menu itself uses S_menu_bg. This means
    ''' Fenbevan shows a bg_green holder around a non-green menu.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormMenuHolderBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.base_bg
        End Get
    End Property

    Public Shared ReadOnly Property IMDIMainFormMenuBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    ' S_menu_bg serves every level except WebManager, including Fenbevan, which
                    ' uses green elsewhere.
                    Return My.Resources.S_menu_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.S_menu_bg
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.S_menu_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.S_menu_bg
        End Get
    End Property

    ''' <summary>
    ''' The header returns exactly what IMDIMainFormMenuBackgroundImage returns for each level.
    ''' Change both together if the header should keep matching the menu body.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormMenuHeaderBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.S_menu_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.S_menu_bg
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.S_menu_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.S_menu_bg
        End Get
    End Property


    ''' <summary>
    ''' Color.FromArgb with three arguments gives a fully opaque color. Only WebManager differs here
    ''' (171,0,28). Fenbevan keeps the default 49,64,73, in line with its shared menu bitmap.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormMenuItemAreaBackgroundColor As Color
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return Color.FromArgb(49, 64, 73)
                Case LicenceLevels.Fenbevan
                    Return Color.FromArgb(49, 64, 73)
                Case LicenceLevels.WebManager
                    Return Color.FromArgb(171, 0, 28)
                Case LicenceLevels.Enterprise
                    Return Color.FromArgb(49, 64, 73)
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return Color.FromArgb(49, 64, 73)
        End Get
    End Property

    ''' <summary>
    ''' Returns exactly what IMDIMainFormMenuItemAreaBackgroundColor returns for each level, so the
    ''' menu border blends into the item area rather than showing a contrasting edge.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormMenuBorderColor As Color
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return Color.FromArgb(49, 64, 73)
                Case LicenceLevels.Fenbevan
                    Return Color.FromArgb(49, 64, 73)
                Case LicenceLevels.WebManager
                    Return Color.FromArgb(171, 0, 28)
                Case LicenceLevels.Enterprise
                    Return Color.FromArgb(49, 64, 73)
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return Color.FromArgb(49, 64, 73)
        End Get
    End Property

    ''' <summary>
    ''' The default connector color is the item-area color with 40 added to each channel: 49+40=89,
    ''' 64+40=104, 73+40=113. WebManager instead uses 140,0,0.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormMenuConnectorColor As Color
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return Color.FromArgb(89, 104, 113)
                Case LicenceLevels.Fenbevan
                    Return Color.FromArgb(89, 104, 113)
                Case LicenceLevels.WebManager
                    Return Color.FromArgb(140, 0, 0)
                Case LicenceLevels.Enterprise
                    Return Color.FromArgb(89, 104, 113)
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return Color.FromArgb(89, 104, 113)
        End Get
    End Property


    ''' <summary>
    ''' The main form panel uses the same base_bg, bg_green and main_red_bg table as the other panel
    ''' backgrounds.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormPanelBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.base_bg
        End Get
    End Property

    ''' <summary>
    ''' Unlike the menu colors, Fenbevan has its own value here (125,161,7) next to WebManager's
    ''' 191,10,48. The default 46,63,71 applies to Lite, Enterprise, Partial, IOT and any other
    ''' level.
    ''' </summary>
    Public Shared ReadOnly Property IMDIBackColor As Color
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return Color.FromArgb(46, 63, 71)
                Case LicenceLevels.Fenbevan
                    Return Color.FromArgb(125, 161, 7)
                Case LicenceLevels.WebManager
                    Return Color.FromArgb(191, 10, 48)
                Case LicenceLevels.Enterprise
                    Return Color.FromArgb(46, 63, 71)
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return Color.FromArgb(46, 63, 71)
        End Get
    End Property

    Public Shared ReadOnly Property IMDIBackColorStatus As Color
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    ' Only Lite, Enterprise and the default use a darker tone than IMDIBackColor
                    ' (31,43,49 against 46,63,71). Fenbevan and WebManager reuse their
                    ' IMDIBackColor value unchanged.
                    Return Color.FromArgb(31, 43, 49)
                Case LicenceLevels.Fenbevan
                    Return Color.FromArgb(125, 161, 7)
                Case LicenceLevels.WebManager
                    Return Color.FromArgb(191, 10, 48)
                Case LicenceLevels.Enterprise
                    Return Color.FromArgb(31, 43, 49)
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return Color.FromArgb(31, 43, 49)
        End Get
    End Property


    ''' <summary>
    ''' Control panel background, with the same three-way table as the other panels.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormControlPanelBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.base_bg
        End Get
    End Property


    ''' <summary>
    ''' The horizontal splitter uses the panel table too, so it matches the panels on either side at
    ''' each level.
    ''' </summary>
    Public Shared ReadOnly Property IMDIMainFormHorizontalSplitterBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return My.Resources.base_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.base_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.base_bg
        End Get
    End Property

    ''' <summary>
    ''' Lite, Enterprise and the default get a bitmap distinct from the panels. For Fenbevan and
    ''' WebManager the status bar looks the same as their panels.
    ''' </summary>
    Public Shared ReadOnly Property IMDIStatusBarBackgroundImage As Bitmap
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    ' status_bg is used only here. Fenbevan and WebManager share the same images
                    ' as the other panels.
                    Return My.Resources.status_bg
                Case LicenceLevels.Fenbevan
                    Return My.Resources.bg_green
                Case LicenceLevels.WebManager
                    Return My.Resources.main_red_bg
                Case LicenceLevels.Enterprise
                    Return My.Resources.status_bg
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            Return My.Resources.status_bg
        End Get
    End Property

#Region "colors"
    ''' <summary>
    ''' Fenbevan and WebManager use named system colors (DarkSeaGreen, DarkRed) here, while every
    ''' other property in this class builds its colors with FromArgb.
    ''' </summary>
    Public Shared ReadOnly Property IMDIStatusBarProgressBorder As Color
        Get
            Select Case Licencing.Licencing.LicenceLevel
                Case LicenceLevels.Lite
                    Return Color.FromArgb(30, 30, 30)
                Case LicenceLevels.Fenbevan
                    Return Color.DarkSeaGreen
                Case LicenceLevels.WebManager
                    Return Color.DarkRed
                Case LicenceLevels.Enterprise
                    Return Color.FromArgb(30, 30, 30)
                Case LicenceLevels.[Partial]
                Case LicenceLevels.IOT
            End Select
            ' Lite, Enterprise, Partial, IOT and any unlisted level get a fixed opaque 30,30,30
            ' border.
            Return Color.FromArgb(30, 30, 30)
        End Get
    End Property

#End Region

#End Region

End Class
End Namespace
