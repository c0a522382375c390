' Hosts custom item controls in an auto-scrolling panel, with a vertical scroll bar docked along
' the right edge. Items derive from an abstract base that carries an integer ID, and the grid uses
' that ID to look items up and to prune them against a list of IDs to keep. One concrete item has
' a fixed height and paints a customer name centred near its top.
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinScrollBar

Public Class IGridCustom
    Inherits Control

    Private WithEvents Content As Panel
    Private WithEvents ScrollBar As UltraScrollBar

    ''' <summary>
    ''' Disposes the two child controls that the constructor creates.
    ''' </summary>
    Private Sub Me_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Content.Dispose()
        ScrollBar.Dispose()
    End Sub

    Public Sub New()
        Content = New Panel
        ScrollBar = New UltraScrollBar
        With Content
            .AutoScroll = True
            .Dock = DockStyle.Fill
        End With
        Me.Controls.Add(Content)

        With ScrollBar
            .Dock = DockStyle.Right
            .Orientation = System.Windows.Forms.Orientation.Vertical
        End With
        ' The scroll bar is added after the Fill panel, so it is docked first and takes the right
        ' edge, and the panel fills the remaining width.
        Me.Controls.Add(ScrollBar)
    End Sub

    Public Function ItemExists(ID As Integer) As Boolean
        ' Every child of Content must be an IGridCustomItem, because the loop casts each child to
        ' that type.
        For Each item As IGridCustomItem In Content.Controls
            If item.ID = ID Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' The array overload adds the items as given, without the duplicate check or Top docking of
    ''' the single overload, and always returns True.
    ''' </summary>
    Public Function ItemAdd(Items() As IGridCustomItem) As Boolean
        Content.Controls.AddRange(Items)
        Return True
    End Function
    Public Function ItemAdd(Item As IGridCustomItem) As Boolean
        ' Only the same instance counts as a duplicate; a different item with an existing ID is
        ' still added.
        If Content.Controls.Contains(Item) Then
            Return False
        End If

        ' Top docking stretches each item to the panel width and stacks items vertically.
        Item.Dock = DockStyle.Top
        Content.Controls.Add(Item)
        Return True
    End Function

    Public Function ItemsRemoveByCompare(ValidIDs As List(Of Integer)) As Integer
        ' Layout is suspended across all removals and resumed with a forced layout once at the
        ' end.
        SuspendLayout()
        Dim DeleteCount As Integer = 0
' Removing a child during For Each would break the enumeration, so the loop restarts after each
' removal. For IDs 1,2,3 with ValidIDs {2}, it removes 1, restarts, keeps 2, removes 3, restarts
' and returns 2.
SearchAgain:
        For Each item As IGridCustomItem In Content.Controls
            If Not ValidIDs.Contains(item.ID) Then
                Content.Controls.Remove(item)
                ' Removed items are disposed here, so callers must not reuse them.
                item.Dispose()
                DeleteCount += 1
                GoTo SearchAgain
            End If
        Next
        ResumeLayout(True)
        Return DeleteCount
    End Function

End Class

Public MustInherit Class IGridCustomItem
    Inherits Control

    Public Sub New(ID As Integer)
        iID = ID
    End Sub

    Private iID As Integer = -1
    ''' <summary>
    ''' Returns the stored integer boxed as Object; the -1 initializer is replaced by the
    ''' constructor argument.
    ''' </summary>
    Public ReadOnly Property ID As Object
        Get
            Return iID
        End Get
    End Property

End Class
Public Class IGCI_CustomerConnected
    Inherits IGridCustomItem

    Public Sub New(ID As Integer, CustomerName As String, IPAddress As String)
        MyBase.New(ID)
        _CustomerName = CustomerName
        _IPAddress = IPAddress


        SetLayout()
    End Sub

    Private Sub SetLayout()
        Me.Height = 120
    End Sub

    Private Sub IGCI_CustomerConnected_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        e.Graphics.TextRenderingHint = Settings.TextRendering
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

        Dim TextColor As Color = Color.Black

        ' The name band is inset 5 pixels and is 18 high, so a width of 200 gives the rectangle
        ' (5,5,190,18).
        Dim CustomerBounds As Rectangle = New Rectangle(5, 5, Me.Width - 10, 18)
        ' A new font is built on each paint and disposed by Using.
        Using Font = GetFont()
            TextRenderer.DrawText(e.Graphics, Me.CustomerName, Font, CustomerBounds, TextColor, GetFlags)
        End Using
    End Sub

    Private Function GetFlags() As TextFormatFlags
        ' Text is centred both ways, and long names are cut with an ellipsis.
        Dim Flags As TextFormatFlags =
            TextFormatFlags.HorizontalCenter Or
            TextFormatFlags.VerticalCenter Or
            TextFormatFlags.WordEllipsis
        Return Flags
    End Function
    Private Function GetFont() As Font
        Dim S = FontStyle.Regular
        Dim F As New Font("Calibri", 12, S, GraphicsUnit.Point)
        Return F
    End Function

    ''' <summary>
    ''' The defaults are replaced by the constructor through the backing fields.
    ''' </summary>
    Public ReadOnly Property CustomerName As String = "(no customer name)"
    Public ReadOnly Property IPAddress As String = "(no IP address)"
End Class
