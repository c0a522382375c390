' Downloads one URL to a local path as soon as the dialog is constructed, shows progress in a bar,
' and closes with DialogResult OK on success or Cancel on failure. The WebClient's progress and
' completion events drive the bar and the close, and the client is disposed when the form closes.
Imports System.Net
Imports System.ComponentModel

Public Class frmDownloadFile
    Private WithEvents _wc As New Net.WebClient
    Private _FileURL As String = ""
    Private _FileDestination As String = ""


    Public Sub New(ByVal FileURL As String, ByVal FileDestination As String)
        InitializeComponent()
        Me._FileURL = FileURL
        Me._FileDestination = FileDestination

        ' Start runs after both fields are set because it reads them, so the download begins
        ' before the form is shown.
        Start()
    End Sub

    Private Sub Start()
        Try
            ' A malformed URL makes New Uri throw, and that exception lands in the catch below.
            _wc.DownloadFileAsync(New Uri(_FileURL), _FileDestination)
        Catch ex As Exception
            ' The form is not shown yet, so the error is reported and the form closed once it is.
            AddHandler Me.Shown, Sub()
                                     MsgBox(ex.Message)
                                     Me.DialogResult = Windows.Forms.DialogResult.Cancel
                                     Me.Close()
                                 End Sub
        End Try
    End Sub

    Private Sub _wc_DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs) Handles _wc.DownloadProgressChanged
        Try
            ' Any exception from setting the bar is ignored, so a progress update never interrupts
            ' the download.
            Me.ProgressBar1.Value = e.ProgressPercentage
        Catch
        End Try
    End Sub

    Private Sub _wc_DownloadFileCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles _wc.DownloadFileCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message.ToString)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            ' A failed transfer may leave a partial file at the destination; it is removed, and a
            ' failed delete is ignored.
            If IO.File.Exists(_FileDestination) Then
                Try
                    IO.File.Delete(_FileDestination)
                Catch
                End Try
            End If
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

        Me.Close()
    End Sub

    Private Sub frmDownloadFile_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        _wc.Dispose()
    End Sub
End Class
