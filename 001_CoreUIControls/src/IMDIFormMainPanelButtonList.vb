''' <summary>
''' Groups eight navigation buttons on a main panel and presents them as one unit with a single
''' ClickButton event. The constructor creates each button and forwards its ClickButton through
''' RaiseClickButton. It then assigns language-specific images with RenderImages, adds the buttons
''' to the parent panel's Controls, and lays them out in one row with Reposition. Subscribers
''' receive the clicked button itself and can compare it with the read-only properties. Dispose
''' unhooks and disposes every button, and a flag makes repeated calls do nothing.
''' </summary>
Public Class IMDIFormMainPanelButtonList
    Implements IDisposable

#Region "Events"

    ''' <summary>
    ''' Raised for a click on any of the eight buttons and carries the button that was clicked. One
    ''' handler can therefore serve the whole row by comparing Btn with Home, Dashboard and the
    ''' others.
    ''' </summary>
    Public Event ClickButton(Btn As IMDIFormMainPanelButton)
    ''' <summary>
    ''' Serves both as the handler the constructor attaches to every button's ClickButton and as an
    ''' entry point for Friend code. Its parameter matches that event's signature, so AddressOf can
    ''' bind it directly. Dispose removes this same delegate, so the signature must keep matching
    ''' the button's event.
    ''' </summary>
    Friend Sub RaiseClickButton(Btn As IMDIFormMainPanelButton)
        RaiseEvent ClickButton(Btn)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Content tells the Windows Forms designer to serialize the button's own properties instead of
    ''' assigning a new button to this read-only property. The other seven button properties carry
    ''' the same attribute for the same reason.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Home As IMDIFormMainPanelButton
        Get
            Return BtnHome
        End Get
    End Property

    ''' <summary>
    ''' Backing field assigned once in the constructor and not replaced anywhere in this class.
    ''' WithEvents would allow Handles clauses, but forwarding to RaiseClickButton is done with
    ''' AddHandler.
    ''' </summary>
    Private WithEvents BtnHome As IMDIFormMainPanelButton

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Dashboard As IMDIFormMainPanelButton
        Get
            Return BtnDashboard
        End Get
    End Property

    Private WithEvents BtnDashboard As IMDIFormMainPanelButton

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Scheduler As IMDIFormMainPanelButton
        Get
            Return BtnScheduler
        End Get
    End Property

    Private WithEvents BtnScheduler As IMDIFormMainPanelButton

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Calendar As IMDIFormMainPanelButton
        Get
            Return BtnCalendar
        End Get
    End Property

    Private WithEvents BtnCalendar As IMDIFormMainPanelButton

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Sellmanager As IMDIFormMainPanelButton
        Get
            Return BtnSellmanager
        End Get
    End Property

    Private WithEvents BtnSellmanager As IMDIFormMainPanelButton

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Favorites As IMDIFormMainPanelButton
        Get
            Return BtnFavorites
        End Get
    End Property

    Private WithEvents BtnFavorites As IMDIFormMainPanelButton

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property Catalogs As IMDIFormMainPanelButton
        Get
            Return BtnCatalogs
        End Get
    End Property

    Private WithEvents BtnCatalogs As IMDIFormMainPanelButton

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>
    Public ReadOnly Property MessageCenter As IMDIFormMainPanelButton
        Get
            Return BtnMessageCenter
        End Get
    End Property

    Private WithEvents BtnMessageCenter As IMDIFormMainPanelButton

    ''' <summary>
    ''' Visible, unlike the Content setting on the button properties, makes the designer serialize
    ''' the property value itself, which is possible because this property has a setter. It starts
    ''' as Nothing.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Property Toolbar As IToolbar = Nothing

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Parent must be a live panel, because all eight buttons are added to its Controls collection
    ''' here. Order matters: images are assigned before the buttons join the panel. Reposition runs
    ''' last, so it reads each button's Width and Visible as they stand once everything is in place.
    ''' </summary>
    Public Sub New(Parent As IMDIFormMainPanel)

        ' Me. separates the field from the parameter of the same name. Without it the parameter
        ' would be assigned to itself and the field would stay Nothing, so the Controls.Add calls
        ' below would fail.
        Me.Parent = Parent

        ' Each button is given this list as its owner plus a Boolean flag, and Favorites and
        ' Catalogs are the only two built with True. Every ClickButton is forwarded through
        ' RaiseClickButton, so the list's own ClickButton fires for all eight buttons.
        BtnHome = New IMDIFormMainPanelButton(Me, False)
        AddHandler Home.ClickButton, AddressOf RaiseClickButton

        BtnDashboard = New IMDIFormMainPanelButton(Me, False)
        AddHandler Dashboard.ClickButton, AddressOf RaiseClickButton


        BtnScheduler = New IMDIFormMainPanelButton(Me, False)
        AddHandler Scheduler.ClickButton, AddressOf RaiseClickButton


        BtnCalendar = New IMDIFormMainPanelButton(Me, False)
        AddHandler Calendar.ClickButton, AddressOf RaiseClickButton


        BtnSellmanager = New IMDIFormMainPanelButton(Me, False)
        AddHandler Sellmanager.ClickButton, AddressOf RaiseClickButton

        BtnFavorites = New IMDIFormMainPanelButton(Me, True)
        AddHandler Favorites.ClickButton, AddressOf RaiseClickButton

        BtnCatalogs = New IMDIFormMainPanelButton(Me, True)
        AddHandler Catalogs.ClickButton, AddressOf RaiseClickButton

        BtnMessageCenter = New IMDIFormMainPanelButton(Me, False)
        ' Uses the field where the other buttons use their property. Both refer to the same
        ' object, so the handler that Dispose removes through the field is the one attached here.
        AddHandler BtnMessageCenter.ClickButton, AddressOf RaiseClickButton

        ' Runs before the buttons are added to the panel, so each button already has its three
        ' images when it joins the Controls collection.
        RenderImages()

        ' The add order differs from the construction order. MessageCenter is added right after
        ' Calendar, which is the same position it takes in Reposition's left-to-right row.
        Me.Parent.Controls.Add(Home)
        Me.Parent.Controls.Add(Dashboard)
        Me.Parent.Controls.Add(Scheduler)
        Me.Parent.Controls.Add(Calendar)
        Me.Parent.Controls.Add(MessageCenter)
        Me.Parent.Controls.Add(Sellmanager)
        Me.Parent.Controls.Add(Favorites)
        Me.Parent.Controls.Add(Catalogs)

        Reposition()
    End Sub

    ''' <summary>
    ''' Sets three images per button from TSaver.ActiveLanguage. Resources ending in 2 go to Image,
    ''' those ending in 1 to ImageHover, and those ending in 3 to ImagePressed. Any language outside
    ''' the six listed falls to Case Else, which reuses the CZ set. Being Friend, it can be called
    ''' again; it only swaps images and does not call Reposition.
    ''' </summary>
    Friend Sub RenderImages()
        With BtnHome
            Select Case TSaver.ActiveLanguage
                ' The enum member cs selects the CZ-suffixed resources, which is the same set the
                ' Case Else fallback uses.
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.home_CZ_2
                    .ImageHover = My.Resources.Resources.home_CZ_1
                    .ImagePressed = My.Resources.Resources.home_CZ_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.home_DE_2
                    .ImageHover = My.Resources.Resources.home_DE_1
                    .ImagePressed = My.Resources.Resources.home_DE_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.home_EN_2
                    .ImageHover = My.Resources.Resources.home_EN_1
                    .ImagePressed = My.Resources.Resources.home_EN_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.home_HU_2
                    .ImageHover = My.Resources.Resources.home_HU_1
                    .ImagePressed = My.Resources.Resources.home_HU_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.home_PL_2
                    .ImageHover = My.Resources.Resources.home_PL_1
                    .ImagePressed = My.Resources.Resources.home_PL_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.home_SK_2
                    .ImageHover = My.Resources.Resources.home_SK_1
                    .ImagePressed = My.Resources.Resources.home_SK_3
                Case Else
                    .Image = My.Resources.Resources.home_CZ_2
                    .ImageHover = My.Resources.Resources.home_CZ_1
                    .ImagePressed = My.Resources.Resources.home_CZ_3
            End Select
        End With
        With BtnDashboard
            Select Case TSaver.ActiveLanguage
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.das_CZ_2
                    .ImageHover = My.Resources.Resources.das_CZ_1
                    .ImagePressed = My.Resources.Resources.das_CZ_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.das_DE_2
                    .ImageHover = My.Resources.Resources.das_DE_1
                    .ImagePressed = My.Resources.Resources.das_DE_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.das_EN_2
                    .ImageHover = My.Resources.Resources.das_EN_1
                    .ImagePressed = My.Resources.Resources.das_EN_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.das_HU_2
                    .ImageHover = My.Resources.Resources.das_HU_1
                    .ImagePressed = My.Resources.Resources.das_HU_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.das_PL_2
                    .ImageHover = My.Resources.Resources.das_PL_1
                    .ImagePressed = My.Resources.Resources.das_PL_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.das_SK_2
                    .ImageHover = My.Resources.Resources.das_SK_1
                    .ImagePressed = My.Resources.Resources.das_SK_3
                Case Else
                    .Image = My.Resources.Resources.das_CZ_2
                    .ImageHover = My.Resources.Resources.das_CZ_1
                    .ImagePressed = My.Resources.Resources.das_CZ_3
            End Select
        End With
        With BtnScheduler
            Select Case TSaver.ActiveLanguage
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.task_CZ_2
                    .ImageHover = My.Resources.Resources.task_CZ_1
                    .ImagePressed = My.Resources.Resources.task_CZ_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.task_DE_2
                    .ImageHover = My.Resources.Resources.task_DE_1
                    .ImagePressed = My.Resources.Resources.task_DE_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.task_EN_2
                    .ImageHover = My.Resources.Resources.task_EN_1
                    .ImagePressed = My.Resources.Resources.task_EN_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.task_HU_2
                    .ImageHover = My.Resources.Resources.task_HU_1
                    .ImagePressed = My.Resources.Resources.task_HU_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.task_PL_2
                    .ImageHover = My.Resources.Resources.task_PL_1
                    .ImagePressed = My.Resources.Resources.task_PL_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.task_SK_2
                    .ImageHover = My.Resources.Resources.task_SK_1
                    .ImagePressed = My.Resources.Resources.task_SK_3
                Case Else
                    .Image = My.Resources.Resources.task_CZ_2
                    .ImageHover = My.Resources.Resources.task_CZ_1
                    .ImagePressed = My.Resources.Resources.task_CZ_3
            End Select
        End With
        With BtnCalendar
            Select Case TSaver.ActiveLanguage
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.kalen_CZ_2
                    .ImageHover = My.Resources.Resources.kalen_CZ_1
                    .ImagePressed = My.Resources.Resources.kalen_CZ_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.kalen_DE_2
                    .ImageHover = My.Resources.Resources.kalen_DE_1
                    .ImagePressed = My.Resources.Resources.kalen_DE_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.kalen_EN_2
                    .ImageHover = My.Resources.Resources.kalen_EN_1
                    .ImagePressed = My.Resources.Resources.kalen_EN_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.kalen_HU_2
                    .ImageHover = My.Resources.Resources.kalen_HU_1
                    .ImagePressed = My.Resources.Resources.kalen_HU_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.kalen_PL_2
                    .ImageHover = My.Resources.Resources.kalen_PL_1
                    .ImagePressed = My.Resources.Resources.kalen_PL_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.kalen_SK_2
                    .ImageHover = My.Resources.Resources.kalen_SK_1
                    .ImagePressed = My.Resources.Resources.kalen_SK_3
                Case Else
                    .Image = My.Resources.Resources.kalen_CZ_2
                    .ImageHover = My.Resources.Resources.kalen_CZ_1
                    .ImagePressed = My.Resources.Resources.kalen_CZ_3
            End Select
        End With
        With BtnSellmanager
            Select Case TSaver.ActiveLanguage
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.sell_CZ_2
                    .ImageHover = My.Resources.Resources.sell_CZ_1
                    .ImagePressed = My.Resources.Resources.sell_CZ_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.sell_DE_2
                    .ImageHover = My.Resources.Resources.sell_DE_1
                    .ImagePressed = My.Resources.Resources.sell_DE_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.sell_EN_2
                    .ImageHover = My.Resources.Resources.sell_EN_1
                    .ImagePressed = My.Resources.Resources.sell_EN_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.sell_HU_2
                    .ImageHover = My.Resources.Resources.sell_HU_1
                    .ImagePressed = My.Resources.Resources.sell_HU_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.sell_PL_2
                    .ImageHover = My.Resources.Resources.sell_PL_1
                    .ImagePressed = My.Resources.Resources.sell_PL_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.sell_SK_2
                    .ImageHover = My.Resources.Resources.sell_SK_1
                    .ImagePressed = My.Resources.Resources.sell_SK_3
                Case Else
                    .Image = My.Resources.Resources.sell_CZ_2
                    .ImageHover = My.Resources.Resources.sell_CZ_1
                    .ImagePressed = My.Resources.Resources.sell_CZ_3
            End Select
        End With
        With BtnFavorites
            Select Case TSaver.ActiveLanguage
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.fav_CZ_2
                    .ImageHover = My.Resources.Resources.fav_CZ_1
                    .ImagePressed = My.Resources.Resources.fav_CZ_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.fav_DE_2
                    .ImageHover = My.Resources.Resources.fav_DE_1
                    .ImagePressed = My.Resources.Resources.fav_DE_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.fav_EN_2
                    .ImageHover = My.Resources.Resources.fav_EN_1
                    .ImagePressed = My.Resources.Resources.fav_EN_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.fav_HU_2
                    .ImageHover = My.Resources.Resources.fav_HU_1
                    .ImagePressed = My.Resources.Resources.fav_HU_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.fav_PL_2
                    .ImageHover = My.Resources.Resources.fav_PL_1
                    .ImagePressed = My.Resources.Resources.fav_PL_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.fav_SK_2
                    .ImageHover = My.Resources.Resources.fav_SK_1
                    .ImagePressed = My.Resources.Resources.fav_SK_3
                Case Else
                    .Image = My.Resources.Resources.fav_CZ_2
                    .ImageHover = My.Resources.Resources.fav_CZ_1
                    .ImagePressed = My.Resources.Resources.fav_CZ_3
            End Select
        End With
        ' Every branch assigns the same cat_cz set, so the Catalogs images do not vary with the
        ' active language.
        With BtnCatalogs
            Select Case TSaver.ActiveLanguage
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.cat_cz_2
                    .ImageHover = My.Resources.Resources.cat_cz_1
                    .ImagePressed = My.Resources.Resources.cat_cz_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.cat_cz_2
                    .ImageHover = My.Resources.Resources.cat_cz_1
                    .ImagePressed = My.Resources.Resources.cat_cz_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.cat_cz_2
                    .ImageHover = My.Resources.Resources.cat_cz_1
                    .ImagePressed = My.Resources.Resources.cat_cz_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.cat_cz_2
                    .ImageHover = My.Resources.Resources.cat_cz_1
                    .ImagePressed = My.Resources.Resources.cat_cz_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.cat_cz_2
                    .ImageHover = My.Resources.Resources.cat_cz_1
                    .ImagePressed = My.Resources.Resources.cat_cz_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.cat_cz_2
                    .ImageHover = My.Resources.Resources.cat_cz_1
                    .ImagePressed = My.Resources.Resources.cat_cz_3
                Case Else
                    .Image = My.Resources.Resources.cat_cz_2
                    .ImageHover = My.Resources.Resources.cat_cz_1
                    .ImagePressed = My.Resources.Resources.cat_cz_3
            End Select
        End With
        ' Like Catalogs, MessageCenter receives the msg_CZ set in every branch, whatever the
        ' language.
        With BtnMessageCenter
            Select Case TSaver.ActiveLanguage
                Case Culture.Languages.cs
                    .Image = My.Resources.Resources.msg_CZ_2
                    .ImageHover = My.Resources.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.Resources.msg_CZ_3
                Case Culture.Languages.DE
                    .Image = My.Resources.Resources.msg_CZ_2
                    .ImageHover = My.Resources.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.Resources.msg_CZ_3
                Case Culture.Languages.EN
                    .Image = My.Resources.Resources.msg_CZ_2
                    .ImageHover = My.Resources.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.Resources.msg_CZ_3
                Case Culture.Languages.HU
                    .Image = My.Resources.Resources.msg_CZ_2
                    .ImageHover = My.Resources.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.Resources.msg_CZ_3
                Case Culture.Languages.PL
                    .Image = My.Resources.Resources.msg_CZ_2
                    .ImageHover = My.Resources.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.Resources.msg_CZ_3
                Case Culture.Languages.SK
                    .Image = My.Resources.Resources.msg_CZ_2
                    .ImageHover = My.Resources.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.Resources.msg_CZ_3
                Case Else
                    .Image = My.Resources.Resources.msg_CZ_2
                    .ImageHover = My.Resources.Resources.msg_CZ_1
                    .ImagePressed = My.Resources.Resources.msg_CZ_3
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Lays the buttons out in one row at Top 9, starting at Left 13. Left advances by Width plus a
    ''' 10-pixel gap only after a visible button, so hidden buttons take no space. Example: Home is
    ''' visible and 100 wide, and Dashboard is hidden. Home sits at 13, and Dashboard and Scheduler
    ''' both get Left 123. Visibility is read only here, and this method is called only from the
    ''' constructor.
    ''' </summary>
    Private Sub Reposition()
        Dim Left As Integer = 13
        With Home
            ' The first four buttons in the row get function keys F1 to F4. The last four are
            ' given a letter key together with ShortcutControl set to True.
            .Shortcut = Keys.F1
            .Top = 9
            .Left = Left
            ' A hidden button still receives Left and Top, but the running Left is not advanced,
            ' so the next button takes the same position.
            If .Visible Then Left += (.Width + 10)
        End With
        With Dashboard
            .Shortcut = Keys.F2
            .Top = 9
            .Left = Left
            If .Visible Then Left += (.Width + 10)
        End With
        With Scheduler
            .Shortcut = Keys.F3
            .Top = 9
            .Left = Left
            If .Visible Then Left += (.Width + 10)
        End With
        With Calendar
            .Shortcut = Keys.F4
            .Top = 9
            .Left = Left
            If .Visible Then Left += (.Width + 10)
        End With
        ' MessageCenter sits fifth in the row, before Sellmanager, even though it is created last
        ' in the constructor.
        With MessageCenter
            .Shortcut = Keys.M
            .ShortcutControl = True
            .Top = 9
            .Left = Left
            If .Visible Then Left += (.Width + 10)
        End With
        With Sellmanager
            .Shortcut = Keys.P
            .ShortcutControl = True
            .Top = 9
            .Left = Left
            If .Visible Then Left += (.Width + 10)
        End With
        With Favorites
            .Shortcut = Keys.P
            .ShortcutControl = True
            .Top = 9
            .Left = Left
            If .Visible Then Left += (.Width + 10)
        End With
        With Catalogs
            .Shortcut = Keys.P
            .ShortcutControl = True
            .Top = 9
            .Left = Left
            If .Visible Then Left += (.Width + 10)
        End With
    End Sub

    ''' <summary>
    ''' Holds the panel whose Controls collection receives the buttons in the constructor. Dispose
    ''' clears it.
    ''' </summary>
    Private WithEvents Parent As IMDIFormMainPanel = Nothing

#End Region

#Region "IDisposable Support"

    ' To detect redundant calls to IDisposable
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes every call after the first do nothing, so no button is unhooked or
        ' disposed twice.
        If Not Me.disposedValue Then
            If disposing Then
            End If
            ' Clears only this list's reference to the panel. The buttons stay in the panel's
            ' Controls until their own Dispose runs, and disposing a Windows Forms control removes
            ' it from its parent.
            Parent = Nothing

            ' Each handler is removed before its button is disposed, using the same AddressOf
            ' target as the constructor. Visual Basic matches delegates by target and method, so
            ' the removal finds the handler attached there.
            RemoveHandler Home.ClickButton, AddressOf RaiseClickButton
            BtnHome.Dispose()
            RemoveHandler Dashboard.ClickButton, AddressOf RaiseClickButton
            BtnDashboard.Dispose()
            RemoveHandler Scheduler.ClickButton, AddressOf RaiseClickButton
            BtnScheduler.Dispose()
            RemoveHandler Calendar.ClickButton, AddressOf RaiseClickButton
            BtnCalendar.Dispose()
            RemoveHandler Sellmanager.ClickButton, AddressOf RaiseClickButton
            BtnSellmanager.Dispose()
            RemoveHandler Favorites.ClickButton, AddressOf RaiseClickButton
            BtnFavorites.Dispose()
            RemoveHandler Catalogs.ClickButton, AddressOf RaiseClickButton
            BtnCatalogs.Dispose()
            RemoveHandler BtnMessageCenter.ClickButton, AddressOf RaiseClickButton
            BtnMessageCenter.Dispose()


        End If
        ' Set outside the If, so the flag is True after the first call and later calls skip all
        ' cleanup.
        Me.disposedValue = True
    End Sub

    ' Code that correctly implements the disposable pattern 
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub

#End Region

End Class
