Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' A 32 bpp ARGB bitmap with its pixel bytes in Values (B, G, R, A per pixel, rows packed at
''' Width × 4). BeginRead fills Values from the bitmap; EndWrite writes Values into the bitmap.
''' </summary>
Public Class EditableBitmap
    Implements IDisposable

    Public ReadOnly Property Bitmap As Bitmap
    Public ReadOnly Property Values As Byte()

    Public Sub New(width As Integer, height As Integer)
        _Bitmap = New Bitmap(width, height, PixelFormat.Format32bppArgb)
        _Values = New Byte(width * height * 4 - 1) {}
    End Sub

    Public Sub BeginRead()
        CopyFromBitmap()
    End Sub

    Public Sub EndRead()
    End Sub

    ''' <summary>
    ''' Values starts from the bitmap's current content, so bytes not written keep their pixels.
    ''' </summary>
    Public Sub BeginWrite()
        CopyFromBitmap()
    End Sub

    Public Sub EndWrite()
        Dim bmd As BitmapData = Bitmap.LockBits(New Rectangle(0, 0, Bitmap.Width, Bitmap.Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        Try
            For row As Integer = 0 To Bitmap.Height - 1
                Marshal.Copy(Values, row * Bitmap.Width * 4, IntPtr.Add(bmd.Scan0, row * bmd.Stride), Bitmap.Width * 4)
            Next
        Finally
            Bitmap.UnlockBits(bmd)
        End Try
    End Sub

    Private Sub CopyFromBitmap()
        Dim bmd As BitmapData = Bitmap.LockBits(New Rectangle(0, 0, Bitmap.Width, Bitmap.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Try
            For row As Integer = 0 To Bitmap.Height - 1
                Marshal.Copy(IntPtr.Add(bmd.Scan0, row * bmd.Stride), Values, row * Bitmap.Width * 4, Bitmap.Width * 4)
            Next
        Finally
            Bitmap.UnlockBits(bmd)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Bitmap.Dispose()
    End Sub
End Class
