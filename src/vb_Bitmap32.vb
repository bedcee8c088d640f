Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Fast pixel access to one Bitmap: LockBitmap copies its pixels as 32 bpp ARGB into an array,
''' GetPixel and SetPixel work on that array, and UnlockBitmap writes it back into the same Bitmap.
''' </summary>
Public Class vb_Bitmap32

    Private bitmapvar As Bitmap
    Private bitmapdata As BitmapData
    Private pixels As Byte()

    Public Sub New(bmp As Bitmap)
        bitmapvar = bmp
    End Sub

    Public Sub LockBitmap()
        bitmapdata = bitmapvar.LockBits(New Rectangle(0, 0, bitmapvar.Width, bitmapvar.Height), ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
        ReDim pixels(bitmapdata.Stride * bitmapvar.Height - 1)
        Marshal.Copy(bitmapdata.Scan0, pixels, 0, pixels.Length)
    End Sub

    ''' <summary>
    ''' Format32bppArgb stores each pixel as blue, green, red, alpha.
    ''' </summary>
    Public Sub GetPixel(x As Integer, y As Integer, ByRef red As Byte, ByRef green As Byte, ByRef blue As Byte, ByRef alpha As Byte)
        Dim i As Integer = y * bitmapdata.Stride + x * 4
        blue = pixels(i)
        green = pixels(i + 1)
        red = pixels(i + 2)
        alpha = pixels(i + 3)
    End Sub

    Public Sub SetPixel(x As Integer, y As Integer, red As Byte, green As Byte, blue As Byte, alpha As Byte)
        Dim i As Integer = y * bitmapdata.Stride + x * 4
        pixels(i) = blue
        pixels(i + 1) = green
        pixels(i + 2) = red
        pixels(i + 3) = alpha
    End Sub

    Public Sub UnlockBitmap()
        Marshal.Copy(pixels, 0, bitmapdata.Scan0, pixels.Length)
        bitmapvar.UnlockBits(bitmapdata)
        pixels = Nothing
    End Sub
End Class
