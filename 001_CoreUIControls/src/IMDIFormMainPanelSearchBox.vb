' Hosts a borderless text editor inside a panel and paints a rounded search-field frame around it
' from image resources. The Layout handler fixes the panel at 240×27 and pads it so that the
' docked editor sits between the left cap and the icon on the right. The Paint handler draws the
' two end caps, tiles the middle between them, and then draws the icon inside the right padding.
Imports System.ComponentModel

Public Class IMDIFormMainPanelSearchBox : Inherits Panel

    Friend WithEvents TxtMainSearch As New ITextEditor
    ''' <summary>
    '''     Sets the size, padding and background of the search box
    ''' </summary>
    Private Sub IMDIFormMainPanelSearchBox_Layout(sender As Object, e As LayoutEventArgs) Handles MyBase.Layout
        ' Runs on every layout pass, so any size or padding set by a designer or caller is
        ' overwritten. The 30-pixel right padding keeps the editor clear of the icon drawn at
        ' Width - 25.
        With Me
            .BackColor = Color.Transparent
            .Padding = New Padding(12, 2, 30, 2)
            .Height = 27
            .Width = 240
        End With
    End Sub

    Public Sub New()
        Me.DoubleBuffered = True

        ' Fill docking places the editor in the padded client area: at 240×27 it spans x 12–210
        ' and y 2–25, which is 198×23.
        With TxtMainSearch
            .Dock = DockStyle.Fill
            .BorderStyle = Infragistics.Win.UIElementBorderStyle.None
            .UseOsThemes = Infragistics.Win.DefaultableBoolean.[False]
            .UseAppStyling = False
            .AutoSize = False
            .NullText = "Vyhledat v systému..."
            .NullTextAppearance.ForeColor = Color.DimGray
            .NullTextAppearance.FontData.SizeInPoints = 8.0F
            .Appearance.BackColor = Color.FromArgb(&H1F, &H2B, &H31)
            .Appearance.ForeColor = Color.White
            .Appearance.FontData.SizeInPoints = 10.0F
            .AutoTranslate = True
            .ShowFocus = False
        End With
        Me.Controls.Add(TxtMainSearch)
    End Sub

    ''' <summary>
    '''     Paints the search box image
    ''' </summary>
    Private Sub IMDIFormMainPanelSearchBox_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        'draws the corners of the image

        Using tr As Bitmap = My.Resources.main_search_left
            e.Graphics.DrawImageUnscaled(tr, 0, 0, 14, 27)
        End Using
        Using tr As Bitmap = My.Resources.main_search_right
            ' The right cap starts 14 pixels from the right edge, for example at x 226 when the
            ' width is 240.
            e.Graphics.DrawImageUnscaled(tr, Width - 14, 0, 14, 27)
        End Using
        Using tr As Bitmap = My.Resources.main_search_middle
            Using br As New TextureBrush(tr)
                ' The middle strip is Width - 28 wide, which is 212 at width 240, and runs from x
                ' 14 up to where the right cap begins.
                e.Graphics.FillRectangle(br, 14, 0, Width - 14 - 14, 27)
            End Using
        End Using
        Using tr As Bitmap = My.Resources.main_search
            ' At width 240 the icon lands at x 215, inside the 30-pixel right padding (x 210–240),
            ' so the editor never covers it.
            e.Graphics.DrawImageUnscaled(tr, Width - 25, 5, 16, 16)
        End Using
    End Sub

    ''' <summary>
    ''' Hides this property from the designer, IntelliSense and serialization while still passing
    ''' reads and writes to the base panel.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Never)>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal value As Image)
            MyBase.BackgroundImage = value
        End Set
    End Property
End Class
