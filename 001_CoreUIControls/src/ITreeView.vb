' Extends the tree control so that its column headers and, if enabled, its node texts are shown in
' the active language. Translation runs on every Layout event through the ITranslatable.Translate
' handler, which walks the root columns and then recurses through the nodes. OriginValues, shared
' by both paths, keeps the first text seen for each key, so repeated passes always translate the
' original text and never an earlier translation. In on-demand mode, a Ctrl+left click on a column
' header opens a translator dialog for that one header. ClearNodes tears down the whole node tree
' and also runs when the control is disposed.
Imports System.ComponentModel
Imports System.Windows.Forms

''' <summary>
''' UltraTree with automatic translation of columns and node
''' </summary>
Public Class ITreeView
   Inherits Infragistics.Win.UltraWinTree.UltraTree
   Implements ITranslatable

   ''' <summary>
   ''' Columns are translated by default, while node texts must be switched on by setting
   ''' AutoTranslateItems.
   ''' </summary>
   Sub New()
      AutoTranslateItems = False
      AutoTranslateColumns = True

   End Sub

   Public Property AutoTranslateItems As Boolean
   Public Property AutoTranslateColumns As Boolean
   ''' <summary>
   ''' Maps "Col_"+column key or "treenode_"+node key to the text captured on the first pass. Nodes
   ''' that share a key anywhere in the tree share one entry, so they get the same original text.
   ''' </summary>
   Private OriginValues As New SortedList(Of String, String)

   ''' <summary>
   ''' Drops the cached originals and disposes every node when the control itself is disposed.
   ''' </summary>
   Private Sub Me_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
      OriginValues.Clear()
      ClearNodes()
   End Sub

   ''' <summary>
   ''' Any exception is swallowed, so a failed lookup leaves the texts unchanged and does not
   ''' interrupt layout.
   ''' </summary>
   Private Sub ITranslatable_Translate() Implements ITranslatable.Translate
      Try
         If Me.DesignMode = False Then
            If AutoTranslateItems Then
               For Each n As Infragistics.Win.UltraWinTree.UltraTreeNode In Me.Nodes
                  TranslateNode(n)
               Next
            End If
            If Me.DesignMode = False And AutoTranslateColumns Then
               Dim txt As String = ""
               ' The four display modes read the stored translation for each key.
               ' _WriteUntranslated instead saves the original text. Any other mode changes
               ' nothing.
               Select Case TSaver.EnableTranslationMode
                  Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
                     For Each c As Infragistics.Win.UltraWinTree.UltraTreeNodeColumn In Me.ColumnSettings.RootColumnSet.Columns
                        txt = "Col_" & c.Key
                        ' The original is added only when the key is missing, so column header
                        ' "Name" with key "Name" stays cached as "Name" even after it is shown
                        ' translated.
                        If OriginValues.ContainsKey(txt) = False Then OriginValues.Add(txt, c.Text)
                        c.Text = TSaver.LoadObject(Me, txt, OriginValues.Item(txt))
                     Next
                  Case TSaver.TranslatorMode._WriteUntranslated
                     For Each c As Infragistics.Win.UltraWinTree.UltraTreeNodeColumn In Me.ColumnSettings.RootColumnSet.Columns
                        txt = "Col_" & c.Key
                        If OriginValues.ContainsKey(txt) = False Then OriginValues.Add(txt, c.Text)
                        TSaver.SaveObject(Me, txt, OriginValues.Item(txt))
                     Next
               End Select
            End If
         End If
      Catch ex As Exception
      End Try
   End Sub
   ''' <summary>
   ''' Only column headers are handled here, and only in on-demand mode with AutoTranslateColumns
   ''' set and a Ctrl+left click.
   ''' </summary>
   Private Sub IListView_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
      If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
         If AutoTranslateColumns Then
            If e.Button = Windows.Forms.MouseButtons.Left And Control.ModifierKeys = Keys.Control Then
               If Me.ControlUIElement.ElementFromPoint(e.Location) IsNot Nothing Then
                  ' The point usually hits a child element inside the header, so the header is
                  ' found by checking the parent of the hit element.
                  If Me.ControlUIElement.ElementFromPoint(e.Location).Parent IsNot Nothing Then
                     If TypeOf (Me.ControlUIElement.ElementFromPoint(e.Location).Parent) Is Infragistics.Win.UltraWinTree.UltraTreeNodeColumnHeaderUIElement Then
                        Dim el As Infragistics.Win.UltraWinTree.UltraTreeNodeColumnHeaderUIElement
                        el = Me.ControlUIElement.ElementFromPoint(e.Location).Parent
                        ' A blank key would make the storage key just "Col_", which every keyless
                        ' column would share.
                        If el.Column.Key.Length = 0 Then
                           MsgBox("Column key not set. Column without key can't be translated.")
                           Exit Sub
                        End If
                        Dim frm As New frmTranslator(Me, "Col_" & el.Column.Key, el.Column.Text)
                        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                           ' After the dialog returns OK, the header is reloaded for the active
                           ' language so the edit shows at once.
                           el.Column.Text = TSaver.LoadObjectOnDemand(Me, "Col_" & el.Column.Key, el.Column.Text, TSaver.ActiveLanguage, True)
                           Me.Refresh()
                        End If
                        frm.Dispose()
                     End If
                  End If
               End If
            End If
         End If
      End If
   End Sub
   ''' <summary>
   ''' Recurses depth-first, so every descendant is handled in the same mode as its parent.
   ''' </summary>
   Private Sub TranslateNode(ByVal n As Infragistics.Win.UltraWinTree.UltraTreeNode)
      Dim sTextToTranslate As String
      Select Case TSaver.EnableTranslationMode
         Case TSaver.TranslatorMode._Translate, TSaver.TranslatorMode._ShowUntranslated, TSaver.TranslatorMode._ShowTranslated, TSaver.TranslatorMode._TranslateOnDemand
            sTextToTranslate = "treenode_" & n.Key
            If OriginValues.ContainsKey(sTextToTranslate) = False Then OriginValues.Add(sTextToTranslate, n.Text)
            n.Text = TSaver.LoadObject(Me, sTextToTranslate, OriginValues.Item(sTextToTranslate))
            For Each SubNode As Infragistics.Win.UltraWinTree.UltraTreeNode In n.Nodes
               TranslateNode(SubNode)
            Next
         Case TSaver.TranslatorMode._WriteUntranslated
            sTextToTranslate = "treenode_" & n.Key
            If OriginValues.ContainsKey(sTextToTranslate) = False Then OriginValues.Add(sTextToTranslate, n.Text)
            TSaver.SaveObject(Me, sTextToTranslate, OriginValues.Item(sTextToTranslate))
            For Each SubNode As Infragistics.Win.UltraWinTree.UltraTreeNode In n.Nodes
               TranslateNode(SubNode)
            Next
      End Select
   End Sub
#Region "Designer"
   Private Sub ITreeView_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
      ITranslatable_Translate()
   End Sub
   ''' <summary>
   ''' In on-demand mode the control is forced enabled, so Ctrl+clicks can reach the MouseDown
   ''' handler even on a disabled tree.
   ''' </summary>
   Private Sub Me_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout

      If TSaver.EnableTranslationMode = TSaver.TranslatorMode._TranslateOnDemand Then
         Me.Enabled = True
      End If
   End Sub
#End Region
#Region "Public functions"
   ''' <summary>
   ''' Builds a new list on every call. A top-level node is included only when it is checked and its
   ''' Override.NodeStyle is one of the three values tested. Nested nodes are tested by checked
   ''' state alone.
   ''' </summary>
   Public ReadOnly Property ChceckedNodes As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
      Get
         Dim SelectedItems As New List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
         For Each c As Infragistics.Win.UltraWinTree.UltraTreeNode In Me.Nodes
            If c.CheckedState = CheckState.Checked And (c.Override.NodeStyle = CType(1, Infragistics.Win.UltraWinTree.NodeStyle) Or c.Override.NodeStyle = CType(2, Infragistics.Win.UltraWinTree.NodeStyle) Or
                                                        c.Override.NodeStyle = CType(3, Infragistics.Win.UltraWinTree.NodeStyle)) Then
               SelectedItems.Add(c)
            End If
            If c.Nodes.Count > 0 Then GetSubNodes(SelectedItems, c)
         Next
         Return SelectedItems
      End Get
   End Property
   Private Sub GetSubNodes(ByVal Selections As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode), ByVal parent As Infragistics.Win.UltraWinTree.UltraTreeNode)
      For Each n As Infragistics.Win.UltraWinTree.UltraTreeNode In parent.Nodes
         If n.CheckedState = CheckState.Checked Then Selections.Add(n)
         If n.Nodes.Count > 0 Then GetSubNodes(Selections, n)
      Next
   End Sub
   ''' <summary>
   ''' Disposes every node in the tree, not only the root nodes, before the collection is emptied,
   ''' then forces a generation-1 garbage collection.
   ''' </summary>
   Public Sub ClearNodes()
      Me.SelectedNodes.Clear()
      Me.ChceckedNodes.Clear()
      Me.ResetComponentSettings()
      Me.ResetActiveNode()
      Me.ResetDataSource()
      Me.TopNode = Nothing
      ' The list is gathered before any disposal, so the loop never walks node collections that
      ' are being torn down.
      Dim allnode = AllNodes()
      For Each n As Infragistics.Win.UltraWinTree.UltraTreeNode In allnode
         n.Dispose()
      Next
      allnode.Clear()
      Me.Nodes.Clear()
      GC.Collect(1, GCCollectionMode.Forced)
   End Sub
   ''' <summary>
   ''' Pre-order traversal: for root A with children B (which holds D) and C, the result is A, B, D,
   ''' C.
   ''' </summary>
   Private Function AllNodes() As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
      Dim Selections As New List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
      For Each n As Infragistics.Win.UltraWinTree.UltraTreeNode In Me.Nodes
         Selections.Add(n)
         If n.HasNodes Then SubNodes(Selections, n)
      Next
      Return Selections
   End Function
   Private Sub SubNodes(ByRef Selections As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode), ByVal parent As Infragistics.Win.UltraWinTree.UltraTreeNode)
      For Each n As Infragistics.Win.UltraWinTree.UltraTreeNode In parent.Nodes
         Selections.Add(n)
         If n.HasNodes Then SubNodes(Selections, n)
      Next
   End Sub
#End Region
End Class
