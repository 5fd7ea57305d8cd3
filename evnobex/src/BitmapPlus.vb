' Wraps a Bitmap so pixels can be read and written either through the slower Bitmap methods or,
' between BeginAccess and EndAccess, directly in memory locked as 24-bit RGB.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Public Class BitmapPlus

    Private _bmp As Bitmap = Nothing
    Private _img As BitmapData = Nothing

    Public Sub New(original As Bitmap)
        _bmp = original
    End Sub

    Public Sub BeginAccess()
        ' Locking as Format24bppRgb fixes the layout at three bytes per pixel, which the offset
        ' math below relies on; EndAccess must run before the bitmap is used elsewhere.
        _img = _bmp.LockBits(New Rectangle(0, 0, _bmp.Width, _bmp.Height), ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
    End Sub

    Public Sub EndAccess()
        If _img IsNot Nothing Then
            _bmp.UnlockBits(_img)
            _img = Nothing
        End If
    End Sub

    Public Function GetPixel(x As Integer, y As Integer) As Color
        If _img Is Nothing Then
            Return _bmp.GetPixel(x, y)
        End If

        Dim scan As IntPtr = _img.Scan0
        ' Stride covers any row padding; e.g. x=2, y=1 and a stride of 12 give byte 18.
        Dim offset As Integer = (x * 3) + (_img.Stride * y)

        Dim B As Byte = Marshal.ReadByte(scan, offset + 0)
        Dim G As Byte = Marshal.ReadByte(scan, offset + 1)
        Dim R As Byte = Marshal.ReadByte(scan, offset + 2)
        Return System.Drawing.Color.FromArgb(R, G, B)
    End Function

    Public Sub SetPixel(x As Integer, y As Integer, col As Color)
        If _img Is Nothing Then
            _bmp.SetPixel(x, y, col)
            Return
        End If

        Dim scan As IntPtr = _img.Scan0
        Dim offset As Integer = (x * 3) + (_img.Stride * y)

        Marshal.WriteByte(scan, offset + 0, col.B)
        Marshal.WriteByte(scan, offset + 1, col.G)
        Marshal.WriteByte(scan, offset + 2, col.R)
    End Sub
End Class
