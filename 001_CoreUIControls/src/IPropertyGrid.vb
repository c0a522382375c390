' A property grid that draws a fixed line of text over its window after every message it handles,
' on NT platforms only. It also exposes the selected object's properties through reflection.
' Properties declared on the object's type are collected, and any property whose type is nested
' public is expanded into that type's own properties.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Runtime.InteropServices

Public Class IPropertyGrid
    Inherits PropertyGrid
    <DllImport("User32.dll")> Public Shared Function GetWindowDC(ByVal hWnd As IntPtr) As IntPtr
    End Function
    <DllImport("user32.dll")> Private Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Boolean
    End Function
    ''' <summary>
    ''' The base handling runs first, so the text is drawn over whatever the grid has just painted.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return
        Dim hDC As IntPtr = GetWindowDC(m.HWnd)
        Using g As Graphics = Graphics.FromHdc(hDC)
            TextRenderer.DrawText(g, "The text over my control.", Font, ClientRectangle, ForeColor)
        End Using
        ' The DC taken from GetWindowDC is released once the Graphics built on it has been
        ' disposed.
        ReleaseDC(m.HWnd, hDC)
    End Sub
    Protected Overrides Sub OnInvalidated(e As InvalidateEventArgs)
        MyBase.OnInvalidated(e)
    End Sub
    Private Sub Notify(e As PropertyValueChangedEventArgs)

    End Sub
    Private Sub IPropertyGrid_Invalidated(sender As Object, e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated
    End Sub
    Private Sub IPropertyGrid_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
    End Sub
    ''' <summary>
    ''' Builds a fresh list on each read. The list is empty when nothing is selected.
    ''' </summary>
    Public ReadOnly Property Properties As List(Of PropertyInfo)
        Get
            Dim l As New List(Of PropertyInfo)
            If SelectedObject IsNot Nothing Then
                GetProperties(SelectedObject.GetType, l)
            End If
            Return l
        End Get
    End Property
    Private ReadOnly Visiting As New HashSet(Of Type)
    Private Sub GetProperties(ByRef Obj As Type, ByRef List As List(Of PropertyInfo))
        ' Visiting holds the types on the current recursion path, so a type that leads back to
        ' itself stops here. Finally removes the type again, so it can still be expanded on a
        ' different branch.
        If Not Visiting.Add(Obj) Then Return
        Try
            For Each p As Reflection.PropertyInfo In Obj.GetProperties(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
                ' The property collection's Item returns Nothing when no descriptor matches the
                ' name.
                Dim d As PropertyDescriptor = TypeDescriptor.GetProperties(Obj).Item(p.Name)
                If p.PropertyType.IsNestedPublic Then
                    GetProperties(p.PropertyType, List)
                Else
                    ' Owner receives the declaring type, not the selected instance.
                    Call List.Add(New PropertyInfo(p.DeclaringType, d))
                End If
            Next
        Catch ex As Exception
            Throw ex
        Finally
            Visiting.Remove(Obj)
        End Try
    End Sub
    Public Class PropertyInfo
        Public ReadOnly Property Descriptor As PropertyDescriptor = Nothing
        Public ReadOnly Property Owner As Object = Nothing
        Public Sub New(Owner As Object, Descriptor As PropertyDescriptor)
            Me.Owner = Owner
            Me.Descriptor = Descriptor
        End Sub
        Public ReadOnly Property UIEditor As UITypeEditor
            Get
                ' Nothing when the property has no editor of the UITypeEditor kind.
                Return Descriptor.GetEditor(GetType(UITypeEditor))
            End Get
        End Property
    End Class
End Class
