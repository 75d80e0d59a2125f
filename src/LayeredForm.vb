' Win32 constants, structures and user32/gdi32 entry points used to push a per-pixel-alpha bitmap
' onto a layered window. A memory DC from CreateCompatibleDC takes the bitmap through
' SelectObject, and UpdateLayeredWindow copies it out under a BLENDFUNCTION. The previous object
' is then selected back before DeleteObject and DeleteDC free the handles.
Imports System.Drawing, System.Drawing.Drawing2D, System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class NativeMethods
''' <summary>
''' The window must carry this extended style before UpdateLayeredWindow will accept it.
''' </summary>
Friend Const WS_EX_LAYERED As Integer = &H80000
Friend Const AC_SRC_OVER As Integer = &H0
Friend Const AC_SRC_ALPHA As Integer = &H1
Friend Const ULW_ALPHA As Integer = &H2

Friend Structure RECT
    Public Left As Integer
    Public Top As Integer
    Public Right As Integer
    Public Bottom As Integer
End Structure

''' <summary>
''' Pack 1 keeps the four bytes contiguous, matching the native four-byte BLENDFUNCTION.
''' </summary>
<StructLayout(LayoutKind.Sequential, Pack:=1)>
Friend Structure BLENDFUNCTION
    Public BlendOp As Byte
    Public BlendFlags As Byte
    Public SourceConstantAlpha As Byte
    Public AlphaFormat As Byte

    ''' <summary>
    ''' alpha scales the whole image, and 255 leaves the bitmap's own per-pixel alpha as is.
    ''' AC_SRC_ALPHA requires that alpha to be premultiplied into the colors.
    ''' </summary>
    Public Sub New(ByVal alpha As Byte)
        BlendOp = AC_SRC_OVER
        BlendFlags = 0
        SourceConstantAlpha = alpha
        AlphaFormat = AC_SRC_ALPHA
    End Sub
End Structure

<DllImport("user32.dll", SetLastError:=True)>
Friend Shared Function UpdateLayeredWindow(ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr,
   ByRef pptDst As Point, ByRef psize As Size, ByVal hdcSrc As IntPtr, ByRef pptSrc As Point,
   ByVal crKey As Integer, ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean
End Function

<DllImport("user32.dll", SetLastError:=True)>
Friend Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr
End Function

<DllImport("gdi32.dll")>
Friend Shared Function CreateCompatibleDC(ByVal dc As IntPtr) As IntPtr
End Function

<DllImport("gdi32.dll")>
Friend Shared Function SelectObject(ByVal hdc As IntPtr, ByVal hObj As IntPtr) As IntPtr
End Function

<DllImport("gdi32.dll")>
Friend Shared Function DeleteDC(ByVal dc As IntPtr) As IntPtr
End Function

<DllImport("gdi32.dll")>
Friend Shared Function DeleteObject(ByVal hObj As IntPtr) As IntPtr
End Function
End Class
