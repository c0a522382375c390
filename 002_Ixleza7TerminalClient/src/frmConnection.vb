''' <summary>
''' Edits one TerminalConnectionSetting in a dialog. The constructor copies its fields into the
''' controls, and the edits are written back only when the form closes with DialogResult OK, so
''' Storno or any other close discards them. The iFrmLoaded flag keeps SetTlacitka inactive while
''' the controls are being filled. After that, the constructor calls SetTlacitka once to set which
''' controls are enabled. The SSL and full-screen checkboxes rerun it, and it also switches the port
''' between 3389 and 53389. The edited setting is read back through TerminalSetting.
''' </summary>
Public Class frmConnection
    Private iSetting As TerminalConnectionSetting

    ''' <summary>
    ''' Stays False until Nacist finishes, so CheckedChanged events raised while the controls are
    ''' being filled do not run SetTlacitka.
    ''' </summary>
    Private iFrmLoaded As Boolean = False

    Public ReadOnly Property TerminalSetting() As TerminalConnectionSetting
        Get
            Return iSetting
        End Get
    End Property

    Public Sub New(ByVal Setting As TerminalConnectionSetting)

        ' Tato metoda je vyžadována Návrhářem formulářů Windows.
        InitializeComponent()
        iSetting = Setting
        Nacist()
        ' Runs after Nacist has set iFrmLoaded, so enabled states and the SSL port default apply
        ' from the start. With SSL on and a stored port of 3389, the box already shows 53389.
        SetTlacitka()
        ' Inicializujte všechny komponenty po volání InitializeComponent().

    End Sub

    Private Sub Nacist()
        txtSkupina.Text = (iSetting.Group)
        txtNazev.Text = (iSetting.Name)
        txtServer.Text = (iSetting.Server)
        txtJmeno.Text = (iSetting.User)
        txtHeslo.Text = (iSetting.Pwd)
        txtPort.Text = iSetting.Port
        chkConnectDrives.Checked = (iSetting.Drives)
        chkConnectPrinters.Checked = (iSetting.Printers)
        ' The track bar holds the colour depth divided by 8, so 16 bit loads as 2 and 24 bit as 3.
        ' Ulozit multiplies it back.
        tbPallete.Value = iSetting.ColorPallete / 8
        chkConsole.Checked = iSetting.ConsoleUser
        chkSmartSize.Checked = iSetting.SmartSize
        txtGateWay.Text = iSetting.Gateway

        txtCertifikat.Text = iSetting.ConnectionCertFileName
        chkIxlezaSSL.Checked = iSetting.ConnectionUseIxlezaSSL

        chkFullScreen.Checked = iSetting.ConnectionFullScreen
        chkMultiMon.Checked = iSetting.ConnectionMultiMon
        chkUserLogOff.Checked = iSetting.ConnectionUserLogOut
        ' Sets the label directly, because assigning a track bar value equal to its current one
        ' raises no ValueChanged.
        tbPallete_ValueChanged(New Object, New EventArgs)
        iFrmLoaded = True
    End Sub

    Private Sub Ulozit()
        iSetting.Group = (txtSkupina.Text)
        iSetting.Name = (txtNazev.Text)
        iSetting.Server = (txtServer.Text)
        iSetting.User = (txtJmeno.Text)
        iSetting.Pwd = (txtHeslo.Text)
        ' Val reads only a leading number, so an empty or non-numeric port is saved as 0 and
        ' "3389x" as 3389.
        iSetting.Port = (Val(txtPort.Text))
        iSetting.Drives = (chkConnectDrives.Checked)
        iSetting.Printers = (chkConnectPrinters.Checked)
        iSetting.ColorPallete = (tbPallete.Value * 8)
        iSetting.ConsoleUser = (chkConsole.Checked)
        iSetting.SmartSize = (chkSmartSize.Checked)
        iSetting.Gateway = txtGateWay.Text


        iSetting.ConnectionCertFileName = txtCertifikat.Text
        iSetting.ConnectionUseIxlezaSSL = chkIxlezaSSL.Checked

        iSetting.ConnectionFullScreen = (chkFullScreen.Checked)
        iSetting.ConnectionMultiMon = (chkMultiMon.Checked)
        iSetting.ConnectionUserLogOut = (chkUserLogOff.Checked)

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnStorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStorno.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmConnection_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Ulozit runs only for OK, so the setting object is changed only when the dialog is
        ' confirmed.
        If DialogResult = Windows.Forms.DialogResult.OK Then

            Ulozit()
        End If

    End Sub

    Private Sub tbPallete_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPallete.ValueChanged
        lblPalleteInfo.Text = tbPallete.Value * 8 & " bit"
    End Sub

    Private Sub txtCertifikat_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtCertifikat.EditorButtonClick
        Select Case e.Button.Key
            Case "Cert"
                ' Only the Cert button is handled. A status other than OK or Error leaves the
                ' certificate path unchanged.
                Dim Resp = IXLEZA.SSLTunnel.Win.Certificates.StoreCertificate("NTC", "")
                Select Case Resp.Status
                    Case IXLEZA.SSLTunnel.Win.Certificates.StoreCertificateStatus.OK
                        txtCertifikat.Text = Resp.Filename
                    Case IXLEZA.SSLTunnel.Win.Certificates.StoreCertificateStatus.[Error]
                        MsgBox(Resp.ErrorText, MsgBoxStyle.Critical)
                End Select


        End Select
    End Sub

    Private Sub chkIxlezaSSL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIxlezaSSL.CheckedChanged
        SetTlacitka()

    End Sub

    Private Sub SetTlacitka()

        If iFrmLoaded Then

            If chkIxlezaSSL.Checked Then
                txtCertifikat.Enabled = True
                ' Appending "" turns a Nothing text into an empty string for Val. Only the exact
                ' defaults are swapped: 3389 becomes 53389 when SSL is turned on, 53389 returns to
                ' 3389 when it is turned off, and any other port is kept.
                If Val(txtPort.Text & "") = 3389 Then
                    txtPort.Text = "53389"
                End If
            Else
                txtCertifikat.Enabled = False
                If Val(txtPort.Text & "") = 53389 Then
                    txtPort.Text = "3389"
                End If
            End If
            ' Multi-monitor is offered only with full screen. While it is disabled, its checked
            ' value is kept and still saved.
            If chkFullScreen.Checked Then
                chkMultiMon.Enabled = True
            Else
                chkMultiMon.Enabled = False
            End If

        End If
    End Sub

    Private Sub chkFullScreen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFullScreen.CheckedChanged
        SetTlacitka()
    End Sub
End Class
