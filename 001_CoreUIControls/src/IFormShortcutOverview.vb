''' <summary>
''' Form that lists keyboard shortcuts grouped by control name, built once in the constructor from a
''' list the caller passes in. LoadForm adds a heading label for each distinct ControlName, then a
''' black name label and a gray description label per shortcut, all docked to the top of Panel1. The
''' form keeps the caller's list and clears it when disposed.
''' </summary>
Public Class IFormShortcutOverview
#Region "Inherited supporting functions"
    Private Shortcuts As List(Of IKeyboardShortcutInterface)
    ''' <summary>
    ''' The plain assignment keeps the caller's list object itself, so the Clear in the Disposed
    ''' handler empties the caller's list too.
    ''' </summary>
    Public Sub New(ByRef Shortcuts As List(Of IKeyboardShortcutInterface))

        ' This call is required by the designer.
        InitializeComponent()
        Me.Shortcuts = Shortcuts
        LoadForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub IFormShortcutOverview_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        Shortcuts.Clear()
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Only the first entry for each ControlName is shown; later entries with that name are skipped
    ''' with all their shortcuts. Each label is brought to front after being added, and top-docked
    ''' controls nearer the front sit below those behind them, so labels stack in the order added.
    ''' </summary>
    Private Sub LoadForm()
        Dim ControlNames As New List(Of String)
        For Each I In Shortcuts
            If ControlNames.Contains(I.ControlName) = False Then
                ControlNames.Add(I.ControlName)
            Else
                Continue For
            End If
            Dim label As New ILabel
            label.Text = I.ControlName
            label.Appearance.FontData.SizeInPoints = 12
            label.Dock = DockStyle.Top
            label.AutoSize = True
            label.Padding = New Size(5, 5)
            label.Appearance.BackColor = Color.WhiteSmoke
            label.AutoTranslate = False
            Panel1.Controls.Add(label)
            label.BringToFront()
            For Each sInfo In I.ShortcutList
                Dim lName As New ILabel
                With lName
                    .Text = sInfo.Name
                    .Appearance.FontData.SizeInPoints = 12
                    .Dock = DockStyle.Top
                    .AutoSize = True
                    .Padding = New Size(5, 5)
                    .Appearance.ForeColor = Color.Black
                    .AutoTranslate = False
                    Panel1.Controls.Add(lName)
                    .BringToFront()
                End With
                Dim lDesc As New ILabel
                With lDesc
                    .Text = sInfo.Description
                    .Appearance.FontData.SizeInPoints = 12
                    .Dock = DockStyle.Top
                    .AutoSize = True
                    .Padding = New Size(5, 5)
                    .Appearance.ForeColor = Color.Gray
                    .AutoTranslate = False
                    Panel1.Controls.Add(lDesc)
                    .BringToFront()
                End With
            Next
        Next
    End Sub
#End Region

#Region "UI Functions"

    Private Sub IFormMainBar1_Paint(sender As Object, e As PaintEventArgs) Handles IFormMainBar1.Paint

    End Sub
#End Region
End Class
