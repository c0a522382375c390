' For each visible summary column in the grid's first band, this dialog lists the total of that
' column over the currently selected rows. It then adds a gray final row with the number of
' selected rows. The list is filled once, in the constructor. Escape, Enter or Space closes the
' dialog.
Imports Infragistics.Win.UltraWinListView
Imports Infragistics.Win.UltraWinGrid
Imports Core.UI.Controls.TSaver

Public Class IxlezaGridSummary
    Private Sub IxlezaGridSummary_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.Enter Then Me.Close()
        If e.KeyCode = Keys.Space Then Me.Close()
    End Sub

    Private Sub IxlezaGridSummary_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Sub New(grd As IGrid)
        MyBase.New()

        ' Toto volání je vyžadováno návrhářem.
        InitializeComponent()

        ' Any exception shows an error box titled with the form's text, and the list stays as far
        ' as it got.
        Try
            ' Přidejte libovolný kód inicializace po volání funkce InitializeComponent().
            lstSummary.Items.Clear()

            For Each row As SummarySettings In grd.DisplayLayout.Bands(0).Summaries
                If row.SourceColumn.Hidden = True Then
                Else
                    Dim item As New UltraListViewItem(row.SourceColumn.Key)
                    lstSummary.Items.Add(item)


                    ' Line breaks in the caption become spaces, so a CR-LF pair ends up as two
                    ' spaces.
                    item.Value = Replace(Replace(Replace(row.SourceColumn.Header.Caption, vbLf, " "), vbCr, " "), vbCrLf, " ")
                    Dim iSumma As Double = 0
                    For Each rowSel As UltraGridRow In grd.Selected.Rows
                        ' DBNull cells are skipped, so a column with only nulls sums to 0.
                        If IsDBNull(rowSel.Cells(row.SourceColumn.Key).Value) Then
                        Else
                            iSumma = iSumma + rowSel.Cells(row.SourceColumn.Key).Value
                        End If
                    Next
                    ' The total uses the column's own format string.
                    item.SubItems("Hodnota").Value = Format(iSumma, row.SourceColumn.Format)
                End If
            Next

            Dim ufinalItem As New UltraListViewItem("FINAL_ITEMS_COUNT")
            lstSummary.Items.Add(ufinalItem)
            ufinalItem.Value = TranslateObject("Celkem záznamy")
            ufinalItem.SubItems("Hodnota").Value = Format(grd.Selected.Rows.Count, "")
            ufinalItem.Appearance.ForeColor = Color.Gray
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class
