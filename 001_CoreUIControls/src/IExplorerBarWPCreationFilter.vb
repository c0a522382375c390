' Element-creation filter that runs after the explorer bar has built its child UI elements and
' reshapes them around a fixed header height of 70 pixels. Group headers are set to that height,
' and item areas are moved so their top starts 70 pixels below their parent's top. Collapsed
' groups are cut down to just the header height. BeforeCreateChildElements returns False, so the
' default element tree is always built before these adjustments.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>
''' Erstellungsfilter für die Explorerbar mit Absatz-Elementen, welche ein- und ausgeklappt werden können.
''' </summary>
Public Class IExplorerBarWPCreationFilter
        Implements IUIElementCreationFilter

    ''' <summary>
    ''' Called after the default children of parent exist. The local h is the header height shared
    ''' by all three adjustments.
    ''' </summary>
    Public Sub AfterCreateChildElements(parent As UIElement) Implements IUIElementCreationFilter.AfterCreateChildElements

        Dim h As Integer = 70

        If (TypeOf (parent) Is UltraExplorerBarGroupHeaderUIElement) Then
            Dim GroupHeader As UltraExplorerBarGroupHeaderUIElement = DirectCast(parent, UltraExplorerBarGroupHeaderUIElement)

            ' The rectangle is replaced only when the height differs, keeping the location and
            ' width.
            If (GroupHeader.Rect.Height <> h) Then
                GroupHeader.Rect = New System.Drawing.Rectangle(GroupHeader.Rect.Location, New System.Drawing.Size(GroupHeader.Rect.Width, h))
            End If
        End If

        If (TypeOf (parent) Is ItemAreaOuterUIElement) Then
            Dim ItemArea As ItemAreaOuterUIElement = DirectCast(parent, ItemAreaOuterUIElement)
            ' Aligns the item area directly under a 70 pixel header. For example, a parent at Y=20
            ' gives a top of 90. Width and height are kept, so the bottom edge shifts by the same
            ' amount as the top.
            If (ItemArea.Rect.Top <> ItemArea.Parent.Rect.Y + h) Then

                ItemArea.Rect = New System.Drawing.Rectangle(New System.Drawing.Point(ItemArea.Rect.X, ItemArea.Parent.Rect.Y + h), New System.Drawing.Size(ItemArea.Rect.Size.Width, ItemArea.Rect.Size.Height))
                RecalculateGroup(parent)
            End If
        End If


        If (TypeOf (parent) Is GroupUIElement) Then
            Dim Group As GroupUIElement = DirectCast(parent, GroupUIElement)
            ' The owning group comes from the element context and is read directly, without a
            ' check for Nothing.
            Dim item As UltraExplorerBarGroup = DirectCast(parent.GetContext(GetType(UltraExplorerBarGroup)), UltraExplorerBarGroup)

            ' A collapsed group shrinks to the 70 pixel header, so only the header shows. An
            ' expanded group keeps the height the framework computed.
            If item.Expanded = False Then
                If (Group.Rect.Height <> h) Then
                    Group.Rect = New System.Drawing.Rectangle(Group.Rect.Location, New System.Drawing.Size(Group.Rect.Width, h))
                End If
            Else
            End If

        End If

    End Sub

    Private Sub RecalculateGroup(parent As UIElement)

    End Sub

    ''' <summary>
    ''' Returning False lets the framework create the default child elements, which
    ''' AfterCreateChildElements then adjusts.
    ''' </summary>
    Public Function BeforeCreateChildElements(parent As UIElement) As Boolean Implements IUIElementCreationFilter.BeforeCreateChildElements
        Return False
    End Function

End Class
