''' <summary>
''' Trieda Nastavenia terminalu VT200.
''' </summary>
Public Class TerminalConnectionSetting

    Public Enum ConnectionStatusList
        _NA = -1
        Offline = 1
        Online = 2
        Connecting = 3
    End Enum


    ''' <summary>
    ''' Jednoznačný identifikátor Terminálu.
    ''' </summary>
    Private iID As String = ""

    ''' <summary>
    ''' Skupina, v ktorej sa terminál zobrazí.
    ''' </summary>
    Private iConnectionGroup As String = ""

    ''' <summary>
    ''' Zobradzovaný názov terminálu.
    ''' </summary>
    Private iConnectionName As String = ""

    ''' <summary>
    ''' Server, na ktorý sa terminál pripája.
    ''' </summary>
    Private iConnectionServer As String = ""

    ''' <summary>
    ''' Užívateľské meno pre prihlásenie na terminálový server.
    ''' </summary>
    Private iConnectionUser As String = ""

    ''' <summary>
    ''' Užívateľské heslo pre prihlásenie na terminálový server.
    ''' </summary>
    Private iConnectionPwd As String = ""

    ''' <summary>
    ''' Port, na ktorý sa terminál pripája.
    ''' </summary>
    Private iConnectionPort As Integer = 3389

    ''' <summary>
    ''' Nastavenie, či sa majú spriehľadniť aj Tlačiarne lokálneho počítača.
    ''' </summary>
    Private iConnectionPrinters As Boolean = False

    ''' <summary>
    ''' Nastavenie, či sa majú spriehľadniť aj Disky lokálneho počítača.
    ''' </summary>
    Private iConnectionDrives As Boolean = True

    ''' <summary>
    ''' Nastavenie farebnosti terminálu.
    ''' </summary>
    Private iConnectionColorPallete As Integer = 24

    ''' <summary>
    ''' Nastavenie, či sa má uvažovať s konzolového prihlásenia.
    ''' </summary>
    Private iConnectionConsole As Boolean = False

    ''' <summary>
    ''' Indikuje, či sa má nastaviť automatický prispôsobenie veľkosti okna terminálu podľa obsahu.
    ''' </summary>
    Private iConnectionSmartSize As Boolean = False

    ''' <summary>
    ''' Adresa servera použitého ako gateway
    ''' </summary>
    Private iConnectionGateway As String = ""

    ''' <summary>
    ''' Indikacia, ci sa pouzila gatewaya alebo priame pripojenie.
    ''' </summary>
    Private iConnectionUseIxlezaSSL As Boolean = False

    ''' <summary>
    ''' Certifikát 
    ''' </summary>
    Private iConnectionCertFileName As String = ""

    ''' <summary>
    ''' Indikuje, či sa má terminál pripojiť AKTUÁLNE na celú obrazovku. Nesúvisí s uložením!!!
    ''' </summary>
    Private iConnectionFullScreen As Boolean = False

    ''' <summary>
    ''' Indikuje, či sa má terminál pripojiť AKTUÁLNE na viac monitorov. Nesúvisí s uložením!!! 
    ''' Nastaví sa True, len ak pripájam na celú obrazovku a je viac než 1 monitor
    ''' </summary>
    Private iConnectionMultiMon As Boolean = False

    ''' <summary>
    ''' Indikuje, či sa má poskytovať služba tvrdého odpojenia používateľa
    ''' </summary>
    Private iConnectionUserLogOut As Boolean = False

    ''' <summary>
    ''' Aktuálny stav pripojenia terminálového klienta.
    ''' </summary>
    Private iConnectionStatus As ConnectionStatusList = ConnectionStatusList._NA


    Public Property ConnectionStatus() As ConnectionStatusList
        Get
            Return iConnectionStatus
        End Get
        Set(ByVal value As ConnectionStatusList)
            iConnectionStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Vytvorí Záznam o napojení terminálu na terminálový kanál.
    ''' </summary>
    ''' <param name="ID">Globálne prideleý identifikátor terminálu.</param>
    ''' <param name="Group">Skupina, v ktorej sa terminál zobrazí.</param>
    ''' <param name="Name">Názov terminálu.</param>
    ''' <param name="Server">Server terminálu.</param>
    ''' <param name="User">Užívateľské meno pre pripojenie.</param>
    ''' <param name="Pwd">Užívateľské heslo pre pripojenie.</param>
    Public Sub New(ByVal ID As String, ByVal Group As String, ByVal Name As String, ByVal Server As String, ByVal User As String, ByVal Pwd As String)
        iID = ID
        iConnectionGroup = Group
        iConnectionName = Name
        iConnectionServer = Server
        iConnectionUser = User
        iConnectionPwd = Pwd
    End Sub

    ''' <summary>
    ''' Vytvorí nový objekt s IXLEZA_GUID.
    ''' </summary>
    Public Sub New()
        iID = System.Guid.NewGuid.ToString
    End Sub

    ''' <summary>
    ''' Vráti guid ako readonly.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return iID
        End Get
    End Property


    Public Property Group() As String
        Get
            If iConnectionGroup.Length > 0 Then
                Return iConnectionGroup
            Else
                Return "<bez skupiny>"
            End If
        End Get
        Set(ByVal value As String)
            iConnectionGroup = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return iConnectionName
        End Get
        Set(ByVal value As String)
            iConnectionName = value
        End Set
    End Property

    Public Property Server() As String
        Get
            Return iConnectionServer
        End Get
        Set(ByVal value As String)
            iConnectionServer = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return iConnectionUser
        End Get
        Set(ByVal value As String)
            iConnectionUser = value
        End Set
    End Property

    Public Property Pwd() As String
        Get
            Return iConnectionPwd
        End Get
        Set(ByVal value As String)
            iConnectionPwd = value
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return iConnectionPort
        End Get
        Set(ByVal value As Integer)
            iConnectionPort = value
        End Set
    End Property

    Public Property Printers() As Boolean
        Get
            Return iConnectionPrinters
        End Get
        Set(ByVal value As Boolean)
            iConnectionPrinters = value
        End Set
    End Property

    Public Property Drives() As Boolean
        Get
            Return iConnectionDrives
        End Get
        Set(ByVal value As Boolean)
            iConnectionDrives = value
        End Set
    End Property

    Public Property ConsoleUser() As Boolean
        Get
            Return iConnectionConsole
        End Get
        Set(ByVal value As Boolean)
            iConnectionConsole = value
        End Set
    End Property

    Public Property ColorPallete() As Integer
        Get
            Return iConnectionColorPallete
        End Get
        Set(ByVal value As Integer)
            iConnectionColorPallete = value
        End Set
    End Property

    Public Property SmartSize() As Boolean
        Get
            Return iConnectionSmartSize
        End Get
        Set(ByVal value As Boolean)
            iConnectionSmartSize = value
        End Set
    End Property

    Public Property Gateway() As String
        Get
            Return iConnectionGateway
        End Get
        Set(ByVal value As String)
            iConnectionGateway = value
        End Set
    End Property


    Public Property ConnectionUseIxlezaSSL() As Boolean
        Get
            Return iConnectionUseIxlezaSSL
        End Get
        Set(ByVal value As Boolean)
            iConnectionUseIxlezaSSL = value
        End Set
    End Property

    Public Property ConnectionCertFileName() As String
        Get
            Return iConnectionCertFileName
        End Get
        Set(ByVal value As String)
            iConnectionCertFileName = value
        End Set
    End Property

    Public Property ConnectionFullScreen() As Boolean
        Get
            Return iConnectionFullScreen
        End Get
        Set(ByVal value As Boolean)
            iConnectionFullScreen = value
        End Set
    End Property

    Public Property ConnectionMultiMon() As Boolean
        Get
            Return iConnectionMultiMon
        End Get
        Set(ByVal value As Boolean)
            iConnectionMultiMon = value
        End Set
    End Property

    Public Property ConnectionUserLogOut() As Boolean
        Get
            Return iConnectionUserLogOut
        End Get
        Set(ByVal value As Boolean)
            iConnectionUserLogOut = value
        End Set
    End Property

End Class
