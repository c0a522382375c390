' Lets the user edit the translations of one property of a control, for every supported language
' except the basic one. The constructor stores the control, the property key and the original
' text. Nacist then builds a DataTable with one row per other language, fills each row through
' TSaver.LoadObjectOnDemand and binds the table to the grid. When the form closes with OK,
' FormClosing calls Ulozit, which saves the original text under the basic language and then each
' grid row under its own LangID. If saving fails, Ulozit sets DialogResult to None, which tells
' FormClosing to cancel the close.
Imports Core.UI.Culture
Imports Infragistics.Win.UltraWinGrid

Public Class frmTranslator
    Private iObject As Control = Nothing
    Private iPropertyKey As String = ""
    Private iOriginalText As String = ""
    Sub New(ByVal Obj As Control, ByVal PropertyKey As String, ByVal OriginalText As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.iObject = Obj
        Me.iPropertyKey = PropertyKey
        Me.iOriginalText = OriginalText
        ' The caption is the basic language's enum name in parentheses followed by the original
        ' text, so the user sees which source text is being translated.
        MyBase.Text = "(" & TSaver.BasicLanguage.ToString & ") " & Me.iOriginalText
        Nacist()
    End Sub
    Private Sub Nacist()
        Dim dt As DataTable
        Dim row As DataRow
        Try
            dt = New DataTable
            dt.Columns.Add("LangID", GetType(Integer))
            dt.Columns.Add("LangName", GetType(String))
            dt.Columns.Add("Text", GetType(String))
            For Each iLang As Languages In Global.Core.UI.Culture.UI.SupportedLanguages
                ' The basic language gets no row because its text is the original text, which
                ' Ulozit saves separately.
                If TSaver.BasicLanguage <> iLang Then
                    row = dt.Rows.Add()
                    row.Item("LangID") = iLang
                    row.Item("LangName") = iLang.ToString
                    row.Item("Text") = TSaver.LoadObjectOnDemand(Me.iObject, Me.iPropertyKey, Me.iOriginalText, iLang, False)
                End If
            Next
            ' The table is bound only after every row is filled, so an exception while loading
            ' leaves the grid unbound.
            Me.IxleZaGrid1.DataSource = dt
            Me.IxleZaGrid1.DataBind()
            Me.IxleZaGrid1.Refresh()

        Catch ex As Exception
            ' Load errors are shown in a message box and not rethrown, so the form still opens,
            ' with an empty grid.
            MsgBox(ex.ToString)
        Finally

        End Try

    End Sub
    Private Sub Ulozit()
        Try
            ' The original text is saved under the basic language before any grid row, so a later
            ' failure still leaves it stored.
            TSaver.SaveObjectOnDemand(Me.iObject, Me.iPropertyKey, Me.iOriginalText, TSaver.BasicLanguage)
            Dim enumRow As UltraGridRow
            ' The rows are walked in grid order, and each Text cell is cast back to String and
            ' each LangID back to Languages. Rows saved before an exception stay saved.
            Dim row As RowEnumerator = Me.IxleZaGrid1.Rows.GetEnumerator
            While row.MoveNext
                enumRow = row.Current
                TSaver.SaveObjectOnDemand(Me.iObject, Me.iPropertyKey, CType(enumRow.Cells.Item("Text").Value, String), CType(enumRow.Cells.Item("LangID").Value, Languages))
            End While
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' None is the signal FormClosing checks to keep the dialog open, so the user's edits
            ' are not lost.
            Me.DialogResult = DialogResult.None
        End Try
    End Sub

    Private Sub IxleZaGrid1_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles IxleZaGrid1.CellChange
        ' Commits each cell change to its row at once, so Ulozit reads current values even if the
        ' editor was never left.
        e.Cell.Row.Update()
    End Sub
    Private Sub IxleZaGrid1_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles IxleZaGrid1.InitializeLayout
        With e.Layout
            .AutoFitStyle = AutoFitStyle.ResizeAllColumns
            .Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
            .Override.HeaderClickAction = HeaderClickAction.Select
            .Override.CellClickAction = CellClickAction.Edit
            .Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
            .Override.ActiveCellBorderThickness = 2
            .Override.ActiveCellAppearance.BorderColor = Color.RoyalBlue
            With .Bands.Item(0)
                ' Shown for Text cells that hold no value, such as languages with no saved
                ' translation.
                .Columns("Text").NullText = "(not translated)"
                .ColHeaderLines = 1
                .HeaderVisible = False


                With .Columns("LangID")
                    ' LangID stays in the band although it is hidden, because Ulozit reads it to
                    ' know which language to save each row under.
                    .Hidden = True
                End With
                With .Columns("LangName")
                    ' Language names are read-only, so only the Text column can be edited.
                    .CellActivation = Activation.NoEdit
                    .CellAppearance.BackColor = Color.WhiteSmoke
                    .CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .CellAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
                    .CellAppearance.ForeColorDisabled = Color.Black
                    .Header.Caption = "Lang"
                    .Width = 95
                    .MinWidth = 95
                    .MaxWidth = 95
                    .AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
                End With
                With .Columns("Text")
                    ' A cleared cell is stored as an empty string rather than as a null value, so
                    ' the String cast in Ulozit gets text.
                    .Nullable = Infragistics.Win.UltraWinGrid.Nullable.EmptyString
                    .CellActivation = Activation.AllowEdit
                    .CellAppearance.BackColor = Color.White
                    .CellAppearance.TextHAlign = Infragistics.Win.HAlign.Left
                    .CellAppearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
                    .Header.Caption = "Text"
                    .ButtonDisplayStyle = ButtonDisplayStyle.Always
                    .Width = 500
                End With

            End With

        End With

    End Sub
    Private Sub grd_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles IxleZaGrid1.KeyDown
        ' Up, Down and Return leave edit mode, move one cell vertically and enter edit mode again,
        ' so the user can type through the languages. Setting e.Handled stops the grid's own
        ' handling of these keys.
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Up
                Me.IxleZaGrid1.PerformAction(UltraGridAction.ExitEditMode)
                Me.IxleZaGrid1.PerformAction(UltraGridAction.AboveCell)
                e.Handled = True
                Me.IxleZaGrid1.PerformAction(UltraGridAction.EnterEditMode)
            Case System.Windows.Forms.Keys.Down
                Me.IxleZaGrid1.PerformAction(UltraGridAction.ExitEditMode)
                Me.IxleZaGrid1.PerformAction(UltraGridAction.BelowCell)
                e.Handled = True
                Me.IxleZaGrid1.PerformAction(UltraGridAction.EnterEditMode)
            Case System.Windows.Forms.Keys.Return
                Me.IxleZaGrid1.PerformAction(UltraGridAction.ExitEditMode)
                Me.IxleZaGrid1.PerformAction(UltraGridAction.BelowCell)
                e.Handled = True
                Me.IxleZaGrid1.PerformAction(UltraGridAction.EnterEditMode)
        End Select
    End Sub
    Private Sub IxleZaGrid1_InitializeRow(sender As Object, e As InitializeRowEventArgs) Handles IxleZaGrid1.InitializeRow

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Close raises FormClosing, which does the saving, because DialogResult is OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' With Cancel, FormClosing skips Ulozit and no edits are saved.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ITextBoxTranslatable_EditForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then
            Ulozit()
            ' Ulozit sets DialogResult to None on failure, so the close is cancelled.
            If Me.DialogResult = DialogResult.None Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub IFormButtonSilver1_Click(sender As Object, e As EventArgs) Handles IFormButtonSilver1.Click

    End Sub
End Class
