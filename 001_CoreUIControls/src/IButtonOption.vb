''' <summary>
''' A three-way selector made of three buttons, with at most one shown as checked. Clicking a button
''' sets CheckedIndex, which clears all three and checks the matching one, then raises CheckChanged
''' with the new index. CheckedIndex starts at 1, and setting a value outside 1 to 3 is stored but
''' leaves no button checked. On resize the buttons are laid out side by side, each a third of the
''' width, overlapping by 2 pixels.
''' </summary>
Public Class IButtonOption
  Inherits IUserControl

  Public Event CheckChanged(Index As Integer)

  Private iCheckedIndex As Integer = 1
  Public Property CheckedIndex As Integer
    Get
      Return iCheckedIndex
    End Get
    Set(value As Integer)
      iCheckedIndex = value
      ' Every assignment re-syncs the visuals, including the ones made by the click handlers
      ' below.
      ResetCheckState()
    End Set
  End Property

  Private Sub ResetCheckState()
    NButton1.Checked = False
    NButton2.Checked = False
    NButton3.Checked = False

    Select Case iCheckedIndex
      Case 1
        NButton1.Checked = True
      Case 2
        NButton2.Checked = True
      Case 3
        NButton3.Checked = True
    End Select
  End Sub

  Public Property Opt1Text As String
    Get
      Return NButton1.Text
    End Get
    Set(value As String)
      NButton1.Text = value
    End Set
  End Property

  Public Property Opt2Text As String
    Get
      Return NButton2.Text
    End Get
    Set(value As String)
      NButton2.Text = value
    End Set
  End Property

  Public Property Opt3Text As String
    Get
      Return NButton3.Text
    End Get
    Set(value As String)
      NButton3.Text = value
    End Set
  End Property

  Private Sub NButton1_Click(sender As Object, e As EventArgs) Handles NButton1.Click
    CheckedIndex = 1
    ' DoEvents processes pending window messages, such as the repaint of the new check state,
    ' before CheckChanged subscribers run.
    System.Windows.Forms.Application.DoEvents()
    RaiseEvent CheckChanged(iCheckedIndex)
  End Sub

  Private Sub NButton2_Click(sender As Object, e As EventArgs) Handles NButton2.Click
    CheckedIndex = 2
    System.Windows.Forms.Application.DoEvents()
    RaiseEvent CheckChanged(iCheckedIndex)
  End Sub

  Private Sub NButton3_Click(sender As Object, e As EventArgs) Handles NButton3.Click
    CheckedIndex = 3
    System.Windows.Forms.Application.DoEvents()
    RaiseEvent CheckChanged(iCheckedIndex)
  End Sub

  Private Sub IButtonOption_Load(sender As Object, e As EventArgs) Handles MyBase.Load

  End Sub

  Private Sub IButtonOption_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    ' Width / 3 is a floating division rounded on assignment, so a width of 101 gives 33.67, which
    ' becomes 34.
    NButton1.Width = Me.Width / 3
    NButton1.Top = 0
    NButton1.Left = 0
    NButton1.Height = Me.Height

    NButton2.Width = NButton1.Width
    NButton2.Top = 0
    ' Each button starts 2 pixels left of the previous one's right edge. For a width of 33, the
    ' lefts are 0, 31 and 62.
    NButton2.Left = NButton1.Width - 2
    NButton2.Height = Me.Height

    NButton3.Width = NButton1.Width
    NButton3.Top = 0
    NButton3.Left = NButton1.Width + NButton2.Width - (2 * 2)
    NButton3.Height = Me.Height
  End Sub
End Class
