' An options panel for an owning toolbox. It shows or hides a search panel and a date panel
' according to the owner's View flags, fills two check lists from the owner's text and date search
' columns, and writes the user's ticks back to those columns' Active flags. The search-method
' option set maps to the owner's SelectedSearchOptions. Layout is recomputed on construction,
' resize and visibility change, while options are loaded and translated only when the panel
' becomes visible. Save and Reset raise events for outside handlers, and Reset then reloads from
' the owner.
Imports Core.UI.Controls.Licencing

Public Class IFormMainBarToolboxOptions
    Inherits IUserControl
    Implements ITranslatable

    ''' <summary>
    ''' Set once by the constructor and cleared on dispose; SetLayout does nothing while it is
    ''' Nothing.
    ''' </summary>
    Private WithEvents Owner As IFormMainBarToolbox = Nothing
    ''' <summary>
    ''' InitializeComponent must run before SetLayout because SetLayout touches designer panels, and
    ''' Owner must be set first or SetLayout exits early. Translate here has an effect only if the
    ''' control is already visible.
    ''' </summary>
    Public Sub New(ByVal Owner As IFormMainBarToolbox)
        InitializeComponent()
        Me.Owner = Owner
        SetLayout()
        Translate()
    End Sub
    ''' <summary>
    ''' Drops the owner reference and empties the lists so the disposed control holds no items built
    ''' from owner data.
    ''' </summary>
    Private Sub Me_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Me.Owner = Nothing
        DestroyControls()
    End Sub
    Private Sub DestroyControls()
        Me.lstSearch.Items.Clear()
        Me.lstDate.Items.Clear()
        Me.cboLastPeriod.Items.Clear()
    End Sub
    Private Sub IFormMainBarToolboxOptions_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SetLayout()
    End Sub
    ''' <summary>
    ''' LoadOptions rebuilds list items with untranslated column Text, so Translate has to follow it
    ''' to replace those values.
    ''' </summary>
    Private Sub IFormMainBarToolboxOptions_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        SetLayout()
        If Me.Visible = True Then
            LoadOptions()
            Translate()
        End If
    End Sub
    Private Sub SetLayout()
        If Me.Owner Is Nothing Then Exit Sub
        ' The date-range panel appears only when both From and To are enabled, while pnDate below
        ' needs just one of them.
        If Me.Owner.ViewDateFrom = False Or Me.Owner.ViewDateTo = False Then
            pnDateRange.Visible = False
        Else
            pnDateRange.Visible = True
        End If
        ' PanelCount is 0 to 2, and the width is shared between visible panels. For example, Width
        ' 400 with two panels gives 400/2-2 = 198 each, and with one it gives 398. At zero the
        ' widths are left unchanged, so there is no division by zero.
        Dim PanelCount As Integer = 0
        If Me.Owner.ViewSearch = True Then
            Me.pnSearch.Visible = True
            PanelCount += 1
        Else
            Me.pnSearch.Visible = False
        End If

        If Me.Owner.ViewDateFrom = True Or Me.Owner.ViewDateTo = True Then
            Me.pnDate.Visible = True
            PanelCount += 1
        Else
            Me.pnDate.Visible = False
        End If
        If PanelCount > 0 Then
            Me.pnSearch.Width = CInt((Me.Width / PanelCount) - 2)
            Me.pnDate.Width = CInt((Me.Width / PanelCount) - 2)
        End If
        ' Panel3 is shown only when both the search and date panels are visible.
        If PanelCount < 2 Then
            Me.Panel3.Visible = False
        Else
            Me.Panel3.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Requires Owner to be set, since the With block dereferences it. The option set is checked by
    ''' item index 0 to 3, so those items must stay in StartWith, EndsWith, Contains, Exact order.
    ''' Any other value leaves the set as it was.
    ''' </summary>
    Private Sub LoadOptions()

        With Me.Owner
            Select Case .SelectedSearchOptions
                Case SearchOptions.StartWith
                    Me.optSearchMethod.Items(0).CheckState = CheckState.Checked
                Case SearchOptions.EndsWith
                    Me.optSearchMethod.Items(1).CheckState = CheckState.Checked
                Case SearchOptions.Contains
                    Me.optSearchMethod.Items(2).CheckState = CheckState.Checked
                Case SearchOptions.Exact
                    Me.optSearchMethod.Items(3).CheckState = CheckState.Checked

            End Select

            ' Lists are rebuilt from scratch on each load. Key identifies the column for
            ' write-back, and Tag keeps the column object so Translate can reread its Text.
            Me.lstSearch.Items.Clear()
            Me.lstSearch.ViewSettingsDetails.ImageSize = System.Drawing.Size.Empty
            Me.lstSearch.ViewSettingsList.ImageSize = System.Drawing.Size.Empty
            Dim iItem As Infragistics.Win.UltraWinListView.UltraListViewItem
            For Each column As IFormMainBarToolbox.SearchColumn In Owner.SearchColumnsText
                iItem = Me.lstSearch.Items.Add(column.Key)
                iItem.Value = column.Text
                iItem.Tag = column
                iItem.CheckState = CType(IIf(column.Active = True, CheckState.Checked, CheckState.Unchecked), CheckState)
            Next

            Me.lstDate.Items.Clear()
            lstDate.ViewSettingsDetails.ImageSize = System.Drawing.Size.Empty
            lstDate.ViewSettingsList.ImageSize = System.Drawing.Size.Empty
            For Each column As IFormMainBarToolbox.SearchColumn In Owner.SearchColumnsDate
                iItem = Me.lstDate.Items.Add(column.Key)
                iItem.Value = column.Text
                iItem.Tag = column
                iItem.CheckState = CType(IIf(column.Active = True, CheckState.Checked, CheckState.Unchecked), CheckState)
            Next

        End With

    End Sub
    ''' <summary>
    ''' The checked item's DataValue is read as an Integer and cast to SearchOptions. If nothing is
    ''' checked, the owner's DefaultSearchOptions is stored instead.
    ''' </summary>
    Private Sub UltraOptionSet1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearchMethod.ValueChanged
        Owner.SelectedSearchOptions = SearchOptions.StartWith
        If Not Me.optSearchMethod.CheckedItem Is Nothing Then
            Owner.SelectedSearchOptions = CType(CType(Me.optSearchMethod.CheckedItem.DataValue, Integer), SearchOptions)
        Else
            Owner.SelectedSearchOptions = Owner.DefaultSearchOptions
        End If
    End Sub
    Private Sub lstSearch_ItemCheckStateChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinListView.ItemCheckStateChangedEventArgs) Handles lstSearch.ItemCheckStateChanged
        ' Changes are written back only while visible. Each change resyncs every item by matching
        ' Key, so every column sharing a key gets that item's state.
        If Me.Visible Then
            For Each xItem As Infragistics.Win.UltraWinListView.UltraListViewItem In lstSearch.Items
                For Each column As IFormMainBarToolbox.SearchColumn In Owner.SearchColumnsText
                    If column.Key = xItem.Key Then
                        column.Active = CBool(IIf(xItem.CheckState = CheckState.Checked, True, False))
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same write-back as the text list, against the owner's date columns.
    ''' </summary>
    Private Sub lstDate_ItemCheckStateChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinListView.ItemCheckStateChangedEventArgs) Handles lstDate.ItemCheckStateChanged
        If Me.Visible Then
            For Each xItem As Infragistics.Win.UltraWinListView.UltraListViewItem In lstDate.Items
                For Each column As IFormMainBarToolbox.SearchColumn In Owner.SearchColumnsDate
                    If column.Key = xItem.Key Then
                        column.Active = CBool(IIf(xItem.CheckState = CheckState.Checked, True, False))
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Runs only while visible. Errors are shown in a message box rather than thrown, and Finally
    ''' ends the list updates so they redraw even after an error.
    ''' </summary>
    Public Sub Translate() Implements ITranslatable.Translate
        Try
            If Me.Visible = True Then
                Me.ILabel1.Text = TSaver.TranslateObject("Sloupce vyhledávání")
                Me.ILabel2.Text = TSaver.TranslateObject("Sloupce pro výběr data")

                For Each item As Infragistics.Win.ValueListItem In Me.optSearchMethod.Items
                    ' DataValue uses the same Integer-to-SearchOptions mapping as the option-set
                    ' handler.
                    Select Case CType(CType(item.DataValue, Integer), SearchOptions)
                        Case SearchOptions.StartWith
                            item.DisplayText = TSaver.TranslateObject("Začíná textem")
                        Case SearchOptions.EndsWith
                            item.DisplayText = TSaver.TranslateObject("Končí textem")
                        Case SearchOptions.Contains
                            item.DisplayText = TSaver.TranslateObject("Obsahuje text")
                        Case SearchOptions.Exact
                            item.DisplayText = TSaver.TranslateObject("Přesně se shoduje")
                    End Select
                Next

                Me.lstSearch.BeginUpdate()
                Me.lstDate.BeginUpdate()

                For Each xItem As Infragistics.Win.UltraWinListView.UltraListViewItem In Me.lstSearch.Items
                    If Not xItem.Tag Is Nothing Then
                        If TypeOf (xItem.Tag) Is IFormMainBarToolbox.SearchColumn Then
                            ' In the basic language the column's own Text is shown; in any other
                            ' language that Text is passed through the translator.
                            If TSaver.ActiveLanguage = TSaver.BasicLanguage Then
                                xItem.Value = CType(xItem.Tag, IFormMainBarToolbox.SearchColumn).Text
                            Else
                                xItem.Value = TSaver.TranslateObject(CType(xItem.Tag, IFormMainBarToolbox.SearchColumn).Text)
                            End If
                        End If
                    End If
                Next

                For Each xItem As Infragistics.Win.UltraWinListView.UltraListViewItem In Me.lstDate.Items
                    If Not xItem.Tag Is Nothing Then
                        If TypeOf (xItem.Tag) Is IFormMainBarToolbox.SearchColumn Then
                            If TSaver.ActiveLanguage = TSaver.BasicLanguage Then
                                xItem.Value = CType(xItem.Tag, IFormMainBarToolbox.SearchColumn).Text
                            Else
                                xItem.Value = TSaver.TranslateObject(CType(xItem.Tag, IFormMainBarToolbox.SearchColumn).Text)
                            End If
                        End If
                    End If
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Exclamation)
        Finally
            Me.lstSearch.EndUpdate()
            Me.lstDate.EndUpdate()
        End Try
    End Sub

    Private Sub lstDate_ItemActivated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinListView.ItemActivatedEventArgs)
    End Sub
    Private Sub lstSearch_ItemActivated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinListView.ItemActivatedEventArgs)
    End Sub
    Private Sub cboLastPeriod_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Raised with no arguments; what saving or resetting means is left to listeners.
    ''' </summary>
    Public Event ConfigurationSave()
    Public Event ConfigurationReset()

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        RaiseEvent ConfigurationSave()
    End Sub

    ''' <summary>
    ''' Listeners handle the reset before LoadOptions runs, so the lists show the owner's state as
    ''' they leave it.
    ''' </summary>
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        RaiseEvent ConfigurationReset()
        LoadOptions()
    End Sub
End Class
