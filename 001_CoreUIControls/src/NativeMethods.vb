Imports System.Runtime.InteropServices

Public Class NativeMethods
    ''' <summary>
    ''' Returns an HRESULT where zero means success; negative margins extend the frame over the
    ''' whole window.
    ''' </summary>
    <DllImport("dwmapi")> _
    Public Shared Function DwmExtendFrameIntoClientArea(hWnd As IntPtr, ByRef pMarInset As NativeStructs.MARGINS) As Integer
    End Function


    <DllImport("dwmapi")> _
    Friend Shared Function DwmSetWindowAttribute(hwnd As IntPtr, attr As Integer, ByRef attrValue As Integer, attrSize As Integer) As Integer
    End Function

    <DllImport("dwmapi.dll")> _
    Public Shared Function DwmIsCompositionEnabled(ByRef pfEnabled As Integer) As Integer
    End Function

End Class

Public Class NativeStructs
    ''' <summary>
    ''' Fields must stay in the order left, right, top, bottom to match the native MARGINS layout.
    ''' </summary>
    Public Structure MARGINS
        ''' <summary>
        ''' Width of left border that retains its size.
        ''' </summary>
        Public leftWidth As Integer
        ''' <summary>Width of right border that retains its size.</summary>
        Public rightWidth As Integer
        ''' <summary>Height of top border that retains its size.</summary>
        Public topHeight As Integer
        ''' <summary>Height of bottom border that retains its size.</summary>
        Public bottomHeight As Integer
    End Structure
End Class
