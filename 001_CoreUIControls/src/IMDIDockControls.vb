' Extends the docking manager so it restyles itself with a fixed dark theme once panes or dock
' areas show up, and reapplies that theme after new panes are added. A private flag ties two
' handlers together: InitializePane clears it, and the next matching PropertyChanged sets it and
' assigns the whole set of appearance and behaviour settings. Every constructor installs a
' DockDrawFilter, which asks to be told about certain drawing phases of tab buttons and pane
' captions but lets the standard drawing run. The overridden Visible property passes the value to
' the base control and then raises a parameterless VisibleChanged event.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinTree
Imports Core.UI.Controls.Graphic

''' <summary>
''' Marked serializable and paired with the SerializationInfo constructor below, so an instance
''' rebuilt from serialized data gets the same flag reset and draw filter as one created in code.
''' </summary>
<Serializable()>
Public Class IMDIDockControls
    Inherits UltraDockManager

    Public Event VisibleChanged()
    ''' <summary>
    ''' False means the theme has not been applied since construction or since the last pane was
    ''' initialized; PropertyChanged sets it to True before it starts assigning settings.
    ''' </summary>
    Dim LayoutLoaded As Boolean

#Region "Visibility"

    'Overwrite the visible property to set off a child event
    Public Overrides Property Visible As Boolean
        Set(value As Boolean)
            ' The base value is stored first, so VisibleChanged handlers that read Visible see the
            ' new value; the event is raised on every set, even when the value does not change.
            MyBase.Visible = value
            RaiseEvent VisibleChanged()
        End Set
        Get
            Return MyBase.Visible
        End Get
    End Property

#End Region

#Region "New's"

    ''' <summary>
    ''' All three constructors reset the flag and create their own DockDrawFilter, so the filter is
    ''' present however the manager is built.
    ''' </summary>
    Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        LayoutLoaded = False
        Me.DrawFilter = New DockDrawFilter
    End Sub

    Public Sub New(container As System.ComponentModel.IContainer)
        MyBase.New(container)
        LayoutLoaded = False
        Me.DrawFilter = New DockDrawFilter
    End Sub

    ''' <summary>
    ''' The base parameterless constructor runs implicitly before this body.
    ''' </summary>
    Public Sub New()
        LayoutLoaded = False

        Me.DrawFilter = New DockDrawFilter

    End Sub

#End Region


#Region "Events"

    Private Sub IMDIDockControls_BeforeNavigatorDisplayed(sender As Object, e As Infragistics.Win.UltraWinDock.BeforeNavigatorDisplayedEventArgs) Handles Me.BeforeNavigatorDisplayed


    End Sub

    Private Sub IMDIDockControls_InitializeNavigatorItem(sender As Object, e As Infragistics.Win.UltraWinDock.InitializeNavigatorItemEventArgs) Handles Me.InitializeNavigatorItem


    End Sub

    ''' <summary>
    ''' Clearing the flag here means the next PropertyChanged that names panes or dock areas applies
    ''' the whole theme again, including to the pane just added.
    ''' </summary>
    Private Sub IMDIDockControls_InitializePane(sender As Object, e As Infragistics.Win.UltraWinDock.InitializePaneEventArgs) Handles Me.InitializePane
        'This is used to tell the layout it needs to be reinitialised when new pane are added.
        LayoutLoaded = False
    End Sub

    Private Sub IMDIDockControls_PropertyChanged(sender As Object, e As Infragistics.Win.PropertyChangedEventArgs) Handles Me.PropertyChanged
        ' Any exception during styling is swallowed. A failure partway through leaves the settings
        ' partly applied and the flag already True, so the rest is not retried until
        ' InitializePane clears the flag again.
        Try

            ' The change info is matched as text. For example, after a pane is added,
            ' InitializePane clears the flag, and a change whose text contains
            ' "DockAreasCollection.DockAreaPane" then passes this test once. Later changes fail
            ' the test until the flag is cleared again. The test also fails in design mode, so the
            ' designer keeps its own values. And/Or do not short-circuit, so ToString may run up
            ' to four times.
            If LayoutLoaded = False And Me.DesignMode = False And (e.ChangeInfo.ToString.Contains("IMDIDockControls.ControlPanes") Or e.ChangeInfo.ToString.Contains("DockAreasCollection.DockAreaPane") Or e.ChangeInfo.ToString.Contains("DockAreasCollection.DockAreaInsert") Or e.ChangeInfo.ToString.Contains("IMDIDockControls.IMDIDockControls.DockAreas")) Then
                ' The flag is set before any assignment. Any PropertyChanged raised by the
                ' assignments below then finds it True and returns at once instead of restarting
                ' this block.
                LayoutLoaded = True


#Region "Layout Settings"


                ' NavigatorStyle is assigned again further down, so ToolbarTool is the value in
                ' effect when the block finishes.
                Me.NavigatorSettings.Enabled = True
                Me.NavigatorSettings.NavigatorStyle = NavigatorStyle.FlatList


                Me.DragIndicatorStyle = DragIndicatorStyle.Outline
                Me.DragWindowStyle = DragWindowStyle.Outline
                Me.DragWindowColor = Color.Gray
                Me.AnimationEnabled = False
                ' With a zero delay, unpinned panes react to the mouse without waiting.
                Me.AutoHideDelay = 0

                Me.BorderStyleSplitterBars = UIElementBorderStyle.None
                Me.BorderStyleUnpinnedTabArea = UIElementBorderStyle.None
                Me.CaptionStyle = CaptionStyle.Office2007


                Me.CompressUnpinnedTabs = False

                Me.DragIndicatorStyle = DragIndicatorStyle.Outline
                Me.DragWindowColor = Color.Gray
                Me.DragWindowStyle = DragWindowStyle.Outline

                Me.NavigatorSettings.IsPreviewVisible = DefaultableBoolean.True
                Me.NavigatorSettings.NavigatorStyle = NavigatorStyle.ToolbarTool

                Me.SplitterBarWidth = 8
                Me.UseAppStyling = False

                Me.UseFlatMode = DefaultableBoolean.True
                Me.UseOsThemes = DefaultableBoolean.False
                Me.VerticalCaptionGrabHandleHeight = 8
                Me.WindowStyle = WindowStyle.VisualStudio2005

                ' The tab strip gets a vertical gradient from a darker grey at 85,85,85 to
                ' 75,75,75, with white text and transparent borders.
                With Me.DefaultGroupSettings.TabAreaAppearance
                    .BackColor = Color.FromArgb(85, 85, 85)
                    .BackColor2 = Color.FromArgb(75, 75, 75)
                    .BackGradientAlignment = GradientAlignment.Element
                    .BackGradientStyle = GradientStyle.Vertical
                    .BorderColor = Color.Transparent
                    .BorderColor2 = Color.Transparent
                    .BorderColor3DBase = Color.Transparent
                    .ForeColor = Color.White
                    .ForeColorDisabled = Color.White
                    .ImageBackground = Core.UI.Controls.Graphic.ImageResources.IMDIMainWindowsBackgroundImage

                End With

                ' Group tabs sit at the bottom with fixed sizing, so tab width does not depend on
                ' caption length.
                Me.DefaultGroupSettings.TabLocation = Infragistics.Win.UltraWinDock.Location.Bottom
                Me.DefaultGroupSettings.TabSizing = Infragistics.Win.UltraWinTabs.TabSizing.Fixed
                Me.DefaultGroupSettings.TabStyle = Infragistics.Win.UltraWinTabs.TabStyle.VisualStudio2005



                Me.DefaultPaneSettings.BorderStyleCaption = UIElementBorderStyle.None
                Me.DefaultPaneSettings.BorderStylePane = UIElementBorderStyle.None
                ' Panes cannot be shown as MDI children, and all four paddings are zero, so
                ' content fills the pane edge to edge.
                Me.DefaultPaneSettings.CanDisplayAsMdiChild = DefaultableBoolean.False
                Me.DefaultPaneSettings.PaddingBottom = 0
                Me.DefaultPaneSettings.PaddingLeft = 0
                Me.DefaultPaneSettings.PaddingRight = 0
                Me.DefaultPaneSettings.PaddingTop = 0


                With Me.DefaultPaneSettings.Appearance
                    .BackColor = ImageResources.IMDIBackColor
                    .BackColor2 = Color.White
                    .BackGradientStyle = GradientStyle.None
                    .ForeColor = Color.Silver

                End With

                Me.DefaultPaneSettings.BorderStyleCaption = UIElementBorderStyle.None


                ' Inactive captions use 11-point Calibri in dark grey over a vertical gradient.
                ' The background image comes from the resource indexed by the independent licence
                ' level, while the tab areas use the resource without an argument.
                With Me.DefaultPaneSettings.CaptionAppearance
                    .BackColor = Color.FromArgb(85, 85, 85)
                    .BackColor2 = Color.FromArgb(75, 75, 75)
                    .BackGradientStyle = GradientStyle.Vertical
                    .ForeColor = Color.DarkGray
                    .ImageBackground = ImageResources.IMDIMainWindowsBackgroundImage(Licencing.LicenceLevels._independent)
                    .BorderColor = Color.Transparent
                    .BorderColor2 = Color.Transparent
                    .BorderColor3DBase = Color.Transparent
                    .FontData.SizeInPoints = 11
                    .FontData.Name = "Calibri"

                End With

                ' Active captions are one step lighter than inactive ones (95 and 85 instead of 85
                ' and 75) and draw no gradient, so the focused pane stands out.
                With Me.DefaultPaneSettings.ActiveCaptionAppearance

                    .BackColor = Color.FromArgb(95, 95, 95)
                    .BackColor2 = Color.FromArgb(85, 85, 85)
                    .BackGradientStyle = GradientStyle.None
                    .ForeColor = Color.Silver
                    .ImageBackground = ImageResources.IMDIMainWindowsBackgroundImage(Licencing.LicenceLevels._independent)

                    .BorderColor = Color.Transparent
                    .BorderColor = Color.Transparent
                    .BorderColor2 = Color.Transparent
                    .BorderColor3DBase = Color.Transparent
                End With

                With Me.DefaultPaneSettings.SelectedSlidingGroupAppearance
                    .BorderColor = Color.Transparent
                    .BorderColor2 = Color.Transparent
                    .BorderColor3DBase = Color.Transparent

                End With

                ' All three tab appearances set a red outer border. Selected and active tabs share
                ' the same dark blue-grey fill and silver text.
                With Me.DefaultPaneSettings.TabAppearance
                    .BackGradientStyle = GradientStyle.None
                    .BorderColor = Color.Red
                    .BorderColor2 = Color.Transparent
                    .BorderColor3DBase = Color.Transparent
                    .ImageBackground = ImageResources.IMDIMainWindowsBackgroundImage
                    .ForeColor = Color.White

                End With

                With Me.DefaultPaneSettings.SelectedTabAppearance
                    .BorderColor = Color.Red
                    .BorderColor2 = Color.Transparent
                    .BorderColor3DBase = Color.Transparent
                    .ImageBackground = ImageResources.IMDIMainWindowsBackgroundImage
                    .BackColor = Color.FromArgb(40, 55, 65)
                    .ForeColor = Color.Silver

                End With

                With Me.DefaultPaneSettings.ActiveTabAppearance
                    .BorderColor = Color.Red
                    .BorderColor2 = Color.Transparent
                    .BorderColor3DBase = Color.Transparent
                    .ImageBackground = ImageResources.IMDIMainWindowsBackgroundImage
                    .BackColor = Color.FromArgb(40, 55, 65)
                    .ForeColor = Color.Silver
                End With

                ' BackColor is assigned twice here, so white is the colour that remains; the
                ' background image is stretched across each splitter bar.
                With Me.SplitterBarAppearance
                    .BackColor = Color.FromArgb(75, 75, 75)
                    .ImageBackground = ImageResources.IMDIMainWindowsBackgroundImage
                    .ImageBackgroundStyle = ImageBackgroundStyle.Stretched
                    .BackColor = Color.White

                End With

                With Me.UnpinnedTabAreaAppearance
                    .ImageBackground = ImageResources.IMDIMainWindowsBackgroundImage

                End With

                Me.BorderStyleSplitterBars = UIElementBorderStyle.None
                Me.CaptionButtonStyle = UIElementButtonStyle.Button2D
                ' Caption images are sized to 37 by 37 pixels and tab images to 25 by 25.
                Me.ImageSizeCaption = New System.Drawing.Size(37, 37)
                Me.ImageSizeTab = New System.Drawing.Size(25, 25)

#End Region
            End If
        Catch ex As Exception

        End Try

    End Sub


#End Region


End Class

''' <summary>
''' This class overload all where an image is drawn so a tranpraned image can be used
''' </summary>
Partial Public Class DockDrawFilter
    Implements Infragistics.Win.IUIElementDrawFilter


    ''' <summary>
    ''' The library calls this for each element. Only the phase returned here leads to a DrawElement
    ''' call for that element, and None, returned for every other element type, means DrawElement is
    ''' never called for it.
    ''' </summary>
    Public Function [GetPhasesToFilter](ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter

        If TypeOf drawParams.Element Is Infragistics.Win.UltraWinTabs.TabItemButtonUIElement Then
            ' Return the DrawPhase that you want to be notified of.
            Return DrawPhase.BeforeDrawImage

        ElseIf TypeOf drawParams.Element Is Infragistics.Win.UltraWinDock.PaneCaptionUIElement Then
            ' Return the DrawPhase that you want to be notified of.
            Return DrawPhase.BeforeDrawImage
        ElseIf TypeOf drawParams.Element Is Infragistics.Win.UltraWinDock.PaneCaptionTextAreaUIElement Then
            ' Return the DrawPhase that you want to be notified of.
            Return DrawPhase.BeforeDrawFocus
        Else

            Return DrawPhase.None

        End If
    End Function

    ''' <summary>
    ''' Returning False for every requested phase tells the library to go on with its standard
    ''' drawing, so tab buttons and captions draw as they would without the filter.
    ''' </summary>
    Public Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement
        Return False
    End Function

End Class
