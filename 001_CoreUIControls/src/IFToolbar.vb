' Gives the toolbar white text over gray background images and installs a draw filter that
' repaints parts of its popup menus. GetPhasesToFilter picks, for each popup element type, the
' draw phases that will reach DrawElement, and DrawElement handles each phase and element pair.
' SpecialButtons is the state the two share: the filter reaches it through each tool's
' ToolbarsManager at paint time, so tool keys added to it get a red item background.
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class IFToolbar : Inherits IToolbar


    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
    Public ReadOnly Property SpecialButtons As New List(Of String)

    Sub New()
        ToolbarPurpose = IToolbar.ToolbarPurposes._formheader
        ' The filter holds no reference to this toolbar; it finds the owning toolbar from each
        ' tool while drawing.
        DrawFilter = New IFToolbarDrawFilter()

        ' for the menu strip
        With MenuSettings.IconAreaAppearance
            ' The icon area is made fully transparent so the gray menu background image shows
            ' behind item icons.
            .BackGradientStyle = Infragistics.Win.GradientStyle.None
            .BackColor = Color.Transparent
            .BackColor2 = Color.Transparent
            .BorderColor = Color.Transparent
        End With
        MenuSettings.Appearance.ImageVAlign = Infragistics.Win.VAlign.Top

        Appearance.ForeColor = Color.White
        Appearance.ImageBackground = My.Resources.gray_bg
        Appearance.BackColor = Color.WhiteSmoke

        ToolbarSettings.Appearance.ForeColor = Color.White
        MenuSettings.Appearance.ForeColor = Color.White
        MenuSettings.Appearance.ImageBackground = My.Resources.gray_bg

        MenuSettings.ToolAppearance.ForeColor = Color.Black
        MenuSettings.ToolAppearance.FontData.SizeInPoints = 10

        MenuSettings.HotTrackAppearance.ImageBackground = My.Resources.gray_bg2
        MenuSettings.HotTrackAppearance.ForeColor = Color.Gainsboro
    End Sub


    Friend Class IFToolbarDrawFilter
        Implements Infragistics.Win.IUIElementDrawFilter

        Public Function GetPhasesToFilter(ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Infragistics.Win.DrawPhase Implements Infragistics.Win.IUIElementDrawFilter.GetPhasesToFilter

            ' Other element types return None, so they keep normal drawing.
            If TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuSeparatorItemUIElement Then
                Return Infragistics.Win.DrawPhase.BeforeDrawElement

            ElseIf TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuControlUIElement Then
                Return Infragistics.Win.DrawPhase.BeforeDrawBorders

            ElseIf TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuItemImageAreaUIElement Then
                ' Of these three phases, DrawElement handles foreground and image background for
                ' the image area; its BeforeDrawBorders call reaches the final Return False and
                ' keeps the default border.
                Return Infragistics.Win.DrawPhase.BeforeDrawForeground Or Infragistics.Win.DrawPhase.BeforeDrawBorders Or Infragistics.Win.DrawPhase.BeforeDrawImageBackground

            ElseIf TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuItemUIElement Then
                Return Infragistics.Win.DrawPhase.BeforeDrawImageBackground

            Else
                Return Infragistics.Win.DrawPhase.None
            End If

        End Function

        Public Function DrawElement(ByVal drawPhase As Infragistics.Win.DrawPhase, ByRef drawParams As Infragistics.Win.UIElementDrawParams) As Boolean Implements Infragistics.Win.IUIElementDrawFilter.DrawElement
            Try
                If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawElement Then
                    If TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuSeparatorItemUIElement Then
                        ' paint separator

                        Dim obj As Infragistics.Win.UltraWinToolbars.PopupMenuSeparatorItemUIElement = drawParams.Element

                        Using ibrush As New System.Drawing.TextureBrush(My.Resources.FormHeader_bg)
                            ' pen for the separator line
                            Using mypen As New Pen(Color.FromArgb(180, 180, 180), 1)
                                With drawParams.Element.Rect
                                    drawParams.Graphics.DrawLine(mypen, .X, .Y + 3 + 1, .X + .Width, .Y + 3 + 1)
                                End With
                            End Using
                        End Using
                        ' True stops the default separator painting, so only this line shows.
                        Return True
                    End If
                End If


                If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawBorders Then
                    If TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuControlUIElement Then
                        ' mandatory to over write the borders
                        drawParams.AppearanceData.BorderColor = Color.FromArgb(180, 180, 180)
                        ' False lets the default border drawing run, now using the gray color set
                        ' just above.
                        Return False
                    End If

                End If

                If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawForeground Then
                    If TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuItemImageAreaUIElement Then
                        drawParams.AppearanceData.BorderColor = Color.Transparent
                        ' True suppresses the default foreground of the image area.
                        Return True
                    End If
                End If

                If drawPhase = Infragistics.Win.DrawPhase.BeforeDrawImageBackground Then
                    If TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuItemImageAreaUIElement Then

                        drawParams.AppearanceData.BorderColor = Color.Transparent
                        ' Clearing the image background alpha hides the gray image in the icon
                        ' column; True then skips the default image background.
                        drawParams.AppearanceData.ImageBackgroundAlpha = Infragistics.Win.Alpha.Transparent
                        Return True

                    ElseIf TypeOf drawParams.Element Is Infragistics.Win.UltraWinToolbars.PopupMenuItemUIElement Then
                        ' GetContext gives Nothing when no tool is tied to the element, which the
                        ' next check guards.
                        Dim obj As Infragistics.Win.UltraWinToolbars.ToolBase = drawParams.Element.GetContext(GetType(Infragistics.Win.UltraWinToolbars.ToolBase))
                        If obj IsNot Nothing Then
                            ' The tool's manager is taken as an IFToolbar so its SpecialButtons
                            ' keys can be checked against this tool's Key.
                            Dim toolbar As IFToolbar = obj.ToolbarsManager
                            If toolbar.SpecialButtons.Contains(obj.Key) Then

                                drawParams.AppearanceData.ImageBackground = My.Resources.bg_red
                                drawParams.AppearanceData.BorderColor = Color.White
                                ' The red image is stretched over the whole item rect, and a dark
                                ' red line marks its top edge.
                                drawParams.Graphics.DrawImage(drawParams.AppearanceData.ImageBackground, drawParams.Element.Rect)
                                Using redPen As New Pen(Color.DarkRed)
                                    drawParams.Graphics.DrawLine(redPen, drawParams.Element.Rect.X, drawParams.Element.Rect.Y,
                                        drawParams.Element.Rect.X + drawParams.Element.Rect.Width, drawParams.Element.Rect.Y)
                                End Using
                                ' True keeps the default image background from painting over the
                                ' red fill.
                                Return True
                            End If

                        End If
                    End If
                End If




            Catch ex As Exception

            End Try

            ' Phases not matched above, and caught exceptions, end here with False, which keeps
            ' default drawing for that phase.
            Return False

        End Function
    End Class

End Class
