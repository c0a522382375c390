Imports System.Net
Imports System.IO

Public Class AnyDesk
    ''' <summary>
    ''' The download address comes from the "AnyDeskUrl" app setting when it is present; otherwise
    ''' the built-in default address is used.
    ''' </summary>
    Private Shared ReadOnly Url_Server As String = If(System.Configuration.ConfigurationManager.AppSettings("AnyDeskUrl"), "https://www.vendor.example/Upload/Files/1/VzdalenaPomoc.exe")

    Public Shared Sub Run()


        Dim FileName = Path.Combine(My.Application.Info.DirectoryPath, "VzdalenaPomoc.exe")




        If File.Exists(FileName) Then

            'aktualni velikost online

            If GlobalSettings.OnlineAnyDeskSize = -1 Then GlobalSettings.OnlineAnyDeskSize = OnlineAnyDeskExeSize

            ' A size of 0 means the lookup failed, so the existing local file is kept.
            If GlobalSettings.OnlineAnyDeskSize > 0 Then
                ' A local copy whose length differs from the online size is deleted, which forces
                ' a fresh download below.
                If New FileInfo(FileName).Length <> GlobalSettings.OnlineAnyDeskSize Then

                    Try
                        ' If the delete fails, the error is ignored and the old file is still run.
                        System.IO.File.Delete(FileName)
                    Catch
                    End Try

                End If
            End If


        End If


        If File.Exists(FileName) Then
            GoTo myroutine
        End If

        Dim Naplanovano As New frmDownloadFile(Url_Server, FileName)

        ' Any dialog result other than OK stops here without launching anything.
        If Naplanovano.ShowDialog() = DialogResult.OK Then
        Else
            Exit Sub
        End If


myroutine:
        ' The file is checked again, so nothing is launched unless it exists after the download
        ' step.
        If File.Exists(FileName) Then
            RunExe(FileName)
        End If

    End Sub


    Public Shared Sub RunExe(ByVal FileName As String)
        Try
            ' Launch errors are swallowed silently.
            System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo With {.FileName = FileName, .WindowStyle = ProcessWindowStyle.Normal})
        Catch
        End Try
    End Sub

    Public Shared ReadOnly Property OnlineAnyDeskExeSize() As Object
        Get
            Try

                Using client = New WebClient()
                    ' The stream is opened only to get the response headers.
                    client.OpenRead(Url_Server)
                    ' A missing Content-Length header makes CInt("") throw, so the Catch returns
                    ' 0.
                    Return CInt(If(client.ResponseHeaders("Content-Length"), ""))
                End Using
            Catch
                Return 0
            End Try
        End Get
    End Property

End Class
