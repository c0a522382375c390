''' <summary>
''' A print dialog whose OK and Cancel buttons close it with a matching DialogResult, while Preview
''' raises OnPreviewClick and leaves it open. When the dialog closes with OK, FormClosing raises
''' OnPrintClick with a ByRef flag, and a host that sets the flag keeps the dialog open. The
''' keyboard mirrors the buttons: Escape cancels, Shift+N previews, and Enter either moves focus or
''' acts as print, as OnKeyPressEnter chooses. The property setters store each value and copy it
''' straight to the matching button.
''' </summary>
Public Class NPrintForm

#Region " Properties "

    'Labels texts
    Private iPrintButtonText As String = "Tisknout"
    Private iPrintButtonVisible As Boolean = True

    Private iPreviewButtonText As String = "Náhled"
    Private iPreviewButtonVisible As Boolean = True

    Private iCancelButtonVisible As Boolean = True

#End Region

#Region " Methods "

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.UltraPanel1.ClientArea.Padding = New Padding(4)
    End Sub

    ''' <summary>
    ''' Print Button Text
    ''' </summary>
    Public Property PrintButtonText() As String
        Get
            Return iPrintButtonText
        End Get
        Set(ByVal value As String)
            iPrintButtonText = value
            ' The shortcut hint appears only on the button: setting "Print" shows "Print
            ' (Ctrl+S)", while the getter still returns "Print".
            Me.btnOK.Text = iPrintButtonText & " (Ctrl+S)"
        End Set
    End Property

    ''' <summary>
    ''' Print Button Visible
    ''' </summary>
    Public Property PrintButtonVisible() As Boolean
        Get
            Return iPrintButtonVisible
        End Get
        Set(ByVal value As Boolean)
            iPrintButtonVisible = value
            btnOK.Visible = iPrintButtonVisible
        End Set
    End Property

    ''' <summary>
    ''' Preview Button Text
    ''' </summary>
    Public Property PreviewButtonText() As String
        Get
            Return iPreviewButtonText
        End Get
        Set(ByVal value As String)
            iPreviewButtonText = value
            ' The "(Shift+N)" hint matches the Shift+N case in NForm_KeyDown.
            btnPreview.Text = iPreviewButtonText & " (Shift+N)"
        End Set
    End Property

    ''' <summary>
    ''' Preview Button Visible
    ''' </summary>
    Public Property PreviewButtonVisible() As Boolean
        Get
            Return iPreviewButtonVisible
        End Get
        Set(ByVal value As Boolean)
            iPreviewButtonVisible = value
            btnPreview.Visible = iPreviewButtonVisible
        End Set
    End Property

    ''' <summary>
    ''' Cancel Button Visible
    ''' </summary>
    Public Property CancelButtonVisible() As Boolean
        Get
            Return iCancelButtonVisible
        End Get
        Set(ByVal value As Boolean)
            iCancelButtonVisible = value
            btnCancel.Visible = iCancelButtonVisible
        End Set
    End Property

#End Region

#Region " Events "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' DialogResult is set before Close so that FormClosing sees OK and asks the host through
        ' OnPrintClick.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ' Preview leaves DialogResult unchanged and does not close the dialog.
        RaiseEvent OnPreviewClick()
    End Sub

    Public Event OnPrintClick(ByRef Cancel As Boolean)
    Public Event OnPreviewClick()
    Public Event OnCancelClick()

    ''' <summary>
    ''' A host handler sets Cancel to True to keep the dialog open. If nothing handles OnPrintClick,
    ''' an OK close goes through.
    ''' </summary>
    Private Sub NForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only OK closes reach the host, so Cancel and Escape always close without asking.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Dim Cancel As Boolean = False
            RaiseEvent OnPrintClick(Cancel)
            If Cancel Then
                e.Cancel = True
                ' Resetting to None stops the OK result from standing while the dialog stays open.
                DialogResult = Windows.Forms.DialogResult.None
            End If
        End If
    End Sub

    Private Sub NForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                ' With _none, Enter does nothing.
                Select Case iOnKeyPressEnter
                    Case KeyPressActions_Enter._PrintClick
                        DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()

                    Case KeyPressActions_Enter._NextTabControl
                        ' Moves forward through tab stops, including nested controls, and wraps
                        ' from the last stop back to the first.
                        Me.SelectNextControl(Me.ActiveControl, True, True, True, True)

                End Select

            Case Keys.Escape
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case Keys.N
                ' A plain N is ignored; only Shift+N previews.
                If e.Shift Then
                    RaiseEvent OnPreviewClick()
                End If
        End Select
    End Sub

    Public Enum KeyPressActions_Enter
        _none
        _NextTabControl
        _PrintClick
    End Enum

    ''' <summary>
    ''' Enter moves focus by default; set _PrintClick to make Enter act like the print button.
    ''' </summary>
    Private iOnKeyPressEnter As KeyPressActions_Enter = KeyPressActions_Enter._NextTabControl

    ''' <summary>
    ''' Klávesová akce pro klávesu Enter pro přeskočení na další prvek. V případě formu je 
    ''' to obvykle jako default Ok a Uložit.
    ''' </summary>
    Public Property OnKeyPressEnter() As KeyPressActions_Enter
        Get
            Return iOnKeyPressEnter
        End Get
        Set(ByVal value As KeyPressActions_Enter)
            iOnKeyPressEnter = value
        End Set
    End Property

#End Region


End Class
