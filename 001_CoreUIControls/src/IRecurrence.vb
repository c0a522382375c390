''' <summary>
''' Selects the tab in UltraTabControl1 whose key matches the key of the switch raising OnSwitch.
''' </summary>
Public Class IRecurrence

    Private Sub IFormButtonSwitch1_Click(sender As Object, e As EventArgs) Handles IFormButtonSwitch1.Click

    End Sub

    Private Sub IFormButtonSwitch1_OnSwitch(s As Core.UI.Controls.Switch) _
        Handles IFormButtonSwitch1.OnSwitch
        ' The switch's Key must equal an existing tab key for this lookup to find a tab.
        Me.UltraTabControl1.Tabs.Item(s.Key).Selected = True
    End Sub
End Class
