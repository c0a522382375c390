' Stand-in for the company SSL-tunnel library (IXLEZA.SSLTunnel.Win), written from its one
' caller (frmConnection): the certificate store. The tunnel itself is not rebuilt.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates

Namespace IXLEZA.SSLTunnel.Win

    Public Class Certificates

        Public Enum StoreCertificateStatus
            OK = 0
            [Error] = 1
            Cancelled = 2
        End Enum

        Public Class StoreCertificateResult
            Public Property Status As StoreCertificateStatus
            ''' <summary>Full path of the stored copy.</summary>
            Public Property Filename As String = ""
            Public Property ErrorText As String = ""
        End Class

        ''' <summary>
        ''' Lets the user pick a certificate file, checks that it opens as a certificate with the
        ''' password and copies it into the store of the application Name (in the user's
        ''' application data folder).
        ''' </summary>
        Public Shared Function StoreCertificate(Name As String, Password As String) As StoreCertificateResult
            Dim Result As New StoreCertificateResult
            Using Dlg As New OpenFileDialog
                Dlg.Filter = "Certifikát (*.pfx;*.p12;*.cer;*.crt)|*.pfx;*.p12;*.cer;*.crt|Všechny soubory (*.*)|*.*"
                If Dlg.ShowDialog() <> DialogResult.OK Then
                    Result.Status = StoreCertificateStatus.Cancelled
                    Return Result
                End If
                Try
                    Using Cert As New X509Certificate2(Dlg.FileName, Password)
                    End Using
                    Dim Store As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Name, "Certificates")
                    Directory.CreateDirectory(Store)
                    Result.Filename = Path.Combine(Store, Path.GetFileName(Dlg.FileName))
                    If Not String.Equals(Path.GetFullPath(Dlg.FileName), Result.Filename) Then File.Copy(Dlg.FileName, Result.Filename, True)
                    Result.Status = StoreCertificateStatus.OK
                Catch ex As Exception
                    Result.Status = StoreCertificateStatus.Error
                    Result.Filename = ""
                    Result.ErrorText = ex.Message
                End Try
            End Using
            Return Result
        End Function

    End Class

End Namespace
