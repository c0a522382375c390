' Lets the user enter a link address, optionally pre-filled by the caller, and exposes it trimmed
' through URL. When the dialog closes with OK, the address is appended to a newline-separated
' history kept in HTMLEditorSettings, which is then saved, and Accepted becomes true.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class frmEditLink
    Inherits IForm

    Dim _accepted As Boolean = False

    Public Sub New(URL As String)
        InitializeComponent()
        LoadUrls()
        ' An empty string leaves the text box as the designer set it.
        If URL.Length > 0 Then txtURL.Text = URL
    End Sub

    ''' <summary>
    ''' Specifies URL.
    ''' </summary>
    Public Property URL As String
        Get
            Return txtURL.Text.Trim
        End Get
        Set(ByVal Value As String)
            txtURL.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns true, if user presses OK button
    ''' </summary>
    Public ReadOnly Property Accepted As Boolean
        Get
            Return _accepted
        End Get
    End Property

    Private Sub LinkDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub LoadUrls()

    End Sub

    Private Sub frmEditLink_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        If Me.DialogResult = DialogResult.OK Then
            Dim linkUrl As String = Trim(txtURL.Text)

            Dim settingsUrls As String = HTMLEditorSettings.Default.LinkDialogURLs
            If settingsUrls Is Nothing Then settingsUrls = ""

            ' Substring match, so an address found inside a longer stored one is not added again.
            If Not settingsUrls.Contains(linkUrl) Then
                ' The separator goes only between entries, so the first entry has no leading
                ' newline.
                If settingsUrls.Length > 0 Then settingsUrls += vbLf
                settingsUrls += linkUrl
            End If

            HTMLEditorSettings.Default.LinkDialogURLs = settingsUrls
            HTMLEditorSettings.Default.Save()
            _accepted = True
        Else
            _accepted = False
        End If
    End Sub
End Class
