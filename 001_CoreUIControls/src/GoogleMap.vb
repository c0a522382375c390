' Hosts a Google Maps page inside a WebBrowser control and drives it from .NET. InitMap builds the
' page once from a map.html template next to the executable and loads it as DocumentText. On the
' first DocumentCompleted after that, InitGoogleMapData pushes zoom, centre, map type, UI flags,
' draw mode and two JSON-serialized waypoint group lists to the page's Set function. Later updates
' go the same way through Document.InvokeScript, and the control is the page's ObjectForScripting,
' so script can call public methods such as Map_Click and Map_MouseMove, which update labels,
' marker state and events. Shared registry helpers choose a browser emulation mode for the running
' executable from the installed Internet Explorer version, and the constructor applies them before
' any page loads.
Imports System.Web.Script.Serialization
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.ComponentModel


<Serializable()>
<System.Runtime.InteropServices.ComVisibleAttribute(True)>
<PermissionSet(Security.Permissions.SecurityAction.Demand, Name:="FullTrust")>
Public Class GoogleMap

    Private _startPoint As String = ""
    Private _endPoint As String = ""

    Private _APIKey As String = ""

    Private _InitialMapTypeText As String = "ROADMAP"
    ''' <summary>
    ''' Default view sent to the page until changed: zoom 6, centred at latitude 49, longitude 18.
    ''' </summary>
    Private _InitialZoom As Integer = 6
    Private _InitialLatitude As Double = 49
    Private _InitialLongitude As Double = 18

    ''' <summary>
    ''' Updated both by map clicks (ChangeMarkerPos) and by ShowCarMarker, so it holds whichever
    ''' position was set last by either path.
    ''' </summary>
    Private _LastMarkerLatitude As Double = 0
    Private _LastMarkerLongitude As Double = 0

    Private _InitialMapType As GoogleMapType = GoogleMapType.RoadMap

    Private _AddMarkerAllowed As Boolean = False
    Private _DefaultMarkerName As String = "X"
    Private _OneMarkerOnly As Boolean = True

    ''' <summary>
    ''' InitGoogleMapData turns these values into the lowercase strings "roadmap", "terrain",
    ''' "hybrid" and "satellite", which are the Google Maps JavaScript map type ids.
    ''' </summary>
    Public Enum GoogleMapType
        RoadMap = 0
        Terrain = 1
        Hybrid = 2
        Satellite = 3
    End Enum


    Private _clickableIcons As Boolean = True
    Public Property ClickableIcons() As Boolean
        Get
            Return _clickableIcons
        End Get
        Set(ByVal value As Boolean)
            _clickableIcons = value
        End Set
    End Property

    ''' <summary>
    ''' Sent to the page as args(5); defaults to hiding the standard map controls.
    ''' </summary>
    Private _disableDefaultUI As Boolean = True
    Public Property DisableDefaultUI() As Boolean
        Get
            Return _disableDefaultUI
        End Get
        Set(ByVal value As Boolean)
            _disableDefaultUI = value
        End Set
    End Property

    Private _disableDoubleClickZoom As Boolean = False
    Public Property DisableDoubleClickZoom() As Boolean
        Get
            Return _disableDoubleClickZoom
        End Get
        Set(ByVal value As Boolean)
            _disableDoubleClickZoom = value
        End Set
    End Property

    ''' <summary>
    ''' The integer value of this enum is what reaches the page as args(7), so _MapOnly is sent as
    ''' -1 and DrawMarkers as 2.
    ''' </summary>
    Private _InitialDrawMode As InitialDrawModeType = InitialDrawModeType._MapOnly

    Public Enum InitialDrawModeType
        _MapOnly = -1
        DrawWaypointsAsMarkers = 0
        DrawWaypointsAsDirections = 1
        DrawMarkers = 2
    End Enum

    ''' <summary>
    ''' Serialized as args(8) by InitGoogleMapData; the groups become a JSON array of arrays, one
    ''' inner array per group.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private _collWaypointGroups As New List(Of WaypointGroup)
    ''' <summary>
    ''' Serialized the same way as the first list, but sent as the last argument, args(9).
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Private _collWaypointGroupsReal As New List(Of WaypointGroup)

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property collWaypointGroups() As List(Of WaypointGroup)
        Get
            Return _collWaypointGroups
        End Get
        Set(ByVal value As List(Of WaypointGroup))
            _collWaypointGroups = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property collWaypointGroupsReal() As List(Of WaypointGroup)
        Get
            Return _collWaypointGroupsReal
        End Get
        Set(ByVal value As List(Of WaypointGroup))
            _collWaypointGroupsReal = value
        End Set
    End Property

    ''' <summary>
    ''' Last car position given to ShowCarMarker; it is stored even when nothing is sent to the
    ''' page.
    ''' </summary>
    Private _CarLat As Double = 0
    Private _CarLng As Double = 0

    Public Property CarLat() As Double
        Get
            Return _CarLat
        End Get
        Set(ByVal value As Double)
            _CarLat = value
        End Set
    End Property

    Public Property CarLng() As Double
        Get
            Return _CarLng
        End Get
        Set(ByVal value As Double)
            _CarLng = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the page is first built, because InitPage reads this property when it
    ''' writes the key into the script URL.
    ''' </summary>
    Public Property APIKey() As String
        Get
            Return _APIKey
        End Get
        Set(ByVal value As String)
            _APIKey = value
        End Set
    End Property

    Public Property InitialDrawMode() As InitialDrawModeType
        Get
            Return _InitialDrawMode
        End Get
        Set(ByVal value As InitialDrawModeType)
            _InitialDrawMode = value
        End Set
    End Property

    Public Property OneMarkerOnly() As Boolean
        Get
            Return _OneMarkerOnly
        End Get
        Set(ByVal value As Boolean)
            _OneMarkerOnly = value
        End Set
    End Property

    Public Property AddMarkerAllowed() As Boolean
        Get
            Return _AddMarkerAllowed
        End Get
        Set(ByVal value As Boolean)
            _AddMarkerAllowed = value
        End Set
    End Property

    Public Property DefaultMarkerName() As String
        Get
            Return _DefaultMarkerName
        End Get
        Set(ByVal value As String)
            _DefaultMarkerName = value
        End Set
    End Property

    ''' <summary>
    ''' Same backing field as the initial map centre, so changing it moves the centre only on the
    ''' next Set call, through RefreshMap or a first document load.
    ''' </summary>
    Public Property StartPointLongitude() As Double
        Get
            Return _InitialLongitude
        End Get
        Set(ByVal value As Double)
            _InitialLongitude = value
        End Set
    End Property

    Public Property StartPointLatitude() As Double
        Get
            Return _InitialLatitude
        End Get
        Set(ByVal value As Double)
            _InitialLatitude = value
        End Set
    End Property

    Public Property LastMarkerLongitude() As Double
        Get
            Return _LastMarkerLongitude
        End Get
        Set(ByVal value As Double)
            _LastMarkerLongitude = value
        End Set
    End Property

    Public Property LastMarkerLatitude() As Double
        Get
            Return _LastMarkerLatitude
        End Get
        Set(ByVal value As Double)
            _LastMarkerLatitude = value
        End Set
    End Property

    Public Property InitialZoom() As Integer
        Get
            Return _InitialZoom
        End Get
        Set(ByVal value As Integer)
            _InitialZoom = value
        End Set
    End Property

    Public Property InitialMapType() As GoogleMapType
        Get
            Return _InitialMapType
        End Get
        Set(ByVal value As GoogleMapType)
            _InitialMapType = value
        End Set
    End Property


    ''' <summary>
    ''' Resends the full map state through InitGoogleMapData unless the browser is offline; any
    ''' exception is swallowed, so a page that is not ready yet produces no error.
    ''' </summary>
    Public Sub RefreshMap()

        Try

            If WBForPlanning.IsOffline Then
                Exit Sub
            End If
            InitGoogleMapData()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Ani switches the bottom area between the position labels and the animation trackbar. The key
    ''' is stored before InitPage runs, because InitPage substitutes it into the script src. The
    ''' page is built and loaded only while Webpage is empty, so later calls reuse the loaded
    ''' document. retryCount is reset so that the next DocumentCompleted pushes the map data once.
    ''' </summary>
    Public Sub InitMap(ByVal APIKey As String, Optional Ani As Boolean = False)
        If Ani = True Then
            lblMapInfo.Visible = False
            lblSelectedPos.Visible = False
            TrackbarAnimation.Visible = True
        Else
            lblMapInfo.Visible = True
            lblSelectedPos.Visible = True
            TrackbarAnimation.Visible = False
        End If

        _APIKey = APIKey

        ' When offline, the browser stays hidden behind the offline panel and no page is loaded,
        ' so no later InvokeScript call has a document to use.
        If WBForPlanning.IsOffline Then
            WBForPlanning.Visible = False
            panelOFFLINE.Visible = True


            Exit Sub

        Else
            WBForPlanning.Visible = True
            panelOFFLINE.Visible = False
        End If

        retryCount = 0
        AddHandler WBForPlanning.DocumentCompleted, AddressOf WebBrowser1_DocumentCompleted

        If String.IsNullOrEmpty(Webpage) Then
            InitPage()
            WBForPlanning.DocumentText = Webpage
        End If
    End Sub


    ''' <summary>
    ''' Calls the page's SelectWaypoint with the waypoint ID and whether the camera should move to
    ''' it; it needs a loaded document.
    ''' </summary>
    Public Sub SelectWaypoint(ID As Integer, moveCamera As Boolean)
        WBForPlanning.Document.InvokeScript("SelectWaypoint", New Object() {ID, moveCamera})
    End Sub


    Public Overloads Sub Dispose()
        MyBase.Dispose()
    End Sub


#Region " AnimationTrackbar "

    Public Property AniControlEnable As Boolean
        Get
            Return TrackbarAnimation.Enabled
        End Get
        Set(value As Boolean)
            TrackbarAnimation.Enabled = value
        End Set
    End Property

    Public Property AniControlVisible As Boolean
        Get
            Return TrackbarAnimation.Visible
        End Get
        Set(value As Boolean)
            TrackbarAnimation.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' All AniControl properties pass straight through to the trackbar, so value limits are
    ''' whatever TrackbarAnimation enforces.
    ''' </summary>
    Public Property AniControlValue As Integer
        Get
            Return TrackbarAnimation.Value
        End Get
        Set(value As Integer)
            TrackbarAnimation.Value = value
        End Set
    End Property

    Public Property AniControlMin As Integer
        Get
            Return TrackbarAnimation.MinValue
        End Get
        Set(value As Integer)
            TrackbarAnimation.MinValue = value
        End Set
    End Property

    Public Property AniControlMax As Integer
        Get
            Return TrackbarAnimation.MaxValue
        End Get
        Set(value As Integer)
            TrackbarAnimation.MaxValue = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards each trackbar change as AniValueChanged with the new value.
    ''' </summary>
    Private Sub tbAni_ValueChanged(sender As Object, e As System.EventArgs) Handles TrackbarAnimation.ValueChanged

        RaiseEvent AniValueChanged(TrackbarAnimation.Value)

    End Sub

    Public Event AniValueChanged(Value As Integer)
    Public Event AniControlCarVisible(ByVal Active As Boolean)

    ''' <summary>
    ''' Reports True only while the trackbar is shown, so hovering over a hidden trackbar reports
    ''' False.
    ''' </summary>
    Private Sub tbAni_MouseEnter(sender As Object, e As EventArgs) Handles TrackbarAnimation.MouseEnter

        If TrackbarAnimation.Visible Then
            RaiseEvent AniControlCarVisible(True)
        Else
            RaiseEvent AniControlCarVisible(False)

        End If

    End Sub

    Private Sub tbAni_MouseLeave(sender As Object, e As EventArgs) Handles TrackbarAnimation.MouseLeave

        RaiseEvent AniControlCarVisible(False)

    End Sub

#End Region

    ''' <summary>
    ''' At design time the constructor returns right after InitializeComponent, so no browser setup
    ''' or registry change happens inside the designer.
    ''' </summary>
    Public Sub New()
        Try
            InitializeComponent()

            If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then
                Return
            End If

            WBForPlanning.Dock = DockStyle.Fill
            WBForPlanning.AllowWebBrowserDrop = False
            WBForPlanning.IsWebBrowserContextMenuEnabled = False
            WBForPlanning.WebBrowserShortcutsEnabled = False
            WBForPlanning.ScriptErrorsSuppressed = True
            WBForPlanning.AllowNavigation = True
            ' Exposes this control to page script; the public methods Map_MouseMove, Map_Click,
            ' Map_Idle and LogException are the callbacks reachable this way.
            WBForPlanning.ObjectForScripting = Me
            ' Starts hidden with the offline panel showing; InitMap switches to the browser once
            ' it finds the browser online.
            WBForPlanning.Visible = False
            panelOFFLINE.Visible = True

            ' Removing this program's value first means the check below normally finds nothing, so
            ' the emulation mode is rewritten from the current Internet Explorer version on every
            ' construction.
            DeleteBrowserEmulationVersion()
            If IsBrowserEmulationSet() = False Then
                SetBrowserEmulationVersion()
                WBForPlanning.Refresh()
            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub GoogleControl_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Added by InitMap. The retryCount test limits the data push to the first completed document
    ''' after each InitMap, because the count is already 1 on any later DocumentCompleted.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)
        If retryCount < 1 Then
            If (WBForPlanning IsNot Nothing) And (WBForPlanning.Document IsNot Nothing) Then
                InitGoogleMapData()
            End If
            retryCount += 1
        End If
    End Sub

    ''' <summary>
    ''' Builds the ten positional arguments of the page's Set function. Coordinates are formatted
    ''' with the invariant culture, so 49.5 is always sent as "49.5", even under a culture that
    ''' writes "49,5". The waypoint lists are sent as JSON strings. Nothing is sent when no document
    ''' is loaded.
    ''' </summary>
    Private Sub InitGoogleMapData()
        Dim _initialMapTypeSerialized As String = ""

        ' An InitialMapType value outside the four members leaves the string empty.
        Select Case _InitialMapType
            Case GoogleMapType.RoadMap
                _initialMapTypeSerialized = "ROADMAP".ToLower
            Case GoogleMapType.Hybrid
                _initialMapTypeSerialized = "HYBRID".ToLower
            Case GoogleMapType.Satellite
                _initialMapTypeSerialized = "SATELLITE".ToLower
            Case GoogleMapType.Terrain
                _initialMapTypeSerialized = "TERRAIN".ToLower

        End Select

        If (WBForPlanning IsNot Nothing) And (WBForPlanning.Document IsNot Nothing) Then
            Dim args(9) As Object
            args(0) = InitialZoom
            args(1) = StartPointLatitude.ToString(System.Globalization.CultureInfo.InvariantCulture)
            args(2) = StartPointLongitude.ToString(System.Globalization.CultureInfo.InvariantCulture)
            args(3) = _initialMapTypeSerialized
            args(4) = _clickableIcons
            args(5) = _disableDefaultUI
            args(6) = _disableDoubleClickZoom
            args(7) = CInt(_InitialDrawMode)
            args(8) = ProcessWaypoints(_collWaypointGroups)
            args(9) = ProcessWaypoints(_collWaypointGroupsReal)


            Dim rValue = WBForPlanning.Document.InvokeScript("Set", args)
        End If
    End Sub

    Public Event MapClick()

    ''' <summary>
    ''' Called from page script on mouse movement. Values are rounded to 4 decimals and formatted
    ''' with the current culture, so 49.123456 shows as "49.1235", or as "49,1235" under a
    ''' comma-decimal culture.
    ''' </summary>
    Public Sub Map_MouseMove(ByVal lat As Double, ByVal lng As Double)
        lblMapInfo.Text = "Actual position: " & CStr(Math.Round(lat, 4)) & " , " & CStr(Math.Round(lng, 4))
    End Sub


    ''' <summary>
    ''' Cancels every navigation except "about:" URLs. Content assigned through DocumentText loads
    ''' as about:blank, so the map page itself is still allowed.
    ''' </summary>
    Private Sub WBForPlanning_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WBForPlanning.Navigating
        If e.Url.OriginalString.StartsWith("about:") Then
            Exit Sub
        End If
        ' form was submitted
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Same rule as the planning browser's Navigating handler: only "about:" URLs may load.
    ''' </summary>
    Private Sub WBForPicking_Navigating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        If e.Url.OriginalString.StartsWith("about:") Then
            Exit Sub
        End If
        ' form was submitted
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Always records the position and updates the label. The page changes only when adding markers
    ''' is allowed and DefaultMarkerName is not empty. With OneMarkerOnly, the page's markers are
    ''' deleted first, so a new click replaces the previous marker.
    ''' </summary>
    Public Sub ChangeMarkerPos(ByVal lat As Double, ByVal lng As Double)


        Dim newMarkerName = DefaultMarkerName
        LastMarkerLatitude = lat
        LastMarkerLongitude = lng
        lblSelectedPos.Text = "Selected position: " & CStr(Math.Round(lat, 4)) & " , " & CStr(Math.Round(lng, 4))

        If AddMarkerAllowed = True Then
            If Not String.IsNullOrEmpty(newMarkerName) Then

                If OneMarkerOnly = True Then
                    WBForPlanning.Document.InvokeScript("DeleteMarkers")
                End If
                ' The page's AddMarker receives a fixed ID of 0, the default name and the clicked
                ' coordinates.
                Dim res = WBForPlanning.Document.InvokeScript("AddMarker", New Object() {0, newMarkerName, lat, lng})


            End If
        End If
    End Sub

    Public Sub Test()
        MsgBox("TEST")
    End Sub


    ''' <summary>
    ''' Called from page script on a map click. The marker is updated before MapClick is raised, so
    ''' handlers can read LastMarkerLatitude and LastMarkerLongitude for this click.
    ''' </summary>
    Public Sub Map_Click(ByVal lat As Double, ByVal lng As Double)

        ChangeMarkerPos(lat, lng)

        RaiseEvent MapClick()

    End Sub


    ''' <summary>
    ''' Sets both the last-marker and car coordinates, but only while a document is loaded. Because
    ''' the test uses Or, a position such as (0, 18) is still sent; only (0, 0) is held back.
    ''' </summary>
    Public Sub ShowCarMarker(ByVal lat As Double, ByVal lng As Double)
        Try


            If Not IsNothing(WBForPlanning.Document) Then
                LastMarkerLatitude = lat
                LastMarkerLongitude = lng
                CarLat = lat
                CarLng = lng

                ' Position (0, 0) is treated as unset. It still updates the stored coordinates,
                ' but nothing is sent to the page.
                If lat <> 0 Or lng <> 0 Then
                    Dim res = WBForPlanning.Document.InvokeScript("CarMarker", New Object() {CarLat, CarLng})
                End If
            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Removes the car marker through page script; errors are swallowed.
    ''' </summary>
    Public Sub DeleteCarMarker()
        Try

            If Not IsNothing(WBForPlanning.Document) Then
                WBForPlanning.Document.InvokeScript("DeleteCarMarker")
            End If
        Catch ex As Exception

        End Try


    End Sub

    Public Sub Map_Idle()


    End Sub
    Public Event ExceptionThrew(ByVal message As String)

    ''' <summary>
    ''' Joins the message and stack with a newline and raises ExceptionThrew, so script errors
    ''' reported through this method reach .NET handlers.
    ''' </summary>
    Public Sub LogException(ByVal message As String, ByVal [stack] As String)
        RaiseEvent ExceptionThrew(message & Environment.NewLine & [stack])
    End Sub

    ''' <summary>
    ''' Numeric values written as this program's FEATURE_BROWSER_EMULATION DWORD; Default (0) means
    ''' the program has no value.
    ''' </summary>
    Public Enum BrowserEmulationVersion
        [Default] = 0
        Version7 = 7000
        Version8 = 8000
        Version8Standards = 8888
        Version9 = 9000
        Version9Standards = 9999
        Version10 = 10000
        Version10Standards = 10001
        Version11 = 11000
        Version11Edge = 11001
    End Enum

    Private Const InternetExplorerRootKey As String = "Software\Microsoft\Internet Explorer"
    Private Const BrowserEmulationKey As String = "Software\Microsoft\Internet Explorer\Main\FeatureControl\FEATURE_BROWSER_EMULATION"

    ''' <summary>
    ''' Reads svcVersion first and falls back to Version, then keeps the digits before the first
    ''' period. For example, "11.0.9600.1" gives 11. A string without a period, a missing key or any
    ''' exception gives 0.
    ''' </summary>
    Public Shared Function GetInternetExplorerMajorVersion() As Integer
        Dim result As Integer = 0

        Try
            Dim ieKey As Microsoft.Win32.RegistryKey
            ieKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(InternetExplorerRootKey)
            If ieKey IsNot Nothing Then
                Dim value = If(ieKey.GetValue("svcVersion", Nothing), ieKey.GetValue("Version", Nothing))
                If value IsNot Nothing Then
                    Dim versionString = value.ToString()
                    Dim periodIndex = versionString.IndexOf("."c)
                    If periodIndex <> -1 Then
                        Integer.TryParse(versionString.Substring(0, periodIndex), result)
                    End If
                End If
                ieKey.Close()
            End If
        Catch ex As Exception
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Looks up the value named after the executable's file name, such as "App.exe", under the
    ''' current user's key. A missing key or value, or any exception, gives Default. A stored number
    ''' outside the enum is still cast and returned.
    ''' </summary>
    Public Shared Function GetBrowserEmulationVersion() As BrowserEmulationVersion
        Dim result As BrowserEmulationVersion = BrowserEmulationVersion.Default

        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(BrowserEmulationKey, True)
            If regKey IsNot Nothing Then
                Dim programName As String = IO.Path.GetFileName(Environment.GetCommandLineArgs()(0))
                Dim value = regKey.GetValue(programName, Nothing)
                If value IsNot Nothing Then
                    result = CType(Convert.ToInt32(value), BrowserEmulationVersion)
                End If
                regKey.Close()
            End If
        Catch ex As Exception
        End Try

        Return result
    End Function

    ''' <summary>
    ''' True when this program has any nonzero emulation value recorded.
    ''' </summary>
    Public Shared Function IsBrowserEmulationSet() As Boolean
        Return GetBrowserEmulationVersion() <> BrowserEmulationVersion.Default
    End Function


    ''' <summary>
    ''' If the key does not exist, it is created empty, so there is nothing to delete. Otherwise
    ''' only this program's value is removed, and passing False makes removal of an absent value a
    ''' no-op.
    ''' </summary>
    Public Shared Sub DeleteBrowserEmulationVersion()
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(BrowserEmulationKey, True)
            If regKey Is Nothing Then
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey(BrowserEmulationKey, True).Close()
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(BrowserEmulationKey, True)
            Else
                Dim programName As String = IO.Path.GetFileName(Environment.GetCommandLineArgs()(0))
                regKey.DeleteValue(programName, False)
            End If
            If regKey IsNot Nothing Then regKey.Close()

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Creates the key when it is missing and then reopens it for writing. Default deletes this
    ''' program's value instead of storing 0. The result is True once the key could be opened and
    ''' written, and False when any step throws.
    ''' </summary>
    Public Shared Function SetBrowserEmulationVersion(browserEmulationVersion__1 As BrowserEmulationVersion) As Boolean
        Dim result As Boolean = False

        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(BrowserEmulationKey, True)
            If regKey Is Nothing Then
                Microsoft.Win32.Registry.CurrentUser.CreateSubKey(BrowserEmulationKey, True).Close()
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(BrowserEmulationKey, True)
            End If


            If regKey IsNot Nothing Then
                Dim programName As String = IO.Path.GetFileName(Environment.GetCommandLineArgs()(0))
                If browserEmulationVersion__1 <> BrowserEmulationVersion.Default Then
                    ' if it's a valid value, update or create the value
                    regKey.SetValue(programName, CInt(browserEmulationVersion__1), Microsoft.Win32.RegistryValueKind.DWord)
                Else
                    ' otherwise, remove the existing value
                    regKey.DeleteValue(programName, False)
                End If

                result = True
                regKey.Close()
            End If

        Catch ex As Exception

        End Try

        Return result
    End Function

    ''' <summary>
    ''' Maps the detected major version to a mode: 11 or higher gives Version11 (11000), 10, 9 and 8
    ''' give their own modes, and anything else, including 0 when detection failed, gives Version7
    ''' (7000).
    ''' </summary>
    Public Shared Function SetBrowserEmulationVersion() As Boolean
        Dim ieVersion As Integer = GetInternetExplorerMajorVersion()

        Dim mode As BrowserEmulationVersion = BrowserEmulationVersion.Default
        If ieVersion >= 11 Then
            mode = BrowserEmulationVersion.Version11
        Else
            Select Case ieVersion
                Case 10
                    mode = BrowserEmulationVersion.Version10
                    Exit Select
                Case 9
                    mode = BrowserEmulationVersion.Version9
                    Exit Select
                Case 8
                    mode = BrowserEmulationVersion.Version8
                    Exit Select
                Case Else
                    mode = BrowserEmulationVersion.Version7
                    Exit Select
            End Select
        End If

        Return SetBrowserEmulationVersion(mode)
    End Function

#Region " Async JSON postback "

    ''' <summary>
    ''' Set to 0 by InitMap and raised by the first DocumentCompleted, so the data push runs once
    ''' per InitMap.
    ''' </summary>
    Private retryCount As Integer = 0
    ''' <summary>
    ''' Cached page markup. Once filled, InitPage and InitMap no longer rebuild or reload the page.
    ''' </summary>
    Private Webpage As String = ""

    Private Sub InitPage()
        If String.IsNullOrEmpty(Webpage) Then
            Dim xmlDoc As New System.Xml.XmlDocument
            ' This file, like map.js below, is located from the executable's folder. The file must be well-formed
            ' XML with script elements carrying name="APIKey" and name="jsFile". Otherwise
            ' SelectSingleNode returns Nothing and the next line throws.
            xmlDoc.Load(IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "Google", "map.html"))

            Dim ApiKeyNode As Xml.XmlNode
            ApiKeyNode = xmlDoc.SelectSingleNode("/html/head/script[@name='APIKey']")

            ApiKeyNode.Attributes("src").Value = ApiKeyNode.Attributes("src").Value.Replace("@APIKey", APIKey)

            Dim jsFileNode As Xml.XmlNode
            jsFileNode = xmlDoc.SelectSingleNode("/html/head/script[@name='jsFile']")

            jsFileNode.Attributes("src").Value = IO.Path.GetDirectoryName(Application.ExecutablePath) & "\Google\map.js"
            ' OuterXml writes an ampersand in an attribute as "&amp;", so a src ending
            ' "?key=K&x=1" would come out as "&amp;x=1". Decoding the whole text puts the raw
            ' characters back before the page is loaded.
            Webpage = System.Net.WebUtility.HtmlDecode(xmlDoc.OuterXml)
        End If
    End Sub


    ''' <summary>
    ''' Immutable data for one waypoint. The short constructor leaves ID at 0 and Polylines and Icon
    ''' empty.
    ''' </summary>
    <Serializable()>
    Public Class Waypoint

        Private _Name As String
        Private _ID As Integer
        Private _Lat As Double?
        Private _Lng As Double?
        Private _Polylines As String
        Private _Icon As String
        Public Sub New(Name As String, Lat As Double?, Lng As Double?)
            _Name = Name
            _Lat = Lat
            _Lng = Lng
            _Polylines = ""
            _Icon = ""
        End Sub

        Public Sub New(Name As String, ID As Integer, Lat As Double?, Lng As Double?, Polylines As String, Icon As String)
            _Name = Name
            _ID = ID
            _Lat = Lat
            _Lng = Lng
            _Polylines = Polylines
            _Icon = Icon
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return _Name
            End Get
        End Property

        ''' <summary>
        ''' The integer ID is returned as text, and ProcessWaypoints turns it back into an integer
        ''' with CInt.
        ''' </summary>
        Public ReadOnly Property ID() As String
            Get
                Return CStr(_ID)
            End Get
        End Property

        Public ReadOnly Property Latitude() As Double?
            Get
                Return _Lat
            End Get
        End Property

        Public ReadOnly Property Longitude() As Double?
            Get
                Return _Lng
            End Get
        End Property

        Public ReadOnly Property Polylines() As String
            Get
                Return _Polylines
            End Get
        End Property

        Public ReadOnly Property Icon() As String
            Get
                Return _Icon
            End Get
        End Property
    End Class


    ''' <summary>
    ''' An ordered group of waypoints. Each group becomes one inner JSON array in ProcessWaypoints.
    ''' </summary>
    <Serializable()>
    Public Class WaypointGroup

        Private _col As List(Of Waypoint)

        ''' <summary>
        ''' At design time the list stays Nothing, so Add would fail there and Items returns
        ''' Nothing; ProcessWaypoints treats a Nothing Items as an empty group.
        ''' </summary>
        Public Sub New()
            If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then
                Return
            End If
            _col = New List(Of Waypoint)
        End Sub


        Public Sub Add(Name As String, Latitude As Double?, Longitude As Double?)
            _col.Add(New Waypoint(Name, Latitude, Longitude))
        End Sub

        Public Sub Add(Name As String, ID As Integer, Latitude As Double?, Longitude As Double?, Polylines As String, Icon As String)
            _col.Add(New Waypoint(Name, ID, Latitude, Longitude, Polylines, Icon))
        End Sub

        ''' <summary>
        ''' Returns the live list, so callers can change the group's contents directly.
        ''' </summary>
        Public ReadOnly Property Items() As List(Of Waypoint)
            Get
                Return _col
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Turns each group into a list of MapItem objects and serializes the whole list to JSON. A
    ''' Nothing or empty input gives "[]", and a group with no items adds an empty inner array. If
    ''' anything throws, for example CInt on an ID or the serializer itself, the result is "[[]]".
    ''' </summary>
    Private Function ProcessWaypoints(ByVal waypointList As List(Of WaypointGroup)) As String
        Try

            Dim js = New JavaScriptSerializer()
            Dim groupList As New List(Of List(Of MapItem))

            If Not IsNothing(waypointList) Then
                For Each group As WaypointGroup In waypointList
                    Dim itemList As New List(Of MapItem)
                    If Not IsNothing(group.Items) Then
                        For Each wp As Waypoint In group.Items
                            itemList.Add(New MapItem(wp.Name, CInt(wp.ID), New Geometry(wp.Latitude, wp.Longitude), wp.Polylines, wp.Icon))
                        Next
                    End If
                    groupList.Add(itemList)
                Next
            End If

            Return js.Serialize(groupList)
        Catch ex As Exception
            Return "[[]]"
        End Try
    End Function

    Public Event WebDocLoaded()

    ''' <summary>
    ''' Raised on every completed document, independent of the one-time data push in the handler
    ''' that InitMap adds.
    ''' </summary>
    Private Sub WBForPlanning_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WBForPlanning.DocumentCompleted

        RaiseEvent WebDocLoaded()

    End Sub


    ''' <summary>
    ''' Raises the same WebDocLoaded event as the planning browser's handler.
    ''' </summary>
    Private Sub WBForPicking_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        RaiseEvent WebDocLoaded()
    End Sub

#End Region

#Region " Google Maps »"
#Region " Shared instance "

    ''' <summary>
    ''' Shared by every GoogleMap instance and created lazily on first access to
    ''' WebBrowserMapForPlanning.
    ''' </summary>
    Private Shared _iWebBrowserMapForPlanning As WebBrowser = Nothing

    Private Shared Property iWebBrowserMapForPlanning() As WebBrowser
        Get
            Return _iWebBrowserMapForPlanning
        End Get
        Set(ByVal value As WebBrowser)
            _iWebBrowserMapForPlanning = value
        End Set
    End Property

    ''' <summary>
    ''' Creates the shared browser on first access; each later call returns that same instance.
    ''' </summary>
    Public Shared ReadOnly Property WebBrowserMapForPlanning() As WebBrowser
        Get
            If iWebBrowserMapForPlanning Is Nothing Then
                iWebBrowserMapForPlanning = New WebBrowser()
            End If

            Return iWebBrowserMapForPlanning
        End Get
    End Property


    Private Shared _iWebBrowserMapForPicker As WebBrowser = Nothing

    Private Shared Property iWebBrowserMapForPicker() As WebBrowser
        Get
            Return _iWebBrowserMapForPicker
        End Get
        Set(ByVal value As WebBrowser)
            _iWebBrowserMapForPicker = value
        End Set
    End Property

    ''' <summary>
    ''' Lazily creates a second shared browser, separate from the planning one, and returns the same
    ''' instance on each later access.
    ''' </summary>
    Public Shared ReadOnly Property WebBrowserMapForPicker() As WebBrowser
        Get
            If iWebBrowserMapForPicker Is Nothing Then
                iWebBrowserMapForPicker = New WebBrowser()
            End If

            Return iWebBrowserMapForPicker
        End Get
    End Property

#End Region
#End Region

End Class
