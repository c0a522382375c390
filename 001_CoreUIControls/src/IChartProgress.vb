''' <summary>
''' Switches a fill-docked overlay between three states: UA1 running while loading, everything
''' hidden, or Panel1 shown with UA1 stopped when there is no data.
''' </summary>
Public Class IChartProgress
	Public Sub StartProgress()
		Me.Dock = DockStyle.Fill
		Me.UA1.Visible = True
		Me.UA1.Start()
		Me.Panel1.Visible = False
		Me.Visible = True
	End Sub

	Public Sub StopProgress()
		Me.Dock = DockStyle.Fill
		Me.UA1.Visible = False
		Me.UA1.Stop()
		Me.Panel1.Visible = False
		Me.Visible = False
	End Sub

	Public Sub ShowNoData()
		Me.Dock = DockStyle.Fill
		Me.Panel1.Visible = True
		Me.UA1.Visible = False
		' Stopped as well as hidden, so UA1 does not keep running after an earlier StartProgress.
		Me.UA1.Stop()
		Me.Visible = True
	End Sub

End Class
