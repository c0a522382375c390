''' <summary>
''' Provides a dialog with a Cancel button, optional Print and Preview buttons, and keyboard
''' shortcuts that close it with a result. Each visibility property stores a flag and updates its
''' button at once. The Print and Preview properties also update that button's separator. The Load
''' handler applies all stored flags again before the form appears. Print and Preview clicks only
''' raise OnPrintClick or OnPreviewClick and leave the form open until a handler calls ConfirmDialog
''' or the user cancels. KeyDown handles Enter, Escape and Ctrl+S, where Enter's effect depends on
''' OnKeyPressEnter and LastControl.
''' </summary>
Public Class NFormPrint

    ''' <summary>
    ''' Selects what Enter does in the KeyDown handler; _none matches no case there, so Enter is
    ''' left alone.
    ''' </summary>
    Enum KeyPressActions_Enter
        _none
        _NextTabControl
        _ConfirmDialog
    End Enum

#Region "Property Declarations"

    Private iCancelButtonText As String = "Cancel"
    Private iCancelButtonVisible As Boolean = True
    Private iPrintButtonVisible As Boolean = False
    Private iPreviewButtonVisible As Boolean = False

    ''' <summary>
    ''' With this default, Enter moves focus as Tab does until LastControl is set and focused.
    ''' </summary>
    Private iOnKeyPressEnter As KeyPressActions_Enter = NFormPrint.KeyPressActions_Enter._NextTabControl
    ''' <summary>
    ''' Under _NextTabControl, Enter closes the form with OK when this control has focus instead of
    ''' moving focus on.
    ''' </summary>
    Private iLastControl As Control = Nothing

#End Region

#Region "Property Procedures"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        btnCancel.Visible = CancelButtonVisible
        btnPrint.Visible = PrintButtonVisible
        btnPreview.Visible = PreviewButtonVisible
    End Sub


    Public Property CancelButtonText As String
        Get
            Return iCancelButtonText
        End Get
        Set(value As String)
            iCancelButtonText = value
            ' The button shows the stored text plus a suffix, so setting "Close" displays "Close
            ' (Esc)" while the getter still returns "Close".
            btnCancel.Text = iCancelButtonText + " (Esc)"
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
            ' There is no backing field, so the enabled state lives only on the button itself.
            Return btnPrint.Enabled
        End Get
        Set(value As Boolean)
            btnPrint.Enabled = value
        End Set
    End Property

    Public Property PreviewButtonVisible As Boolean
        Get
            Return iPreviewButtonVisible
        End Get
        Set(value As Boolean)
            iPreviewButtonVisible = value
            btnPreview.Visible = iPreviewButtonVisible
            btnPreviewSeparator.Visible = iPreviewButtonVisible
        End Set
    End Property

    Public Property PreviewButtonEnabled As Boolean
        Get
            Return btnPreview.Enabled
        End Get
        Set(value As Boolean)
            btnPreview.Enabled = value
        End Set
    End Property

#End Region

#Region "Cancel button"
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closing with Cancel gives the same result as pressing Escape in KeyDown.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Print event"
    Public Delegate Sub OnPrintClickEventHandler()
    Public Event OnPrintClick As OnPrintClickEventHandler

#End Region

#Region "Preview event"
    Public Delegate Sub OnPreviewClickEventHandler()
    Public Event OnPreviewClick As OnPreviewClickEventHandler
#End Region

#Region "Key was pressed events"

    Private Sub NForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter

                ' A value of _none falls through both cases, so Enter then has no effect here.
                Select Case iOnKeyPressEnter

                    Case KeyPressActions_Enter._ConfirmDialog

                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()

                    Case KeyPressActions_Enter._NextTabControl

                        If iLastControl IsNot Nothing Then
                            If iLastControl.Focused = True Then
                                Me.DialogResult = Windows.Forms.DialogResult.OK
                                Me.Close()
                            Else
                                ' Enter on any control other than LastControl moves the focus on
                                ' as Tab does, so focus follows the tab order.
                                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                            End If
                        Else
                            ' The arguments mean forward, tab stops only, nested controls and
                            ' wrap, so focus moves past the last tab stop back to the first.
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End If

                End Select

            Case Keys.Escape

                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()

            Case Keys.S

                ' Ctrl+S confirms with OK, while Ctrl+Alt+S is ignored.
                If e.Control And Not e.Alt Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If

        End Select
    End Sub

    Public Property OnKeyPressEnter As NFormPrint.KeyPressActions_Enter
        Get
            Return iOnKeyPressEnter
        End Get
        Set(value As NFormPrint.KeyPressActions_Enter)
            iOnKeyPressEnter = value
        End Set
    End Property

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Raises the event without closing the form; a handler that wants the dialog shut calls
        ' ConfirmDialog.
        RaiseEvent OnPrintClick()
    End Sub

    ''' <summary>
    ''' Lets callers or event handlers close the dialog with OK, the same result that Enter or
    ''' Ctrl+S gives.
    ''' </summary>
    Public Sub ConfirmDialog()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

    Public Property LastControl As Control
        Get
            Return iLastControl
        End Get
        Set(value As Control)
            iLastControl = value
        End Set
    End Property

    Private Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click
        RaiseEvent OnPreviewClick()
    End Sub

    ''' <summary>
    ''' Repeats the constructor's assignments and adds both separators, so flags set between
    ''' construction and showing also govern them.
    ''' </summary>
    Private Sub NForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnCancel.Visible = CancelButtonVisible
        btnPrint.Visible = PrintButtonVisible
        btnPrintSeparator.Visible = PrintButtonVisible
        btnPreview.Visible = PreviewButtonVisible
        btnPreviewSeparator.Visible = PreviewButtonVisible
    End Sub

End Class
