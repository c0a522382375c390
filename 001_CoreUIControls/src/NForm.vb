''' <summary>
''' Dialog base form with a standard button strip. Accept and Cancel close the form with an OK or
''' Cancel result, while Print, Export, Approve, Archiv, Uhrady, Uctovani and Soubory only raise
''' matching events for handlers to act on. Each button's visibility is kept in a backing field and
''' pushed onto the button, and for most onto its separator, both when the property is set and again
''' on Load. Closing with OK runs validation and then saving through events and can veto the close;
''' any other close of a form opened in _New mode raises OnDeleteNewCanceled.
''' </summary>
Public Class NForm
    Inherits IForm

    ''' <summary>
    ''' Backing fields hold the requested captions and visibility. The getters return these rather
    ''' than a control's Visible, which WinForms reports as False until the form itself is shown.
    ''' </summary>
    Private iAcceptButtonText As String = "OK"
    Private iAcceptButtonVisible As Boolean = True
    Private iCancelButtonText As String = "Cancel"
    Private iCancelButtonVisible As Boolean = True
    Private iPrintButtonVisible As Boolean = False
    Private iExportButtonVisible As Boolean = False
    Private iApproveButtonVisible As Boolean = False
    Private iArchivButtonVisible As Boolean = False
    Private iUhradyButtonVisible As Boolean = False
    Private iUctovaniButtonVisible As Boolean = False
    Private iSouboryButtonVisible As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' Copies the field defaults onto the buttons as soon as the designer has built them, so
        ' Accept and Cancel start shown and the other buttons start hidden. Separators are not set
        ' here; NForm_Load sets them alongside their buttons.
        btnAccept.Visible = AcceptButtonVisible
        btnCancel.Visible = CancelButtonVisible
        btnPrint.Visible = PrintButtonVisible
        btnExport.Visible = ExportButtonVisible
        btnApprove.Visible = ApproveButtonVisible
        btnArchiv.Visible = ArchivButtonVisible
        btnUhrady.Visible = UhradyButtonVisible
        btnUctovani.Visible = UctovaniButtonVisible
        btnSoubory.Visible = SouboryButtonVisible

        ' Docked controls are laid out from the back of the z-order forward, so sending the panel
        ' to the back lets it claim its edge before other docked controls fill the remaining
        ' space.
        NFORMButtonPanel.SendToBack()
    End Sub

    Public Property AcceptButtonText As String
        Get
            Return iAcceptButtonText
        End Get
        Set(value As String)
            iAcceptButtonText = value
            ' The shortcut hint goes only onto the button, while the field keeps the bare text.
            ' For example, setting "Save" stores "Save" and shows "Save (Ctrl+S)".
            btnAccept.Text = iAcceptButtonText & " (Ctrl+S)"
        End Set
    End Property

    Public Property AcceptButtonVisible As Boolean
        Get
            Return iAcceptButtonVisible
        End Get
        Set(value As Boolean)
            iAcceptButtonVisible = value
            btnAccept.Visible = iAcceptButtonVisible
            ' The separator is hidden together with its button so no stray divider is left in the
            ' strip. Cancel and Soubory have no separator of their own.
            btnOKSeparator.Visible = iAcceptButtonVisible
        End Set
    End Property

    Public Property AcceptButtonEnabled As Boolean
        Get
            ' Enabled state lives only on the button, so there is no backing field and NForm_Load
            ' never changes it.
            Return btnAccept.Enabled
        End Get
        Set(value As Boolean)
            btnAccept.Enabled = value
        End Set
    End Property

    Public Property CancelButtonText As String
        Get
            Return iCancelButtonText
        End Get
        Set(value As String)
            iCancelButtonText = value
            ' Same pattern as the accept caption, with " (Esc)" appended for display only.
            btnCancel.Text = iCancelButtonText & " (Esc)"
        End Set
    End Property

    Public Property CancelButtonVisible As Boolean
        Get
            Return iCancelButtonVisible
        End Get
        Set(value As Boolean)
            iCancelButtonVisible = value
            btnCancel.Visible = iCancelButtonVisible
        End Set
    End Property

    Public Property PrintButtonVisible As Boolean
        Get
            Return iPrintButtonVisible
        End Get
        Set(value As Boolean)
            iPrintButtonVisible = value
            btnPrint.Visible = iPrintButtonVisible
            btnPrintSeparator.Visible = iPrintButtonVisible
        End Set
    End Property

    Public Property PrintButtonEnabled As Boolean
        Get
            Return btnPrint.Enabled
        End Get
        Set(value As Boolean)
            btnPrint.Enabled = value
        End Set
    End Property

    Public Property ExportButtonVisible As Boolean
        Get
            Return iExportButtonVisible
        End Get
        Set(value As Boolean)
            iExportButtonVisible = value
            btnExport.Visible = iExportButtonVisible
            btnExportSeparator.Visible = iExportButtonVisible
        End Set
    End Property

    Public Property ExportButtonEnabled As Boolean
        Get
            Return btnExport.Enabled
        End Get
        Set(value As Boolean)
            btnExport.Enabled = value
        End Set
    End Property

    Public Property ApproveButtonVisible As Boolean
        Get
            Return iApproveButtonVisible
        End Get
        Set(value As Boolean)
            iApproveButtonVisible = value
            btnApprove.Visible = iApproveButtonVisible
            btnApproveSeparator.Visible = iApproveButtonVisible
        End Set
    End Property

    Public Property ApproveButtonEnabled As Boolean
        Get
            Return btnApprove.Enabled
        End Get
        Set(value As Boolean)
            btnApprove.Enabled = value
        End Set
    End Property

    Public Property ArchivButtonVisible As Boolean
        Get
            Return iArchivButtonVisible
        End Get
        Set(value As Boolean)
            iArchivButtonVisible = value
            btnArchiv.Visible = iArchivButtonVisible
            btnArchivSeparator.Visible = iArchivButtonVisible
        End Set
    End Property

    Public Property ArchivButtonEnabled As Boolean
        Get
            Return btnArchiv.Enabled
        End Get
        Set(value As Boolean)
            btnArchiv.Enabled = value
        End Set
    End Property

    Public Property UhradyButtonVisible As Boolean
        Get
            Return iUhradyButtonVisible
        End Get
        Set(value As Boolean)
            iUhradyButtonVisible = value
            btnUhrady.Visible = iUhradyButtonVisible
            btnUhradySeparator.Visible = iUhradyButtonVisible
        End Set
    End Property

    Public Property UhradyButtonEnabled As Boolean
        Get
            Return btnUhrady.Enabled
        End Get
        Set(value As Boolean)
            btnUhrady.Enabled = value
        End Set
    End Property

    Public Property UctovaniButtonVisible As Boolean
        Get
            Return iUctovaniButtonVisible
        End Get
        Set(value As Boolean)
            iUctovaniButtonVisible = value
            btnUctovani.Visible = iUctovaniButtonVisible
            btnUctovaniSeparator.Visible = iUctovaniButtonVisible
        End Set
    End Property

    Public Property UctovaniButtonEnabled As Boolean
        Get
            Return btnUctovani.Enabled
        End Get
        Set(value As Boolean)
            btnUctovani.Enabled = value
        End Set
    End Property

    Public Property SouboryButtonVisible As Boolean
        Get
            Return iSouboryButtonVisible
        End Get
        Set(value As Boolean)
            iSouboryButtonVisible = value
            btnSoubory.Visible = iSouboryButtonVisible
        End Set
    End Property

    Public Property SouboryButtonEnabled As Boolean
        Get
            Return btnSoubory.Enabled
        End Get
        Set(value As Boolean)
            btnSoubory.Enabled = value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' Setting DialogResult before Close is what lets NForm_FormClosing tell an accept apart
        ' from every other way of closing.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Event OnLoadForm(ByRef Mode As Enums.OpenModeList)
    Public Event OnSaveForm()
    Public Event OnValidateForm(ByRef Valid As Boolean)
    Public Event OnDeleteNewCanceled()
    Public Event OnPrintForm()
    Public Event OnExportForm()
    Public Event OnApproveClick()
    Public Event OnArchivClick()
    Public Event OnUhradyClick()
    Public Event OnUctovaniClick()
    Public Event OnSouboryClick()

    Private Sub NForm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only an OK result reaches validation and saving. Close calls from the button and from
        ' ConfirmDialog both arrive here.
        If DialogResult = System.Windows.Forms.DialogResult.OK Then
            ' Valid starts True and is passed ByRef, so with no handler attached the form counts
            ' as valid. With several handlers they share one variable, and a later handler can
            ' overwrite an earlier handler's False.
            Dim Valid As Boolean = True
            RaiseEvent OnValidateForm(Valid)
            If Valid Then
                ' OnSaveForm fires only after OnValidateForm has left Valid True, so save handlers
                ' can assume validation passed.
                RaiseEvent OnSaveForm()
            Else
                ' Cancelling the close keeps the form open for correction. Resetting DialogResult
                ' to None means the still-open form no longer carries an OK result.
                e.Cancel = True
                DialogResult = System.Windows.Forms.DialogResult.None
            End If
        Else
            ' Any non-OK result, whether from the Cancel button or from closing the window another
            ' way, raises OnDeleteNewCanceled when the form was opened in _New mode. Other open
            ' modes close silently.
            If OpenMode = Enums.OpenModeList._New Then
                RaiseEvent OnDeleteNewCanceled()
            End If
        End If
    End Sub

    Public Property OnKeyPressEnter As KeyPressActions_Enter
        Get
            Return iOnKeyPressEnter
        End Get
        Set(value As KeyPressActions_Enter)
            iOnKeyPressEnter = value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to _NextTabControl; the class itself only stores and returns the value.
    ''' </summary>
    Private iOnKeyPressEnter As KeyPressActions_Enter = KeyPressActions_Enter._NextTabControl

    Public Enum KeyPressActions_Enter
        _none
        _NextTabControl
        _ConfirmDialog
    End Enum

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' Print, Export and the other action buttons leave the form open and do no work
        ' themselves; their effect comes entirely from handlers of the raised event.
        RaiseEvent OnExportForm()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        RaiseEvent OnPrintForm()
    End Sub

    ''' <summary>
    ''' Programmatic equivalent of clicking Accept. It goes through the same FormClosing validation,
    ''' so a failed validation leaves the form open with DialogResult reset to None.
    ''' </summary>
    Public Sub ConfirmDialog()
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Property LastControl As Control
        Get
            Return iLastControl
        End Get
        Set(value As Control)
            iLastControl = value
        End Set
    End Property
    ''' <summary>
    ''' Plain holder with no logic in this class; it starts as Nothing.
    ''' </summary>
    Private iLastControl As Control = Nothing

    Private Sub btnApprove_Click(sender As Object, e As EventArgs) Handles btnApprove.Click
        RaiseEvent OnApproveClick()
    End Sub

    Private Sub btnArchiv_Click(sender As Object, e As EventArgs) Handles btnArchiv.Click
        RaiseEvent OnArchivClick()
    End Sub

    Private Sub btnUctovani_Click(sender As Object, e As EventArgs) Handles btnUctovani.Click
        RaiseEvent OnUctovaniClick()
    End Sub

    Private Sub btnUhrady_Click(sender As Object, e As EventArgs) Handles btnUhrady.Click
        RaiseEvent OnUhradyClick()
    End Sub

    Private Sub btnSoubory_Click(sender As Object, e As EventArgs) Handles btnSoubory.Click
        RaiseEvent OnSouboryClick()
    End Sub

    ''' <summary>
    ''' Re-applies every button's visibility, and separators where they exist, from the stored
    ''' values just before first display. This covers values set after construction while the form
    ''' was still hidden, and sets the separators the constructor skipped.
    ''' </summary>
    Private Sub NForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        btnAccept.Visible = AcceptButtonVisible
        btnOKSeparator.Visible = AcceptButtonVisible
        btnCancel.Visible = CancelButtonVisible
        btnPrint.Visible = PrintButtonVisible
        btnPrintSeparator.Visible = PrintButtonVisible
        btnExport.Visible = ExportButtonVisible
        btnExportSeparator.Visible = ExportButtonVisible
        btnApprove.Visible = iApproveButtonVisible
        btnApproveSeparator.Visible = iApproveButtonVisible
        btnArchiv.Visible = ArchivButtonVisible
        btnArchivSeparator.Visible = ArchivButtonVisible
        btnUhrady.Visible = UhradyButtonVisible
        btnUhradySeparator.Visible = UhradyButtonVisible
        btnUctovani.Visible = UctovaniButtonVisible
        btnUctovaniSeparator.Visible = UctovaniButtonVisible
        btnSoubory.Visible = SouboryButtonVisible
    End Sub

    Private Sub ILabel1_Click(sender As System.Object, e As System.EventArgs)

    End Sub
End Class
