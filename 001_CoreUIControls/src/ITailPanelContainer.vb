' Holds a child panel that covers a block of Columns by Rows tiles on an owning ITilePanel,
' starting at the tile numbered StartTileIndex. The user can drag it with the left mouse button
' onto another start tile where the whole span is free. Each change of Columns, Rows or
' StartTileIndex is passed to the owner through RefreshContianers, so the owner must be set,
' directly or by the three-argument constructor, before these values take effect. Many inherited
' Panel properties are shadowed so they stay out of the property grid and out of designer code,
' and some setters pin a fixed value. Alongside sit a modal editor that opens ITilePanelEditor and
' registers added or removed components with the design container, a converter that shows a
' container list as a short summary, and a designer that locks selection and trims the property
' list.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
''' <summary>
''' The designer attribute binds the control to ITailPanelContainerDesigner below, so in the forms
''' designer it accepts child controls and shows no move or resize handles.
''' </summary>
<Designer(GetType(ITailPanelContainerDesigner))>
 Public Class ITailPanelContainer
    Inherits Panel

    ''' <summary>
    ''' The tile grid this container sits on. While it is Nothing, the Columns, Rows and
    ''' StartTileIndex setters store their value without refreshing anything. MouseMove and
    ''' CoveredTails need it set, because both index Owner.Tiles directly.
    ''' </summary>
    Private iOwner As ITilePanel = Nothing
    ''' <summary>
    ''' Span width and height in tiles. Both start at 1, so a new container covers a single tile.
    ''' </summary>
    Private iColumns As Integer = 1
    Private iRows As Integer = 1
    ''' <summary>
    ''' Backs StartTileIndex: the index into Owner.Tiles of the tile with the lowest column and row
    ''' of the span, since CoveredTails only adds positive offsets to it. Defaults to 1.
    ''' </summary>
    Private iPosition As Integer = 1

#Region "Layout"
    ''' <summary>
    ''' The press point in the container's own client coordinates. MouseMove measures the whole drag
    ''' from this point, and only MouseDown updates it.
    ''' </summary>
    Private LastMousePosition As Point = New Point(0, 0)
    Private LastControlPosition As Point = New Point(0, 0)
#End Region


    ''' <summary>
    ''' The parameterless form leaves Owner as Nothing, so no refresh happens until the owner is
    ''' assigned. The forms designer creates components through this form.
    ''' </summary>
    Sub New()

        ' Double buffering is switched on in both constructors to cut flicker while the container
        ' is repainted.
        DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' Owner is assigned before Columns and Rows, so both setters already see the owner and each
    ''' one calls RefreshContianers. StartTileIndex keeps its default of 1.
    ''' </summary>
    Sub New(Owner As ITilePanel, Columns As Integer, Rows As Integer)

        DoubleBuffered = True
        Me.Owner = Owner
        Me.Columns = Columns
        Me.Rows = Rows
    End Sub
#Region "Design"
    ''' <summary>
    ''' Content visibility makes the designer write out the child controls placed inside the
    ''' container rather than the collection reference. The property itself only forwards to the
    ''' base collection.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public Shadows ReadOnly Property Controls As Control.ControlCollection
        Get
            Return MyBase.Controls
        End Get
    End Property

    ''' <summary>
    ''' Hidden from the grid but still serialized, so designer code restores the link to the owning
    ''' tile panel.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Owner As ITilePanel
        Get
            Return iOwner
        End Get
        Set(value As ITilePanel)
            iOwner = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the width refreshes the owner at once. No range check is made, so a width that runs
    ''' past the grid edge is stored as given.
    ''' </summary>
    <Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Columns As Integer
        Get
            Return iColumns
        End Get
        Set(value As Integer)
            iColumns = value
            If iOwner IsNot Nothing Then
                If iOwner IsNot Nothing Then
                    iOwner.RefreshContianers()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as Columns: the height is stored unchecked and the owner is refreshed when
    ''' present.
    ''' </summary>
    <Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property Rows As Integer
        Get
            Return iRows
        End Get
        Set(value As Integer)
            iRows = value
            If iOwner IsNot Nothing Then
                iOwner.RefreshContianers()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Moving the start tile triggers the same owner refresh. MouseMove assigns it only after
    ''' checking that the whole span is free.
    ''' </summary>
    <Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property StartTileIndex As Integer
        Get
            Return iPosition
        End Get
        Set(value As Integer)
            iPosition = value
            If iOwner IsNot Nothing Then
                iOwner.RefreshContianers()
            End If
        End Set
    End Property
    ''' <summary>
    ''' A left-button drag picks a new start tile. The pointer's offset from the press point is
    ''' added to the top-left corner of the current start tile, and the tile under the result
    ''' becomes the candidate. Example: press at (10,10), pointer now at (40,15), start tile
    ''' rectangle at (100,0). The delta is (30,5), so the points tried are (130,5), then (100,5),
    ''' then (130,0).
    ''' </summary>
    Private Sub IContainer_MouseMove(sender As Object, e As MouseEventArgs) Handles MyClass.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim MousePosition As Point = e.Location
            Dim MouseDelta As New Point(MousePosition.X - LastMousePosition.X, MousePosition.Y - LastMousePosition.Y)
            ' The diagonal target is tried first. The vertical-only and horizontal-only targets
            ' let the drag still slide along one axis when the diagonal point lands on no tile,
            ' for example past the grid's right edge.
            Dim TargetPoint1 As New Point(Owner.Tiles(StartTileIndex).Rectangle.X + MouseDelta.X, Owner.Tiles(StartTileIndex).Rectangle.Y + MouseDelta.Y)
            Dim TargetPoint2 As New Point(Owner.Tiles(StartTileIndex).Rectangle.X, Owner.Tiles(StartTileIndex).Rectangle.Y + MouseDelta.Y)
            Dim TargetPoint3 As New Point(Owner.Tiles(StartTileIndex).Rectangle.X + MouseDelta.X, Owner.Tiles(StartTileIndex).Rectangle.Y)
            Dim Tile As ITilePanel.Tile = Owner.TileFromPoint(TargetPoint1)
            ' The fallbacks run in a fixed order: vertical movement is preferred over horizontal
            ' movement when the diagonal point fails.
            If Tile Is Nothing Then
                Tile = Owner.TileFromPoint(TargetPoint2)
            End If
            If Tile Is Nothing Then
                Tile = Owner.TileFromPoint(TargetPoint3)
            End If

            If Tile IsNot Nothing Then
                ' The target must be free for this container and differ from the current start,
                ' and both Tile.NextInRow(Columns) and Tile.NextInColumn(Rows) must exist. And evaluates
                ' every operand, so both lookups run even when earlier tests fail.
                If Tile.IsAvailable(Me) And Tile.Index <> StartTileIndex And Tile.NextInRow(Columns) IsNot Nothing And Tile.NextInColumn(Rows) IsNot Nothing Then
                    ' The availability check of every tile of the span sits in a separate If, so it
                    ' runs only once both tiles are known to be non-Nothing.
                    If Tile.IsSpanAvailable(Columns, Rows, Me) Then
                        ' Assigning through the property already calls RefreshContianers when an
                        ' owner is set, so the next line refreshes the owner a second time on a
                        ' successful move.
                        StartTileIndex = Tile.Index
                        Owner.RefreshContianers()
                    End If
                End If
            Else
            End If

        End If
    End Sub
    ''' <summary>
    ''' Records the press point for any mouse button. Only left-button moves use it, and every later
    ''' MouseMove measures from this same point.
    ''' </summary>
    Private Sub IContainer_MouseDown(sender As Object, e As MouseEventArgs) Handles MyClass.MouseDown
        LastMousePosition = e.Location
        LastControlPosition = Me.Location
    End Sub

    ''' <summary>
    ''' Collects the index of every tile under the span. Columns form the outer loop and rows the
    ''' inner loop. Example: Columns 2, Rows 3, start tile at column 4, row 1 gives the tiles at
    ''' (4,1), (4,2), (4,3), (5,1), (5,2), (5,3), in that order. Columns or Rows of 0 gives an empty
    ''' list. The value is computed on each read, so it is neither shown nor serialized.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property CoveredTails() As List(Of Integer)
        Get
            Dim Result As New List(Of Integer)
            Dim FromTile As ITilePanel.Tile = Owner.Tiles(StartTileIndex)
            For j As Integer = 0 To Columns - 1
                For i As Integer = 0 To Rows - 1
                    Result.Add(Owner.TileFromCoordinates(FromTile.Column + j, FromTile.Row + i).Index)
                Next
            Next
            Return Result
        End Get
    End Property


    ''' <summary>
    ''' From here on, inherited properties are shadowed with Browsable(False) and Hidden
    ''' serialization, so they neither appear in the property grid nor get written to designer code.
    ''' Most simply forward to the base.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AccessibleDescription() As String
        Get
            Return MyBase.AccessibleDescription
        End Get
        Set(ByVal value As String)
            MyBase.AccessibleDescription = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AccessibleName() As String
        Get
            Return MyBase.AccessibleName
        End Get
        Set(ByVal value As String)
            MyBase.AccessibleName = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AccessibleRole() As AccessibleRole
        Get
            Return MyBase.AccessibleRole
        End Get
        Set(ByVal value As AccessibleRole)
            MyBase.AccessibleRole = value
        End Set
    End Property


    ''' <summary>
    ''' In design mode any assigned colour is replaced by a fixed semi-transparent grey (alpha 110,
    ''' red, green and blue 80). At run time the given colour is kept.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property BackColor() As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(ByVal value As Color)
            If Me.DesignMode Then
                MyBase.BackColor = Color.FromArgb(110, 80, 80, 80)
            Else
                MyBase.BackColor = value
            End If

        End Set
    End Property


    ''' <summary>
    ''' Every assignment through this property stores DockStyle.None, whatever value is passed.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Dock() As DockStyle
        Get
            Return MyBase.Dock
        End Get
        Set(ByVal value As DockStyle)
            MyBase.Dock = DockStyle.None
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Size() As Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As Size)
            MyBase.Size = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property MaximumSize() As Size
        Get
            Return MyBase.MaximumSize
        End Get
        Set(ByVal value As Size)
            MyBase.MaximumSize = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property MinimumSize() As Size
        Get
            Return MyBase.MinimumSize
        End Get
        Set(ByVal value As Size)
            MyBase.MinimumSize = value
        End Set
    End Property


    ''' <summary>
    ''' Every assignment through this property stores False, so the container's size is never
    ''' switched to automatic sizing this way.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AutoSize() As Boolean
        Get
            Return MyBase.AutoSize
        End Get
        Set(ByVal value As Boolean)
            MyBase.AutoSize = False
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property ImeMode() As ImeMode
        Get
            Return MyBase.ImeMode
        End Get
        Set(ByVal value As ImeMode)
            MyBase.ImeMode = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property BackgroundImageLayout() As ImageLayout
        Get
            Return MyBase.BackgroundImageLayout
        End Get
        Set(ByVal value As ImageLayout)
            MyBase.BackgroundImageLayout = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property ContextMenuStrip() As ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            MyBase.ContextMenuStrip = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property ForeColor() As Color
        Get
            Return MyBase.ForeColor
        End Get
        Set(ByVal value As Color)
            MyBase.ForeColor = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Tag() As Object
        Get
            Return MyBase.Tag
        End Get
        Set(ByVal value As Object)
            MyBase.Tag = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Margin() As Padding
        Get
            Return MyBase.Margin
        End Get
        Set(ByVal value As Padding)
            MyBase.Margin = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property BackgroundImage() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal value As Image)
            MyBase.BackgroundImage = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AutoScroll() As Boolean
        Get
            Return MyBase.AutoScroll
        End Get
        Set(ByVal value As Boolean)
            MyBase.AutoScroll = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AutoScrollMargin() As Size
        Get
            Return MyBase.AutoScrollMargin
        End Get
        Set(ByVal value As Size)
            MyBase.AutoScrollMargin = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AutoScrollMinSize() As Size
        Get
            Return MyBase.AutoScrollMinSize
        End Get
        Set(ByVal value As Size)
            MyBase.AutoScrollMinSize = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AllowDrop() As Boolean
        Get
            Return MyBase.AllowDrop
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowDrop = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property CausesValidation() As Boolean
        Get
            Return MyBase.CausesValidation
        End Get
        Set(ByVal value As Boolean)
            MyBase.CausesValidation = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property UseWaitCursor() As Boolean
        Get
            Return MyBase.UseWaitCursor
        End Get
        Set(ByVal value As Boolean)
            MyBase.UseWaitCursor = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Visible() As Boolean
        Get
            Return MyBase.Visible
        End Get
        Set(ByVal value As Boolean)
            MyBase.Visible = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property AutoSizeMode() As AutoSizeMode
        Get
            Return MyBase.AutoSizeMode
        End Get
        Set(ByVal value As AutoSizeMode)
            MyBase.AutoSizeMode = value
        End Set
    End Property


    ''' <summary>
    ''' Every assignment through this property stores BorderStyle.None.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property BorderStyle() As BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            MyBase.BorderStyle = BorderStyle.None
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Anchor() As AnchorStyles
        Get
            Return MyBase.Anchor
        End Get
        Set(ByVal value As AnchorStyles)
            MyBase.Anchor = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Cursor() As Cursor
        Get
            Return MyBase.Cursor
        End Get
        Set(ByVal value As Cursor)
            MyBase.Cursor = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Overloads Property Location() As Point
        Get
            Return MyBase.Location
        End Get
        Set(ByVal value As Point)
            MyBase.Location = value
        End Set
    End Property


    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property Padding() As Padding
        Get
            Return MyBase.Padding
        End Get
        Set(ByVal value As Padding)
            MyBase.Padding = value
        End Set
    End Property


    ''' <summary>
    ''' Every assignment through this property stores False, so setting it in code or the grid
    ''' cannot make the container a tab stop.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property TabStop() As Boolean
        Get
            Return MyBase.TabStop
        End Get
        Set(ByVal value As Boolean)
            MyBase.TabStop = False
        End Set
    End Property


    ''' <summary>
    ''' Every assignment through this property stores 0, ignoring the value given.
    ''' </summary>
    <Browsable(False)> <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Public Shadows Property TabIndex() As Integer
        Get
            Return MyBase.TabIndex
        End Get
        Set(ByVal value As Integer)
            MyBase.TabIndex = 0
        End Set
    End Property

#End Region

End Class

''' <summary>
''' A modal property editor. It opens ITilePanelEditor on the ITilePanel being edited and keeps the
''' designer's component container in step with the items the dialog adds or removes.
''' </summary>
Public Class ITailPanelContainerEditor
    Inherits UITypeEditor

    ''' <summary>
    ''' Raised through OnCollectionChanged only when the dialog closes with OK.
    ''' </summary>
    Public Event CollectionChanged(sender As Object, instance As Object, value As Object)

    ''' <summary>
    ''' Kept from the latest EditValue call, so ItemAdded and ItemRemoved, which run while the
    ''' dialog is open, can reach the design container.
    ''' </summary>
    Private _context As ITypeDescriptorContext
    Private edSvc As IWindowsFormsEditorService = Nothing

    Public Sub New()
    End Sub

    Public Overrides Function EditValue(context As ITypeDescriptorContext,
    provider As IServiceProvider, value As Object) As Object
        ' Without a context, an edited instance or a service provider, the value comes back
        ' untouched and no dialog appears.
        If context Is Nothing OrElse context.Instance Is Nothing OrElse provider Is Nothing Then
            Return value
        End If

        Dim oldValue As Object = value

        _context = context
        ' The editor service is only tested for presence. The dialog is then shown with its own
        ' ShowDialog, not through the service.
        edSvc = DirectCast(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)

        If edSvc IsNot Nothing Then
            ' The edited instance must be an ITilePanel; DirectCast throws InvalidCastException
            ' for any other type.
            Dim dlg As New ITilePanelEditor(DirectCast(context.Instance, ITilePanel))
            AddHandler dlg.ItemAdded, AddressOf ItemAdded
            AddHandler dlg.ItemRemoved, AddressOf ItemRemoved

            ' Notifies the designer's change service that the instance is about to change.
            ' OnComponentChanged follows only when the dialog returns OK.
            context.OnComponentChanging()

            If dlg.ShowDialog() = DialogResult.OK Then
                OnCollectionChanged(context.Instance, value)
                context.OnComponentChanged()
            End If

            dlg.Dispose()
        End If

        ' The original object is returned on every path, so the property grid never receives a
        ' replacement value.
        Return value
    End Function

    ''' <summary>
    ''' Modal, which gives the grid's ellipsis button, only when an instance is available. Otherwise
    ''' the base style applies.
    ''' </summary>
    Public Overloads Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
        If context IsNot Nothing AndAlso context.Instance IsNot Nothing Then
            Return UITypeEditorEditStyle.Modal
        End If
        Return MyBase.GetEditStyle(context)
    End Function

    ''' <summary>
    ''' Adds a component created in the dialog to the design container, which sites it for the
    ''' designer. Items that are not IComponent, or calls made without a stored context, are
    ''' ignored.
    ''' </summary>
    Private Sub ItemAdded(sender As Object, item As Object)
        If _context IsNot Nothing AndAlso _context.Container IsNot Nothing Then
            Dim comp As IComponent = TryCast(item, IComponent)
            If comp IsNot Nothing Then
                _context.Container.Add(comp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The mirror of ItemAdded: takes a removed component out of the design container and ignores
    ''' anything that is not an IComponent.
    ''' </summary>
    Private Sub ItemRemoved(sender As Object, item As Object)
        If _context IsNot Nothing AndAlso _context.Container IsNot Nothing Then
            Dim comp As IComponent = TryCast(item, IComponent)
            If comp IsNot Nothing Then
                _context.Container.Remove(comp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so a subclass can react to a confirmed edit before or instead of the event
    ''' being raised.
    ''' </summary>
    Protected Overridable Sub OnCollectionChanged(instance As Object, value As Object)
        RaiseEvent CollectionChanged(Me, instance, value)
    End Sub

End Class


''' <summary>
''' Turns a list of ITailPanelContainer into the short text the property grid shows in place of the
''' list itself.
''' </summary>
Public Class ITailPanelContainerConverter
    Inherits TypeConverter

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean
        If destinationType Is GetType(List(Of ITailPanelContainer)) Then
            Return True
        End If

        Return MyBase.CanConvertTo(context, destinationType)
    End Function

    ''' <summary>
    ''' Standard values are reported as exclusive. GetStandardValuesSupported is not overridden, and
    ''' the base TypeConverter returns False there, so no drop-down list is offered.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ' is called by the PropertyGridView
    Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As Globalization.CultureInfo, value As Object, destinationType As Type) As Object
        ' destinationType is not checked, so every request returns the summary text. The cast sits
        ' outside the Try, so a value of another type throws InvalidCastException directly.
        Dim q As List(Of ITailPanelContainer) = DirectCast(value, List(Of ITailPanelContainer))

        Try
            Dim iCompression = ""
            ' An empty list shows a placeholder passed through TSaver.TranslateObject. Otherwise
            ' the count appears in brackets, untranslated; for example, three containers give
            ' "[celkem 3]".
            If q.Count = 0 Then
                iCompression = TSaver.TranslateObject("(prázdné)")
            Else
                iCompression &= "[celkem " & q.Count & "]"
            End If

            Return iCompression
        Catch
            ' Any failure inside the Try, such as a Nothing list whose Count cannot be read, is
            ' rethrown as InvalidCastException carrying the value's text.
            Throw New InvalidCastException(CStr(value))
        End Try
    End Function

    ''' <summary>
    ''' No sub-properties are exposed, so the grid shows the list as one line with no expand button.
    ''' </summary>
    Public Overrides Function GetPropertiesSupported(context As ITypeDescriptorContext) As Boolean
        Return False
    End Function
End Class

''' <summary>
''' Design-time behaviour of the container. ParentControlDesigner lets child controls be dropped
''' into it, while SelectionRules.Locked removes the move and resize handles.
''' </summary>
Public Class ITailPanelContainerDesigner
    Inherits ParentControlDesigner

    Public Overrides ReadOnly Property SelectionRules() As SelectionRules
        Get
            Return SelectionRules.Locked
        End Get
    End Property

    Public Overrides ReadOnly Property AccessibilityObject() As AccessibleObject
        Get
            Return MyBase.AccessibilityObject
        End Get
    End Property

    Public Overrides Sub Initialize(component As IComponent)
        MyBase.Initialize(component)
    End Sub


    ''' <summary>
    ''' Removes these entries from the property grid for the container, leaving only the properties
    ''' not hidden here or by the shadowed members above.
    ''' </summary>
    Protected Overrides Sub PostFilterProperties(properties As System.Collections.IDictionary)
        properties.Remove("Modifiers")
        properties.Remove("GenerateMember")
        properties.Remove("Locked")
        properties.Remove("Enabled")
        properties.Remove("RightToLeft")
        properties.Remove("ApplicationSettings")
        properties.Remove("DataBindings")
    End Sub
End Class
