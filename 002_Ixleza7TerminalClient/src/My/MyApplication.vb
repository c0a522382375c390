Imports System.Configuration
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Each branch shows its form modally and then calls End, so the process exits when that
        ''' form closes.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup

            Try
                ' Constructing the test form is the RDP check, and any exception is treated as
                ' missing RDP 10 support.
                Dim rdpTest As New frmTestRDP()
            Catch ex As Exception
                MsgBox("Your operating system does not support RDP protocol version 10. Please update your OS.", MsgBoxStyle.OkOnly)
                End
            End Try

            Try
                ' A missing setting gives False, and a value CBool cannot parse, such as "yes",
                ' also ends up False through the Catch.
                If ConfigurationManager.AppSettings("AdminMode") IsNot Nothing Then
                    GlobalSettings.AdminMode = CBool(ConfigurationManager.AppSettings("AdminMode"))
                Else
                    GlobalSettings.AdminMode = False
                End If
            Catch
                GlobalSettings.AdminMode = False
            End Try

            If e.CommandLine.Count = 0 Then
                Dim mainForm As New frmSubterminal With {.WindowState = FormWindowState.Maximized}
                mainForm.ShowDialog()
                End
            End If

            ' Only the first argument is read, and LCase makes the match case-insensitive, so
            ' "/MULTI" selects the first multi layout.
            Select Case LCase(e.CommandLine(0))
                Case "/multi"
                    Dim multiForm As Form = New frmTerminalMulti(frmTerminalMulti.Vzhled.Vzhled1)
                    multiForm.WindowState = FormWindowState.Maximized
                    multiForm.ShowDialog()
                    End
                Case "/multi2"
                    ' The same multi form is opened with the Vzhled2 layout instead of Vzhled1.
                    Dim multiForm2 As Form = New frmTerminalMulti(frmTerminalMulti.Vzhled.Vzhled2)
                    multiForm2.WindowState = FormWindowState.Maximized
                    multiForm2.ShowDialog()
                    End
                ' Any unrecognised argument falls back to the same maximized form used when there
                ' are no arguments.
                Case Else
                    Dim defaultForm As New frmSubterminal With {.WindowState = FormWindowState.Maximized}
                    defaultForm.ShowDialog()
                    End
            End Select

        End Sub

    End Class

End Namespace
