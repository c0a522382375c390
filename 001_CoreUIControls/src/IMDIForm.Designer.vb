Partial Class IMDIForm

  Private Sub InitializeComponent()
    SuspendLayout()
    ClientSize = Screen.FromPoint(Location).WorkingArea.Size
    Name = "IMDIForm"
    ResumeLayout(False)

  End Sub

End Class
