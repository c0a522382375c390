' Draw filter that frames explorer-bar groups with a light gray (230) border. It replaces theme
' drawing for group headers and outer item areas, then draws borders after their default drawing.
' The sides drawn depend on group state, so a header and its item area join into one box: an
' expanded header leaves out its bottom edge, and the item area leaves out its top edge when a
' header is shown. Any exception while drawing is caught, and the method still returns True.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar

''' <summary>
''' Zeichenfilter für die Explorerbar mit Absatz-Elementen, welche ein- und ausgeklappt werden können.
''' </summary>
Public Class IExplorerBarWPDrawFilter
    Implements IUIElementDrawFilter

    ''' <summary>
    ''' Only group headers and outer item areas ask for the theme and after-draw phases. Returning
    ''' None for every other element leaves its drawing untouched.
    ''' </summary>
    Public Function GetPhasesToFilter(ByRef drawParams As UIElementDrawParams) As DrawPhase Implements IUIElementDrawFilter.GetPhasesToFilter

        If TypeOf drawParams.Element Is UltraExplorerBarGroupHeaderUIElement Then
            Return DrawPhase.AfterDrawElement Or DrawPhase.BeforeDrawTheme
        ElseIf TypeOf drawParams.Element Is ItemAreaOuterUIElement Then
            Return DrawPhase.AfterDrawElement Or DrawPhase.BeforeDrawTheme
        End If

        Return DrawPhase.None

    End Function

    Public Function DrawElement(drawPhase As DrawPhase, ByRef drawParams As UIElementDrawParams) As Boolean Implements IUIElementDrawFilter.DrawElement

        Try

            ' Returning True for the theme phase reports the phase as handled, so no theme is
            ' drawn for either element type. The empty type checks change nothing.
            If (drawPhase = DrawPhase.BeforeDrawTheme) Then

                If (TypeOf (drawParams.Element) Is UltraExplorerBarGroupHeaderUIElement) Then
                End If

                If (TypeOf (drawParams.Element) Is ItemAreaOuterUIElement) Then
                End If

                Return True
            End If


            ' Borders are drawn after the element's own drawing, so they sit on top of its
            ' background.
            If (drawPhase = DrawPhase.AfterDrawElement) Then

                If (TypeOf (drawParams.Element) Is UltraExplorerBarGroupHeaderUIElement) Then
                    ' The group comes from the element context. If there is none, no border is
                    ' drawn.
                    Dim header As UltraExplorerBarGroup = DirectCast(drawParams.Element.GetContext(GetType(UltraExplorerBarGroup)), UltraExplorerBarGroup)
                    If (header IsNot Nothing) Then

                        'Draw a line over the group to the client area
                        If header.Expanded Then
                            ' The bottom edge is left out so the frame continues into the item
                            ' area, which draws the left, right and bottom sides.
                            drawParams.DrawBorders(UIElementBorderStyle.Solid, Border3DSide.Left Or Border3DSide.Top Or Border3DSide.Right, Color.FromArgb(230, 230, 230), drawParams.Element.Rect, drawParams.Element.ClipRect)

                        Else
                            ' A collapsed group shows no item area, so the header closes the box
                            ' with all four sides.
                            drawParams.DrawBorders(UIElementBorderStyle.Solid, Border3DSide.Left Or Border3DSide.Top Or Border3DSide.Right Or Border3DSide.Bottom, Color.FromArgb(230, 230, 230), drawParams.Element.Rect, drawParams.Element.ClipRect)


                        End If

                    End If
                End If

                If (TypeOf (drawParams.Element) Is ItemAreaOuterUIElement) Then
                    Dim item As UltraExplorerBarGroup = DirectCast(drawParams.Element.GetContext(GetType(UltraExplorerBarGroup)), UltraExplorerBarGroup)
                    If (item IsNot Nothing) Then

                        ' With the header hidden, nothing sits above the item area, so it draws
                        ' its own top edge as well.
                        If item.Settings.HeaderVisible = DefaultableBoolean.False Then
                            drawParams.DrawBorders(UIElementBorderStyle.Solid, Border3DSide.All, Color.FromArgb(230, 230, 230), drawParams.Element.Rect, drawParams.Element.ClipRect)

                        Else
                            ' With the header shown, the top edge is left out so it joins the
                            ' header's open bottom.
                            drawParams.DrawBorders(UIElementBorderStyle.Solid, Border3DSide.Left Or Border3DSide.Right Or Border3DSide.Bottom, Color.FromArgb(230, 230, 230), drawParams.Element.Rect, drawParams.Element.ClipRect)

                        End If

                    End If
                End If

                Return True

            End If


        Catch ex As Exception

        End Try


        ' Reached only after an exception was caught, because both filtered phases return earlier.
        ' Drawing is still reported as handled.
        Return True

    End Function

End Class
