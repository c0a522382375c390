Imports System.Configuration

''' <summary>
''' User settings of the HTML dialogs, kept by the framework's settings store. LinkDialogURLs holds
''' the addresses used in the link dialog, one a line.
''' </summary>
Public NotInheritable Class HTMLEditorSettings
    Inherits ApplicationSettingsBase

    Public Shared ReadOnly Property [Default] As HTMLEditorSettings = CType(Synchronized(New HTMLEditorSettings), HTMLEditorSettings)

    <UserScopedSetting(), DefaultSettingValue("")>
    Public Property LinkDialogURLs As String
        Get
            Return CStr(Me("LinkDialogURLs"))
        End Get
        Set(value As String)
            Me("LinkDialogURLs") = value
        End Set
    End Property
End Class
