' Stand-in for the Infragistics WinForms suite (Infragistics.Win.UltraWinTree): a tree on the
' WinForms TreeView, written from the project's callers. Nodes are TreeNodes keyed by Key (the
' node's Name) with a check state; node columns are kept as plain values, the TreeView shows none.
Imports Infragistics.Win

Namespace Infragistics.Win.UltraWinTree

    Public Enum NodeStyle
        [Default] = 0
        CheckBox = 1
    End Enum

    Public Class UltraTreeNodeOverride
        Public Property NodeStyle As NodeStyle
    End Class

    Public Class UltraTreeNode
        Inherits TreeNode

        Public Sub New()
        End Sub
        Public Sub New(key As String, text As String)
            MyBase.New(text)
            Name = key
        End Sub

        Public Property Key As String
            Get
                Return Name
            End Get
            Set(value As String)
                Name = value
            End Set
        End Property

        Public Property CheckedState As CheckState
            Get
                Return If(Checked, CheckState.Checked, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                Checked = (value = CheckState.Checked)
            End Set
        End Property

        Public ReadOnly Property Override As New UltraTreeNodeOverride

        Public ReadOnly Property HasNodes As Boolean
            Get
                Return Nodes.Count > 0
            End Get
        End Property

        ''' <summary>Takes the node out of its tree.</summary>
        Public Sub Dispose()
            Remove()
        End Sub
    End Class

    Public Class UltraTreeNodeColumn
        Public Property Key As String = ""
        Public Property Text As String = ""
    End Class

    Public Class UltraTreeColumnSet
        Public ReadOnly Property Columns As New List(Of UltraTreeNodeColumn)
    End Class

    Public Class UltraTreeColumnSettings
        Public ReadOnly Property RootColumnSet As New UltraTreeColumnSet
    End Class

    ''' <summary>The selected nodes; the TreeView selects one node at most.</summary>
    Public Class SelectedNodesCollection
        Private ReadOnly _owner As UltraTree
        Friend Sub New(owner As UltraTree)
            _owner = owner
        End Sub
        Public Sub Clear()
            _owner.SelectedNode = Nothing
        End Sub
    End Class

    Public Class UltraTreeNodeColumnHeaderUIElement
        Inherits UIElement
        Public Sub New(parent As UIElement, column As UltraTreeNodeColumn)
            MyBase.New(parent)
            Me.Column = column
        End Sub
        Public ReadOnly Property Column As UltraTreeNodeColumn
    End Class

    ''' <summary>The tree's root element; the TreeView draws the tree.</summary>
    Public Class UltraTreeUIElement
        Inherits ControlUIElementBase
        Friend Sub New(owner As UltraTree)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class UltraTree
        Inherits TreeView

        Public Sub New()
            SelectedNodes = New SelectedNodesCollection(Me)
            ControlUIElement = New UltraTreeUIElement(Me)
        End Sub

        Public ReadOnly Property SelectedNodes As SelectedNodesCollection
        Public ReadOnly Property ControlUIElement As UltraTreeUIElement
        Public ReadOnly Property ColumnSettings As New UltraTreeColumnSettings

        Public Sub ResetActiveNode()
            SelectedNode = Nothing
        End Sub

        ''' <summary>The stand-in's settings are plain values with no defaults kept apart, and it
        ''' binds no data source: these two have nothing to reset.</summary>
        Public Sub ResetComponentSettings()
        End Sub
        Public Sub ResetDataSource()
        End Sub
    End Class

End Namespace
