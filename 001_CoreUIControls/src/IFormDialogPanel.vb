' Builds a fixed-height strip docked at the bottom of a dialog that holds an accept and a cancel
' button, keeps them right-aligned, and closes a parent IForm with DialogResult.OK or Cancel when
' either is clicked. The visibility and text properties store their values in fields and pass
' through SetButtons, which also applies or records translations via TSaver; Translate re-runs it.
' Layout and padding changes both call Reposition, which places the buttons and sets the panel
' padding. When the parent IForm can be maximized and is in Normal state, the strip paints a size
' grip and turns left presses on it into a bottom-right border drag of the form.
Imports Infragistics.Win.UltraWinDock

Public Class IFormDialogPanel
    Inherits Panel
    Implements IDockingArea, ITranslatable
    ''' <summary>
    ''' Both buttons are created with the panel and declared WithEvents so the Click and MouseDown
    ''' handlers below attach automatically; the Accept and Cance properties expose these same
    ''' instances.
    ''' </summary>
    Private WithEvents AcceptButton As New IFormButton
    Private WithEvents CancelButton As New IFormButton

    ''' <summary>
    ''' Fixed value reported through IDockingArea; nothing in this class reads it.
    ''' </summary>
    Public ReadOnly Property PriorityLevel As Integer Implements IDockingArea.PriorityLevel
        Get
            Return 1000
        End Get
    End Property

    Public Sub New()
        ' Layout is suspended while docking, sizes and buttons are set, and ResumeLayout(False) at
        ' the end resumes it without forcing an immediate layout pass.
        Me.SuspendLayout()
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        MyBase.BackColor = IStyle.BackColorStatus
        Padding = New Padding(5)
        Me.TabIndex = 10000
        ' SetButtons runs before the buttons are configured; the With blocks below then assign the
        ' raw field texts directly, so those are what show until SetButtons runs again through a
        ' property setter or Translate.
        SetButtons()
        Me.Dock = DockStyle.Bottom
        ' Equal minimum and maximum heights pin the strip at 38 pixels while bottom docking lets
        ' the width follow the parent.
        MyBase.MinimumSize = New Size(30, 38)
        MyBase.MaximumSize = New Size(10000, 38)
        With AcceptButton
            .Dock = DockStyle.None
            .Size = New Size(90, 28)
            .TabIndex = 1
            .AutoTranslate = False
            .Text = iAcceptButtonText
        End With
        Me.Controls.Add(AcceptButton)
        With CancelButton
            .Dock = DockStyle.None
            .Size = New Size(90, 28)
            .TabIndex = 2
            .AutoTranslate = False
            .Text = iCanceButtonText
        End With
        Me.Controls.Add(CancelButton)
        Me.ResumeLayout(False)
    End Sub

    Private Sub Me_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        DestroyControls()
    End Sub

    Private Sub DestroyControls()
        AcceptButton.Dispose()
        CancelButton.Dispose()
    End Sub
#Region "UI Functions"
    Private Sub IFormDialogPanel_PaddingChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.PaddingChanged
        Reposition()
    End Sub

    Private Sub IFormDialogPanel_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles Me.Layout
        Reposition()
    End Sub
    ''' <summary>
    ''' Places the cancel button 5 pixels from the right edge and the accept button 5 pixels to its
    ''' left, or at the right edge when cancel is hidden, both 6 pixels from the top. Example: width
    ''' 400 and two 90-wide buttons give cancel at x 305 and accept at x 210. It then sets the right
    ''' padding to the width the visible buttons take, 190 in that example, so docked content stops
    ''' short of them.
    ''' </summary>
    Private Sub Reposition()
        Dim lCancel As Point = New Point(MyBase.Width - CancelButton.Width - 5, 6)
        ' Each assignment is guarded by an equality check because changing Padding raises
        ' PaddingChanged, which calls Reposition again; the check ends that cycle once the values
        ' are stable.
        If CancelButton.Location.Equals(lCancel) = False Then
            CancelButton.Location = lCancel
        End If
        ' This branch reads the button control's own Visible, while the padding step below reads
        ' the stored AcceptButtonVisible and CancelButtonVisible flags.
        If CancelButton.Visible = True Then
            Dim lAccept As Point = New Point(MyBase.Width - CancelButton.Width - AcceptButton.Width - 10, 6)
            If AcceptButton.Location.Equals(lAccept) = False Then
                AcceptButton.Location = lAccept
            End If
        Else
            Dim lAccept As Point = New Point(MyBase.Width - AcceptButton.Width - 5, 6)
            If AcceptButton.Location.Equals(lAccept) = False Then
                AcceptButton.Location = lAccept
            End If
        End If
        Dim lPaddin As Padding = New Padding(0, 0, 0, 0)
        If AcceptButtonVisible = True And CancelButtonVisible = True Then
            lPaddin = New Padding(5, 6, AcceptButton.Width + CancelButton.Width + 10, 4)
        ElseIf AcceptButtonVisible = False And CancelButtonVisible = True Then
            lPaddin = New Padding(5, 6, CancelButton.Width + 5, 4)
        ElseIf AcceptButtonVisible = True And CancelButtonVisible = False Then
            lPaddin = New Padding(5, 6, AcceptButton.Width + 5, 4)
        Else
            lPaddin = New Padding(5, 6, 5, 4)
        End If
        If MyBase.Padding.Equals(lPaddin) = False Then
            MyBase.Padding = lPaddin
        End If
    End Sub
    ''' <summary>
    ''' Redeclared only to hide Padding from the property grid, IntelliSense and designer
    ''' serialization; reads and writes go straight to the base, and Reposition replaces any
    ''' assigned value on the next layout.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property Padding() As Padding
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal value As Padding)
            MyBase.Padding() = value
        End Set
    End Property
    ''' <summary>
    ''' Runs on the same Disposed event as Me_Disposed and disposes the child controls, which
    ''' include both buttons.
    ''' </summary>
    Private Sub IFormDialogPanel_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        For Each I As Control In MyBase.Controls
            I.Dispose()
            MyBase.Controls.Remove(I)
        Next
    End Sub
#End Region


#Region "Properties"

    ''' <summary>
    ''' Kept separately from the button's Visible; the setter pushes it to the button through
    ''' SetButtons, and Reposition reads it to size the padding.
    ''' </summary>
    Private iAcceptButtonVisible As Boolean = True
    Public Property AcceptButtonVisible As Boolean
        Get
            Return iAcceptButtonVisible
        End Get
        Set(value As Boolean)
            iAcceptButtonVisible = value
            SetButtons()
        End Set
    End Property
    ''' <summary>
    ''' Unlike visibility and text, the enabled state is not stored here; it is read from and
    ''' written to the button directly.
    ''' </summary>
    Public Property AcceptButtonEnabled As Boolean
        Get
            Return AcceptButton.Enabled
        End Get
        Set(value As Boolean)
            AcceptButton.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the button instance itself so callers can adjust it beyond what these properties
    ''' cover.
    ''' </summary>
    Public ReadOnly Property Accept As IFormButton
        Get
            Return AcceptButton
        End Get
    End Property
    ''' <summary>
    ''' Untranslated source text; SetButtons shows it unchanged in the basic language and otherwise
    ''' passes it to TSaver under the key AcceptButtonText.
    ''' </summary>
    Private iAcceptButtonText As String = "OK"
    Public Property AcceptButtonText As String
        Get
            Return iAcceptButtonText
        End Get
        Set(value As String)
            iAcceptButtonText = value
            SetButtons()
        End Set
    End Property

    Private iCancelButtonVisible As Boolean = True
    Public Property CancelButtonVisible As Boolean
        Get
            Return iCancelButtonVisible
        End Get
        Set(value As Boolean)
            iCancelButtonVisible = value
            SetButtons()
        End Set
    End Property
    Public Property CancelButtonEnabled As Boolean
        Get
            Return CancelButton.Enabled
        End Get
        Set(value As Boolean)
            CancelButton.Enabled = value
        End Set
    End Property
    ''' <summary>
    ''' Source text for the cancel button, handled by TSaver under the key CancelButtonText, which
    ''' differs from the property name CanceButtonText; the on-demand translator handler uses the
    ''' same key.
    ''' </summary>
    Private iCanceButtonText As String = "Cancel"
    Public Property CanceButtonText As String
        Get
            Return iCanceButtonText
        End Get
        Set(value As String)
            iCanceButtonText = value
            SetButtons()
        End Set
    End Property
    Public ReadOnly Property Cance As IFormButton
        Get
            Return CancelButton
        End Get
    End Property
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Applies the stored visibility, then chooses text. When the active language is the basic one,
    ''' the stored texts show unchanged. Otherwise the four display modes load text from TSaver by
    ''' object and key, passing the stored text, while _WriteUntranslated records the stored texts
    ''' and leaves the current button text in place; any other mode changes no text.
    ''' </summary>
    Private Sub SetButtons()
        CancelButton.Visible = iCancelButtonVisible
        AcceptButton.Visible = iAcceptButtonVisible
        If TSaver.BasicLanguage = TSaver.ActiveLanguage Then
            CancelButton.Text = iCanceButtonText
            AcceptButton.Text = iAcceptButtonText
        Else
            Select Case TSaver.EnableTranslationMode
                Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                    CancelButton.Text = TSaver.LoadObject(Me, "CancelButtonText", iCanceButtonText)
                    AcceptButton.Text = TSaver.LoadObject(Me, "AcceptButtonText", iAcceptButtonText)
                Case TSaver.TranslatorMode._WriteUntranslated
                    TSaver.SaveObject(Me, "CancelButtonText", iCanceButtonText)
                    TSaver.SaveObject(Me, "AcceptButtonText", iAcceptButtonText)
            End Select
        End If
    End Sub
#End Region


#Region "Events"
    Public Event OnCommit()

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
        ' Only a parent IForm is closed; with no parent or another parent type the click does
        ' nothing. DialogResult is set before Close so a ShowDialog caller receives Cancel.
        If MyBase.Parent Is Nothing = False Then
            If TypeOf MyBase.Parent Is IForm Then
                CType(MyBase.Parent, IForm).DialogResult = DialogResult.Cancel
                CType(MyBase.Parent, IForm).Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same as the cancel handler but reports DialogResult.OK.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AcceptButton.Click
        If MyBase.Parent Is Nothing = False Then
            If TypeOf MyBase.Parent Is IForm Then
                CType(MyBase.Parent, IForm).DialogResult = DialogResult.OK
                CType(MyBase.Parent, IForm).Close()
            End If
        End If
    End Sub

#End Region

#Region "Paint"
    ''' <summary>
    ''' A 7 by 7 square one pixel in from the bottom-right corner; for a 400 by 38 panel it starts
    ''' at (392, 30). Paint draws the grip there and the mouse handlers hit-test against it.
    ''' </summary>
    Private ReadOnly Property RGSizeGrip As Rectangle
        Get
            Return New Rectangle(New Point(Me.Width - 8, Me.Height - 8), New Size(7, 7))
        End Get
    End Property
    ' Create brush and pen. Draw the line.
    Private Sub IFormDialogPanel_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        Using aBrush As New SolidBrush(Color.FromArgb(180, 180, 180))
            Using aPen As New Pen(aBrush, 1)
                e.Graphics.DrawLine(aPen, New Point(0, 0), New Point(MyBase.Width, 0))
            End Using
        End Using
        ' The grip is drawn only while the parent IForm can be maximized and is in Normal state,
        ' the same condition the mouse handlers test, so it shows only where a resize drag can
        ' start.
        If MyBase.Parent Is Nothing = False Then
            If TypeOf MyBase.Parent Is IForm Then
                If CType(MyBase.Parent, IForm).MaximizeBox = True And CType(MyBase.Parent, IForm).WindowState = FormWindowState.Normal Then
                    ' The Using block disposes the bitmap fetched for this paint.
                    Using Bmp As Bitmap = My.Resources.size_grip
                        e.Graphics.DrawImage(Bmp, RGSizeGrip)
                    End Using
                End If
            End If
        End If
    End Sub
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows ReadOnly Property BackgroundImage() As System.Drawing.Image
        Get
            Return MyBase.BackgroundImage
        End Get
    End Property
    ''' <summary>
    ''' BackColor is looked up in the style library
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)> _
    <System.ComponentModel.Browsable(False)>
    Public Shadows ReadOnly Property BackColor() As System.Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
    End Property
#End Region
#Region "Mouse"
    ' Determine whether the point is above the triangle.
    Const WM_NCLBUTTONDOWN As Integer = &HA1
    Const HTBOTTOMRIGHT As Integer = &H11
    ''' <summary>
    ''' A left press inside the grip releases mouse capture and sends WM_NCLBUTTONDOWN with
    ''' HTBOTTOMRIGHT for the parent form's handle to default window processing, so Windows treats
    ''' it as a press on the form's bottom-right border and starts a resize. Presses elsewhere only
    ''' reset the cursor.
    ''' </summary>
    Private Sub me_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If TypeOf MyBase.Parent Is IForm Then
            ' A maximized or minimized parent IForm gets no grip handling at all.
            If CType(MyBase.Parent, IForm).WindowState <> FormWindowState.Normal Then
                Exit Sub
            End If
        End If
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If MyBase.Parent Is Nothing = False Then
                If TypeOf MyBase.Parent Is IForm Then
                    If CType(MyBase.Parent, IForm).MaximizeBox = True And CType(MyBase.Parent, IForm).WindowState = FormWindowState.Normal Then
                        ' Capture is released first so the window manager can take over the mouse
                        ' for the drag.
                        MyBase.Capture = False
                        Dim nResult As New IntPtr(MyBase.Bottom)
                        If RGSizeGrip.Contains(e.Location) = True Then
                            nResult = New IntPtr(HTBOTTOMRIGHT)
                            MyBase.Cursor = Cursors.SizeNWSE
                            Dim m As Message
                            m = Message.Create(MyBase.Parent.Handle, WM_NCLBUTTONDOWN, nResult, IntPtr.Zero)
                            MyBase.DefWndProc(m)
                        Else
                            MyBase.Cursor = Cursors.Arrow
                        End If
                        MyBase.Capture = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the arrow cursor on leaving, under the same parent condition as the grip.
    ''' </summary>
    Private Sub me_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        If MyBase.Parent Is Nothing = False Then
            If TypeOf MyBase.Parent Is IForm Then
                If CType(MyBase.Parent, IForm).MaximizeBox = True And CType(MyBase.Parent, IForm).WindowState = FormWindowState.Normal Then
                    MyBase.Cursor = Cursors.Arrow
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the current cursor position, converted to client coordinates, against the grip on
    ''' each move to switch between the diagonal-resize and arrow cursors.
    ''' </summary>
    Private Sub me_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        If MyBase.Parent Is Nothing = False Then
            If MyBase.Parent Is Nothing = False Then
                If TypeOf MyBase.Parent Is IForm Then
                    If CType(MyBase.Parent, IForm).MaximizeBox = True And CType(MyBase.Parent, IForm).WindowState = FormWindowState.Normal Then
                        If RGSizeGrip.Contains(MyBase.PointToClient(Control.MousePosition)) = True Then
                            MyBase.Cursor = Cursors.SizeNWSE
                        Else
                            MyBase.Cursor = Cursors.Arrow
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any button release restores the arrow cursor.
    ''' </summary>
    Private Sub IFormDialogPanel_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        MyBase.Cursor = Cursors.Arrow
    End Sub
#End Region

#Region "Translator"
    ''' <summary>
    ''' Called through ITranslatable to reapply the current language by re-running SetButtons, so in
    ''' _WriteUntranslated mode it records the texts again instead.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        SetButtons()
    End Sub

#End Region

#Region "Mouse Translator"

    ''' <summary>
    ''' Only in _TranslateOnDemand mode, a left press with Control as the sole modifier opens
    ''' frmTranslator for this panel's CancelButtonText key; on OK the text is reloaded for the
    ''' active language, and the dialog is disposed either way.
    ''' </summary>
    Private Sub CancelButton_MouseDown(sender As Object, e As MouseEventArgs) Handles CancelButton.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                Dim tranlator As New frmTranslator(Me, "CancelButtonText", iCanceButtonText)
                If tranlator.ShowDialog() = DialogResult.OK Then
                    CancelButton.Text = TSaver.LoadObjectOnDemand(Me, "CancelButtonText", iCanceButtonText, TSaver.ActiveLanguage, True)
                End If
                tranlator.Dispose()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same on-demand translation for the accept button under the key AcceptButtonText.
    ''' </summary>
    Private Sub OKButton_MouseDown(sender As Object, e As MouseEventArgs) Handles AcceptButton.MouseDown
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
            If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
                Dim tranlator As New frmTranslator(Me, "AcceptButtonText", iAcceptButtonText)
                If tranlator.ShowDialog() = DialogResult.OK Then
                    AcceptButton.Text = TSaver.LoadObjectOnDemand(Me, "AcceptButtonText", iAcceptButtonText, TSaver.ActiveLanguage, True)
                End If
                tranlator.Dispose()
            End If
        End If
    End Sub
#End Region

End Class
