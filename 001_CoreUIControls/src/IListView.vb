' Wraps the list view so its column header captions can be translated and its items filtered by
' keyword. Translate either loads or saves each header caption through TSaver, under keys built
' from the column key. OriginValues holds the first caption seen for each key, so later passes
' start from that text. In on-demand mode, a Ctrl+left click on a header opens frmTranslator for
' that one caption. The Search region hides items that lack any of the typed keywords, then shows
' or hides groups to match, while SearchInProgress stays raised.
Imports Core.UI.Controls.ICS
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinListView
Imports System.ComponentModel


Public Class IListView
    Inherits UltraWinListView.UltraListView
    Implements ITranslatable

#Region "Multilanguage support"

    ''' <summary>
    ''' When False, Translate and the on-demand header click do nothing. The constructor sets it to
    ''' True.
    ''' </summary>
    Public Property AutoTranslate As Boolean

    ''' <summary>
    ''' Maps "MainCol_" or "Col_" plus a column key to the caption first seen under that key.
    ''' Entries are only added, never replaced, so a translated caption never becomes the source
    ''' text.
    ''' </summary>
    Private OriginValues As SortedList(Of String, String)

    Public Sub New()
        AutoTranslate = True
        OriginValues = New SortedList(Of String, String)
    End Sub

    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        OriginValues.Clear()
    End Sub

    ''' <summary>
    ''' Skipped in the designer. The four display modes replace each caption with TSaver.LoadObject,
    ''' passing the cached original as the default. The write mode only passes the originals to
    ''' TSaver.SaveObject and leaves the captions unchanged.
    ''' </summary>
    Private Sub Translate() Implements ITranslatable.Translate

        Try
            If DesignMode Then Exit Sub
            If Not AutoTranslate Then Exit Sub
            Dim Key As String = ""
            Select Case TSaver.EnableTranslationMode
                Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                    'Main column
                    Key = "MainCol_" & MainColumn.Key
                    ' The cache is filled before the caption is overwritten. On a second Translate
                    ' the key already exists, so the stored original is used rather than the
                    ' translated text.
                    If Not OriginValues.ContainsKey(Key) Then OriginValues.Add(Key, MainColumn.Text)
                    MainColumn.Text = TSaver.LoadObject(Me, Key, OriginValues.Item(Key))
                    'Colums
                    For Each HCol As UltraListViewSubItemColumn In SubItemColumns
                        ' Sub-item columns use the "Col_" prefix, so a sub-item column whose key
                        ' matches the main column's key still gets its own cache entry.
                        Key = "Col_" & HCol.Key
                        If Not OriginValues.ContainsKey(Key) Then OriginValues.Add(Key, HCol.Text)
                        HCol.Text = TSaver.LoadObject(Me, Key, OriginValues.Item(Key))
                    Next
                Case TSaver.TranslatorMode._WriteUntranslated
                    Key = "MainCol_" & MainColumn.Key
                    If Not OriginValues.ContainsKey(Key) Then OriginValues.Add(Key, MainColumn.Text)
                    TSaver.SaveObject(Me, Key, OriginValues.Item(Key))
                    'Colums
                    For Each HCol As UltraListViewSubItemColumn In SubItemColumns
                        Key = "Col_" & HCol.Key
                        If Not OriginValues.ContainsKey(Key) Then OriginValues.Add(Key, HCol.Text)
                        TSaver.SaveObject(Me, Key, OriginValues.Item(Key))
                    Next
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Works only in on-demand mode, with AutoTranslate set, on a left click made while Ctrl alone
    ''' is held. The hit-tested element's parent must be a column header. frmTranslator receives the
    ''' header's current caption rather than the cached original.
    ''' </summary>
    Private Sub IListView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        If Not TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Exit Sub
        If AutoTranslate = False Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Windows.Forms.Keys.Control Then
            If Me.ControlUIElement.ElementFromPoint(e.Location) Is Nothing Then Exit Sub
            If Me.ControlUIElement.ElementFromPoint(e.Location).Parent Is Nothing Then Exit Sub
            If TypeOf Me.ControlUIElement.ElementFromPoint(e.Location).Parent Is UltraWinListView.UltraListViewColumnHeaderUIElement Then
                Dim HColUIE As UltraWinListView.UltraListViewColumnHeaderUIElement = CType(Me.ControlUIElement.ElementFromPoint(e.Location).Parent, UltraWinListView.UltraListViewColumnHeaderUIElement)
                ' Compares keys, so a sub-item column whose key matches the main column's key goes
                ' down the main-column branch.
                If HColUIE.Column.Key = Me.MainColumn.Key Then
                    Dim frmT As New frmTranslator(Me, "MainCol_" & HColUIE.Column.Key, HColUIE.Column.Text)
                    If frmT.ShowDialog = Windows.Forms.DialogResult.OK Then
                        HColUIE.Column.Text = TSaver.LoadObjectOnDemand(Me, "MainCol_" & HColUIE.Column.Key, HColUIE.Column.Text, TSaver.ActiveLanguage, True)
                        Me.Refresh()
                    End If
                    frmT.Dispose()
                Else
                    'Column
                    If HColUIE.Column.Key.Length = 0 Then
                        MsgBox("Column key not set. Column without key can't be translated.")
                        Exit Sub
                    End If
                    Dim frmT As New frmTranslator(Me, "Col_" & HColUIE.Column.Key, HColUIE.Column.Text)
                    If frmT.ShowDialog = Windows.Forms.DialogResult.OK Then
                        HColUIE.Column.Text = TSaver.LoadObjectOnDemand(Me, "Col_" & HColUIE.Column.Key, HColUIE.Column.Text, TSaver.ActiveLanguage, True)
                        Me.Refresh()
                    End If
                    frmT.Dispose()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Disabled controls get no mouse events in WinForms, so the control is forced enabled in
    ''' on-demand mode to keep the Ctrl+click reachable.
    ''' </summary>
    Private Sub Me_Layout(sender As Object, e As Windows.Forms.LayoutEventArgs) Handles Me.Layout
        If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then Me.Enabled = True
    End Sub

#End Region

#Region "Search"

    ''' <summary>
    ''' True only between the start of SearchText or ClearSearch and their Finally block. Code that
    ''' reacts to visibility or selection changes can read it to tell search-driven changes apart.
    ''' </summary>
    Private iSearchInProgress As Boolean = False
    Public ReadOnly Property SearchInProgress As Boolean
        Get
            Return iSearchInProgress
        End Get
    End Property

    ''' <summary>
    ''' All changes happen between BeginUpdate and EndUpdate. The Finally block resets the flag even
    ''' when an exception is rethrown.
    ''' </summary>
    Public Sub SearchText(ByVal Text As String, ByVal SelectFirstVisible As Boolean)
        iSearchInProgress = True
        Me.BeginUpdate()
        Try
            For Each LVItm As UltraListViewItem In Me.Items
                ' An empty search text makes every item visible.
                If Text.Length > 0 Then
                    Dim kw As List(Of String) = GetKeyWords(Text)
                    If ItemContainKeywords(LVItm, kw) Then
                        LVItm.Visible = True
                    Else
                        LVItm.Visible = False
                    End If
                Else
                    LVItm.Visible = True
                End If
            Next

            'Skupiny
            For Each LVG As UltraListViewGroup In Me.Groups
                ' A group is visible only if at least one of its items is visible, so a group with
                ' no items is always hidden.
                Dim bVisible As Boolean = False
                For Each LVGItm As UltraListViewItem In LVG.Items
                    If LVGItm.Visible = True Then
                        bVisible = True
                        Exit For
                    End If
                Next
                If bVisible Then
                    LVG.Visible = True
                Else
                    LVG.Visible = False

                End If

            Next

            ' Picks the first visible item in Items order and replaces the selection with it. If
            ' no item is visible, the selection is left unchanged.
            If SelectFirstVisible Then
                'Select first visible item
                For Each LVItm As UltraListViewItem In Me.Items
                    If LVItm.Visible Then
                        Me.SelectedItems.Clear()
                        Me.SelectedItems.Add(LVItm)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Me.EndUpdate()
            iSearchInProgress = False
        End Try
    End Sub

    ''' <summary>
    ''' Splits on single spaces, removes commas and periods, then trims and upper-cases each part.
    ''' Consecutive spaces yield an empty keyword, which every item contains.
    ''' </summary>
    Private Function GetKeyWords(ByVal Text As String) As List(Of String)
        Dim oParts As Array = Split(Text, " ")
        Dim ListOfKeyWords As New List(Of String)

        For Each vParts As String In oParts
            vParts = Replace(vParts, ",", "")
            vParts = Replace(vParts, ".", "")
            vParts = Trim(vParts)
            ListOfKeyWords.Add(vParts.ToUpper)
        Next

        Return ListOfKeyWords
    End Function

    ''' <summary>
    ''' Joins the item value and all sub-item values with spaces, cleaned the same way as the
    ''' keywords, then needs every keyword as a substring. Example: "1.5 red" gives "15" and "RED".
    ''' An item "Red box" with sub-item "1,5 kg" gives "RED BOX 15 KG", which contains both, so it
    ''' matches.
    ''' </summary>
    Private Function ItemContainKeywords(ByVal Item As UltraListViewItem, ByVal KeyWords As List(Of String)) As Boolean

        Dim LText As String = Trim(Replace(Replace(Item.Value, ",", ""), ".", "")).ToUpper
        For Each LVSubItm As UltraListViewSubItem In Item.SubItems
            Dim ColText As String = LVSubItm.Value
            ColText = Replace(ColText, ",", "")
            ColText = Replace(ColText, ".", "")
            ColText = Trim(ColText)
            LText = LText & " " & ColText.ToUpper
        Next

        For Each s As String In KeyWords
            If Not LText.Contains(s) Then Return False
        Next

        Return True

    End Function

    ''' <summary>
    ''' Shows every item and recomputes group visibility the same way SearchText does. Unlike
    ''' SearchText, it always moves the selection to the first visible item.
    ''' </summary>
    Public Sub ClearSearch()
        iSearchInProgress = True
        Me.BeginUpdate()
        Try
            For Each LVItm As UltraListViewItem In Me.Items
                LVItm.Visible = True
            Next
            'Skupiny
            For Each LVG As UltraListViewGroup In Me.Groups

                Dim bVisible As Boolean = False
                For Each LVGItm As UltraListViewItem In LVG.Items
                    If LVGItm.Visible = True Then
                        bVisible = True
                        Exit For
                    End If
                Next
                If bVisible Then
                    LVG.Visible = True
                Else
                    LVG.Visible = False

                End If

            Next

            'Move to first visible
            For Each LVItm As UltraListViewItem In Me.Items
                If LVItm.Visible Then
                    Me.SelectedItems.Clear()
                    Me.SelectedItems.Add(LVItm)
                    Exit For
                End If
            Next

        Catch ex As Exception
            Throw ex
        Finally
            Me.EndUpdate()
            iSearchInProgress = False
        End Try
    End Sub

#End Region

#Region "Move to next visible child or parent"

    ''' <summary>
    ''' Select previous visible item
    ''' </summary>
    Public Sub SelectPrevVisibleItem()
        ' When nothing is selected, both methods jump to the first visible item rather than
        ' stepping relative to a selection.
        If Me.SelectedItems.Count > 0 Then
            Me.PerformAction(UltraWinListView.UltraListViewAction.PrevVisibleItem)
        Else
            Me.PerformAction(UltraWinListView.UltraListViewAction.FirstVisibleItem)
        End If
    End Sub

    ''' <summary>
    ''' Next visible item
    ''' </summary>
    Public Sub SelectNextVisibleItem()
        If Me.SelectedItems.Count > 0 Then
            Me.PerformAction(UltraWinListView.UltraListViewAction.NextVisibleItem)
        Else
            Me.PerformAction(UltraWinListView.UltraListViewAction.FirstVisibleItem)
        End If
    End Sub

#End Region

End Class
