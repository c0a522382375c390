' Shows a dialog for editing a list of toolbar entries that arrives and leaves as one delimited
' string. The constructor splits the input into rows of a DataTable, binds the table to the grid
' and styles the grid. Selecting a row loads its licence level into the option set, and changing
' the option set writes the matching label back into that row. The OK button rebuilds the string
' from the grid rows into retVal, which the caller reads through ReturnValue after the dialog
' closes.
Imports Infragistics.Win

Public Class IToolbarSet
    ''' <summary>
    ''' Starts as the input string, so cancelling leaves ReturnValue equal to what the caller passed
    ''' in.
    ''' </summary>
    Dim retVal As String = ""
    ''' <summary>
    ''' The grid's data source; its column order (key, caption, level, type) differs from the field
    ''' order inside each encoded entry.
    ''' </summary>
    Dim dt As New DataTable("myData")
    Public Sub New(InitVal As String)
        retVal = InitVal
        ' This call is required by the designer.
        InitializeComponent()
        dt.Columns.Add("ToolbaseKey")
        dt.Columns.Add("Caption")
        dt.Columns.Add("LicenceLevel")
        dt.Columns.Add("Type")

        ' Entries are separated by "│" and each entry's fields by ";" in the order
        ' key;level;type;caption, e.g. "File;1;Button;Open File".
        If InitVal.Length > 0 Then
            Dim parts = InitVal.Split("│"c)
            If parts.Count > 0 Then
                For Each partI In parts
                    ' Segments with no semicolon, such as an empty one, are skipped; a segment
                    ' that has a semicolon but fewer than four fields throws on part(3).
                    If partI.Contains(";") Then
                        Dim part = partI.Split(";"c)
                        Dim row As DataRow = dt.NewRow()
                        row("ToolbaseKey") = part(0)
                        row("Caption") = part(3)
                        row("Type") = part(2)
                        Dim vlist As New Infragistics.Win.ValueList
                        ' Val reads a leading number and gives 0 for text, so any value outside
                        ' the three named levels falls through to Independent.
                        Select Case CType(CInt(Val(part(1))), Licencing.LicenceLevels)
                            Case Licencing.LicenceLevels.Lite
                                row("LicenceLevel") = "Lite"
                            Case Licencing.LicenceLevels.Evoin
                                row("LicenceLevel") = "Evoin"
                            Case Licencing.LicenceLevels.Enterprise
                                row("LicenceLevel") = "Enterprise"
                            Case Else
                                row("LicenceLevel") = "Independent"
                        End Select
                        dt.Rows.Add(row)
                    End If
                Next
            End If
        End If

        ' The column indexes used below follow the DataTable's column order, so the headers read
        ' Key, Caption, Licence Level and Type.
        Grd.DisplayLayout.Bands(0).GroupHeadersVisible = False
        Grd.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Grd.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Grd.DisplayLayout.Override.AllowGroupBy = DefaultableBoolean.False
        Grd.DisplayLayout.Override.AllowGroupSwapping = Infragistics.Win.UltraWinGrid.AllowGroupSwapping.NotAllowed

        Grd.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Grd.DisplayLayout.Bands(0).Columns(0).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Grd.DisplayLayout.Bands(0).Columns(0).AllowGroupBy = DefaultableBoolean.False
        Grd.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Key"
        Grd.DisplayLayout.Bands(0).Columns(1).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Grd.DisplayLayout.Bands(0).Columns(1).AllowGroupBy = DefaultableBoolean.False
        Grd.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Caption"
        Grd.DisplayLayout.Bands(0).Columns(2).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Grd.DisplayLayout.Bands(0).Columns(2).AllowGroupBy = DefaultableBoolean.False
        Grd.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Licence Level"
        Grd.DisplayLayout.Bands(0).Columns(3).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Grd.DisplayLayout.Bands(0).Columns(3).AllowGroupBy = DefaultableBoolean.False
        Grd.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Type"

        Grd.DisplayLayout.Bands(0).Override.AllowGroupBy = DefaultableBoolean.False
        Grd.DisplayLayout.Bands(0).Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCells
        Grd.DisplayLayout.Bands(0).Override.GroupByRowExpansionStyle = Infragistics.Win.UltraWinGrid.GroupByRowExpansionStyle.Disabled
        Grd.DisplayLayout.Bands(0).Override.GroupByColumnsHidden = DefaultableBoolean.True
        Grd.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Grd.DisplayLayout.Override.GroupByColumnsHidden = DefaultableBoolean.True
        Grd.DisplayLayout.Bands(0).IndentationGroupByRow = 0

        Grd.DisplayLayout.Bands(0).GroupHeadersVisible = False
        Grd.DisplayLayout.Override.RowSelectorStyle = Infragistics.Win.HeaderStyle.Office2007
        Grd.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Grd.DisplayLayout.Bands(0).Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Grd.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Grd.Refresh()
        Grd.DataSource = dt
        ' Pre-selects the first row so the option set shows a level straight away; with no rows
        ' the level controls stay disabled.
        If Grd.Rows.Count > 0 Then
            Grd.Rows(0).Selected = True
            ' Setting UltraOptionSet1.Value here raises ValueChanged, which writes the same label
            ' back to the selected row.
            Select Case Grd.Selected.Rows(0).Cells("LicenceLevel").Value
                Case "Independent"
                    UltraOptionSet1.Value = -1
                Case "Lite"
                    UltraOptionSet1.Value = 1
                Case "Evoin"
                    UltraOptionSet1.Value = 2
                Case "Enterprise"
                    UltraOptionSet1.Value = 3
            End Select
            UltraGroupBox1.Enabled = True
        Else
            UltraGroupBox1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Holds the input string until OK is pressed, then the rebuilt list.
    ''' </summary>
    Public ReadOnly Property ReturnValue As String
        Get
            Return retVal
        End Get
    End Property

    Private Sub UltraButton1_Click(sender As Object, e As EventArgs) Handles UltraButton1.Click
        Dim retStr = ""
        ' Each row is written back as key;level;type;caption with "│" after it, e.g. two rows give
        ' "a;1;T;Cap│b;-1;U;D│" before trimming.
        If Grd.Rows.Count > 0 Then
            For x = 0 To Grd.Rows.Count - 1
                ' A label that matches none of the cases below is written out as level 0.
                Dim Level As Integer = 0
                Select Case Grd.Rows(x).Cells("LicenceLevel").Value
                    Case "Independent"
                        Level = -1
                    Case "Lite"
                        Level = 1
                    Case "Evoin"
                        Level = 2
                    Case "Enterprise"
                        Level = 5
                End Select
                retStr &= Grd.Rows(x).Cells("ToolbaseKey").Value & ";" & Level & ";" & Grd.Rows(x).Cells("Type").Value & ";" & Grd.Rows(x).Cells("Caption").Value & "│"
            Next
            ' Removes the final "│" so the output has separators only between entries; with no
            ' rows the result is an empty string.
            If retStr.Length > 0 Then retStr = retStr.Substring(0, retStr.Length - 1)
        End If

        retVal = retStr
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Leaves retVal untouched, so the caller gets back the original input.
    ''' </summary>
    Private Sub UltraButton2_Click(sender As Object, e As EventArgs) Handles UltraButton2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Grd_MouseClick(sender As Object, e As MouseEventArgs) Handles Grd.MouseClick
        ' The level controls are enabled only while a row is selected, so a click that selects no
        ' row turns them off.
        UltraGroupBox1.Enabled = False
        If Grd.Rows.Count > 0 Then
            If Grd.Selected.Rows.Count > 0 Then
                UltraGroupBox1.Enabled = True
                Select Case Grd.Selected.Rows(0).Cells("LicenceLevel").Value
                    Case "Independent"
                        UltraOptionSet1.Value = -1
                    Case "Lite"
                        UltraOptionSet1.Value = 1
                    Case "Evoin"
                        UltraOptionSet1.Value = 2
                    Case "Enterprise"
                        UltraOptionSet1.Value = 3
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the chosen level into the first selected row only; values outside -1 and 1 to 3 leave
    ''' the cell unchanged.
    ''' </summary>
    Private Sub UltraOptionSet1_ValueChanged(sender As Object, e As EventArgs) Handles UltraOptionSet1.ValueChanged
        If Grd.Rows.Count > 0 Then
            If Grd.Selected.Rows.Count > 0 Then
                Select Case UltraOptionSet1.Value
                    Case -1
                        Grd.Selected.Rows(0).Cells("LicenceLevel").Value = "Independent"
                    Case 1
                        Grd.Selected.Rows(0).Cells("LicenceLevel").Value = "Lite"
                    Case 2
                        Grd.Selected.Rows(0).Cells("LicenceLevel").Value = "Evoin"
                    Case 3
                        Grd.Selected.Rows(0).Cells("LicenceLevel").Value = "Enterprise"
                End Select
            End If
        End If
    End Sub

End Class
