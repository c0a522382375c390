' Shows the application's open forms that are neither modal nor MDI children as top-docked
' 110-pixel tiles, each with a snapshot of its form. RefreshForms disposes the old tiles and
' builds new ones. Each tile adds itself to the panel and removes itself when disposed.
Imports System.Drawing.Drawing2D
Public Class WindowManager
    Inherits Panel
    Private WithEvents Tools As New IToolbar
    Public Sub New()
        MyBase.new
        Me.AutoScroll = True
    End Sub
    Public Sub RefreshForms()
        ' The controls are copied out first because each disposed tile also removes itself from
        ' Controls.
        Dim oldEntries(Controls.Count - 1) As Control
        Controls.CopyTo(oldEntries, 0)
        Controls.Clear()
        For Each oldEntry As Control In oldEntries
            oldEntry.Dispose()
        Next
        For Each frm As Form In Application.OpenForms
            If Not frm.Modal And Not frm.IsMdiChild Then
                ' The constructor adds the tile to this panel, so the variable is never read.
                Dim fi As New FormInfo(Me, frm)
            End If
        Next
    End Sub
    Private Class FormInfo
        Inherits Control
        Private Snapshot As Image = Nothing
        Private Container As WindowManager = Nothing
        Public Sub New(Container As WindowManager, f As Form)
            Me.Container = Container
            Me.Height = 110
            Snapshot = GetFormSnapshot(f)
            Me.Dock = DockStyle.Top
            Container.Controls.Add(Me)
        End Sub
        Private Sub FormInfo_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            Container.Controls.Remove(Me)
            Snapshot.Dispose
            Container = Nothing
        End Sub
        Private Sub FormInfo_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
            ' The frame is inset by 5 on each side and is 120 wide: with height 110 it is 120 by
            ' 100.
            Dim r = New Rectangle(5, 5, 120, Me.Height - 10)
            e.Graphics.DrawImage(Snapshot, r)
            Using p = New Pen(Color.Black)
                e.Graphics.DrawRectangle(p, r)
            End Using
        End Sub
        Private Function GetFormSnapshot(f As Form)
            Dim bmp = New Bitmap(f.Width, f.Height)
            f.DrawToBitmap(bmp, f.DisplayRectangle)
            Return bmp
        End Function
    End Class
End Class
