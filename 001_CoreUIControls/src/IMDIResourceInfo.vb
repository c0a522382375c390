''' <summary>
''' Shows the process's live resource usage. On each timer tick it reads the current snapshot from
''' IMDIResourceProgress.Info, or a new ProcInfo when that is Nothing, and displays GDI objects,
''' user objects, handles and memory as a label plus a progress bar each. Each bar is coloured blue
''' up to 60 percent, gold above 60 up to 80, and crimson above 80. The constructor blanks all
''' labels and bars until the first tick fills them. A button forces a full garbage collection.
''' </summary>
Public Class IMDIResourceInfo


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        lblGDI.Text = ""
        lblUser.Text = ""
        lblHandles.Text = ""
        lblMemory.Text = ""

        UltraProgressBar1.Value = 0
        UltraProgressBar2.Value = 0
        UltraProgressBar3.Value = 0
        UltraProgressBar4.Value = 0
    End Sub

    Private Sub btnCollect_Click(sender As Object, e As EventArgs) Handles btnCollect.Click
        GC.Collect()
        ' Waiting lets objects queued for finalization run their finalizers before this handler
        ' returns.
        GC.WaitForPendingFinalizers()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        With If(IMDIResourceProgress.Info, New IMDIResourceProgress.ProcInfo)

            lblGDI.Text = .GDIObjects
            UltraProgressBar1.Value = .GDIObjectsPercentage
            ' For example, 60 stays blue, 61 turns gold and 81 turns crimson.
            If .GDIObjectsPercentage <= 60 Then
                UltraProgressBar1.FillAppearance.BackColor = Color.DeepSkyBlue
            ElseIf .GDIObjectsPercentage > 60 And .GDIObjectsPercentage <= 80 Then
                UltraProgressBar1.FillAppearance.BackColor = Color.Gold
            Else
                UltraProgressBar1.FillAppearance.BackColor = Color.Crimson
            End If

            lblUser.Text = .UserObjects
            UltraProgressBar2.Value = .UserObjectsPercentage
            If .UserObjectsPercentage <= 60 Then
                UltraProgressBar2.FillAppearance.BackColor = Color.DeepSkyBlue
            ElseIf .UserObjectsPercentage > 60 And .UserObjectsPercentage <= 80 Then
                UltraProgressBar2.FillAppearance.BackColor = Color.Gold
            Else
                UltraProgressBar2.FillAppearance.BackColor = Color.Crimson
            End If

            lblHandles.Text = .HandleCount
            UltraProgressBar3.Value = .HandleCountPercentage
            If .HandleCountPercentage <= 60 Then
                UltraProgressBar3.FillAppearance.BackColor = Color.DeepSkyBlue
            ElseIf .HandleCountPercentage > 60 And .HandleCountPercentage <= 80 Then
                UltraProgressBar3.FillAppearance.BackColor = Color.Gold
            Else
                UltraProgressBar3.FillAppearance.BackColor = Color.Crimson
            End If

            lblMemory.Text = Format(.MemorySizeMB, "# ###0.00") & " MB"
            ' CInt rounds the percentage for the bar's integer Value, but the colour test uses the
            ' unrounded figure, so 60.4 shows as 60 on a gold bar.
            UltraProgressBar4.Value = CInt(.MemorySizeMBPercentage)
            If .MemorySizeMBPercentage <= 60 Then
                UltraProgressBar4.FillAppearance.BackColor = Color.DeepSkyBlue
            ElseIf .MemorySizeMBPercentage > 60 And .MemorySizeMBPercentage <= 80 Then
                UltraProgressBar4.FillAppearance.BackColor = Color.Gold
            Else
                UltraProgressBar4.FillAppearance.BackColor = Color.Crimson
            End If

        End With

    End Sub
End Class
