' Hosts a checked list of licences inside a Windows Forms editor drop-down. Toolbar tools check or
' uncheck every licence, and an "Independent" state button disables the list while it is checked.
' Save marks the result OK and closes the drop-down through the editor service given to the
' constructor.
Partial Public Class LicencingEditor

    Private Owner As System.Windows.Forms.Design.IWindowsFormsEditorService = Nothing

    Sub New(ByVal Owner As System.Windows.Forms.Design.IWindowsFormsEditorService)
        InitializeComponent()
        Me.Owner = Owner

        SetButtonLayout()

    End Sub


    Private Sub IToolbar1_ToolClick(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles IToolbar1.ToolClick
        Select Case e.Tool.Key
            Case "All"
                lstLicences.Items.SetCheckState(CheckState.Checked)

            Case "None"
                lstLicences.Items.SetCheckState(CheckState.Unchecked)

            Case "Independent"
                SetButtonLayout()

        End Select


    End Sub

    Public Property Independent() As Boolean
        Get
            If CType(Me.IToolbar1.Tools("Independent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True Then
                Return True
            Else
                Return False
            End If
        End Get

        Set(ByVal value As Boolean)
            ' Setting this does not call SetButtonLayout, so the list's enabled state refreshes
            ' only in the constructor or on a toolbar click.
            If value = True Then
                CType(Me.IToolbar1.Tools("Independent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = True
            Else
                CType(Me.IToolbar1.Tools("Independent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked = False
            End If

        End Set
    End Property

    ''' <summary>
    ''' Stays None unless Save is clicked, and nothing here resets it.
    ''' </summary>
    Public Property DialogResult As DialogResult = Windows.Forms.DialogResult.None

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        DialogResult = Windows.Forms.DialogResult.OK
        Owner.CloseDropDown()

    End Sub

    Private Sub SetButtonLayout()

        ' Example: Checked True disables lstLicences, freezing its check states; False re-enables
        ' it.
        Select Case CType(Me.IToolbar1.Tools("Independent"), Infragistics.Win.UltraWinToolbars.StateButtonTool).Checked
            Case True
                Me.lstLicences.Enabled = False

            Case False
                Me.lstLicences.Enabled = True

        End Select

    End Sub

End Class
