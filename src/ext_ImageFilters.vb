''' <summary>
''' The editor's pixel filters. Filters(bmp) returns an ImageFilter that changes that same Bitmap
''' in place, so the caller can add the Bitmap it passed in.
''' </summary>
Public Module ext_ImageFilters

    Private rnd As New Random(CInt(DateTime.Now.Ticks Mod Integer.MaxValue))

    Public Function Filters(bmp As Bitmap) As ImageFilter
        Return New ImageFilter(bmp)
    End Function

    Public Class ImageFilter

        Private img As vb_Bitmap32
        Private w, h As Integer
        ''' <summary>
        ''' Copies of the original channels, so that a filter reading neighbours never sees its
        ''' own output.
        ''' </summary>
        Private r(,), g(,), b(,), a(,) As Byte

        Public Sub New(bmp As Bitmap)
            img = New vb_Bitmap32(bmp)
            w = bmp.Width
            h = bmp.Height
        End Sub

        ''' <summary>
        ''' Each of R, G and B becomes 255 minus its value; alpha is kept.
        ''' </summary>
        Public Sub Invert()
            ReadPixels()
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    img.SetPixel(x, y, 255 - r(x, y), 255 - g(x, y), 255 - b(x, y), a(x, y))
                Next
            Next
            img.UnlockBitmap()
        End Sub

        ''' <summary>
        ''' Television static: one random offset per pixel, from -level * 16 to level * 16, added
        ''' to R, G and B alike.
        ''' </summary>
        Public Sub [Static](level As Integer)
            ReadPixels()
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    Dim n As Integer = rnd.Next(-level * 16, level * 16 + 1)
                    img.SetPixel(x, y, Clamp(r(x, y) + n), Clamp(g(x, y) + n), Clamp(b(x, y) + n), a(x, y))
                Next
            Next
            img.UnlockBitmap()
        End Sub

        ''' <summary>
        ''' Sorts the pixels within radius into 20 intensity levels by (R + G + B) / 3; the pixel
        ''' takes the mean colour of the most common level, or that mean's gray.
        ''' </summary>
        Public Sub OilPainting(radius As Integer, grayscale As Boolean)
            ReadPixels()
            Dim counts(19), sumr(19), sumg(19), sumb(19) As Integer
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    Array.Clear(counts, 0, 20)
                    Array.Clear(sumr, 0, 20)
                    Array.Clear(sumg, 0, 20)
                    Array.Clear(sumb, 0, 20)
                    For yy As Integer = Math.Max(0, y - radius) To Math.Min(h - 1, y + radius)
                        For xx As Integer = Math.Max(0, x - radius) To Math.Min(w - 1, x + radius)
                            Dim level As Integer = ((CInt(r(xx, yy)) + g(xx, yy) + b(xx, yy)) \ 3) * 19 \ 255
                            counts(level) += 1
                            sumr(level) += r(xx, yy)
                            sumg(level) += g(xx, yy)
                            sumb(level) += b(xx, yy)
                        Next
                    Next
                    Dim m As Integer = 0
                    For level As Integer = 1 To 19
                        If counts(level) > counts(m) Then m = level
                    Next
                    Dim mr As Integer = sumr(m) \ counts(m)
                    Dim mg As Integer = sumg(m) \ counts(m)
                    Dim mb As Integer = sumb(m) \ counts(m)
                    If grayscale Then
                        mr = (mr + mg + mb) \ 3
                        mg = mr
                        mb = mr
                    End If
                    img.SetPixel(x, y, mr, mg, mb, a(x, y))
                Next
            Next
            img.UnlockBitmap()
        End Sub

        ''' <summary>
        ''' Turns the hue by hue degrees, scales lightness by (100 + lum)% and saturation by
        ''' (100 + sat)%; alpha is kept.
        ''' </summary>
        Public Sub HSL(hue As Integer, lum As Integer, sat As Integer)
            ReadPixels()
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    Dim rr As Double = r(x, y) / 255, gg As Double = g(x, y) / 255, bb As Double = b(x, y) / 255
                    Dim mx As Double = Math.Max(rr, Math.Max(gg, bb))
                    Dim mn As Double = Math.Min(rr, Math.Min(gg, bb))
                    Dim l As Double = (mx + mn) / 2
                    Dim s As Double = 0
                    Dim hh As Double = 0
                    If mx <> mn Then
                        Dim d As Double = mx - mn
                        s = If(l > 0.5, d / (2 - mx - mn), d / (mx + mn))
                        If mx = rr Then
                            hh = (gg - bb) / d
                        ElseIf mx = gg Then
                            hh = (bb - rr) / d + 2
                        Else
                            hh = (rr - gg) / d + 4
                        End If
                        hh *= 60
                    End If
                    hh = (((hh + hue) Mod 360) + 360) Mod 360
                    l = Math.Max(0, Math.Min(1, l * (100 + lum) / 100))
                    s = Math.Max(0, Math.Min(1, s * (100 + sat) / 100))
                    Dim q As Double = If(l < 0.5, l * (1 + s), l + s - l * s)
                    Dim p As Double = 2 * l - q
                    img.SetPixel(x, y, Clamp(255 * HueToChannel(p, q, hh + 120)), Clamp(255 * HueToChannel(p, q, hh)), Clamp(255 * HueToChannel(p, q, hh - 120)), a(x, y))
                Next
            Next
            img.UnlockBitmap()
        End Sub

        ''' <summary>
        ''' The 3x3 kernel (-1 -1 0 / -1 0 1 / 0 1 1) on each channel, plus 128; edge pixels use
        ''' their nearest neighbour.
        ''' </summary>
        Public Sub Emboss()
            Dim kernel(,) As Integer = {{-1, -1, 0}, {-1, 0, 1}, {0, 1, 1}}
            ReadPixels()
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    Dim sr As Integer = 128, sg As Integer = 128, sb As Integer = 128
                    For dy As Integer = -1 To 1
                        For dx As Integer = -1 To 1
                            Dim xx As Integer = Math.Max(0, Math.Min(w - 1, x + dx))
                            Dim yy As Integer = Math.Max(0, Math.Min(h - 1, y + dy))
                            Dim k As Integer = kernel(dy + 1, dx + 1)
                            sr += k * r(xx, yy)
                            sg += k * g(xx, yy)
                            sb += k * b(xx, yy)
                        Next
                    Next
                    img.SetPixel(x, y, Clamp(sr), Clamp(sg), Clamp(sb), a(x, y))
                Next
            Next
            img.UnlockBitmap()
        End Sub

        ''' <summary>
        ''' Locks the Bitmap and copies its channels; each filter unlocks it when done.
        ''' </summary>
        Private Sub ReadPixels()
            img.LockBitmap()
            ReDim r(w - 1, h - 1), g(w - 1, h - 1), b(w - 1, h - 1), a(w - 1, h - 1)
            For y As Integer = 0 To h - 1
                For x As Integer = 0 To w - 1
                    img.GetPixel(x, y, r(x, y), g(x, y), b(x, y), a(x, y))
                Next
            Next
        End Sub

        Private Shared Function Clamp(value As Double) As Byte
            Return CByte(Math.Max(0, Math.Min(255, value)))
        End Function

        ''' <summary>
        ''' One RGB channel from HSL's p and q, at a hue in degrees.
        ''' </summary>
        Private Shared Function HueToChannel(p As Double, q As Double, hue As Double) As Double
            hue = ((hue Mod 360) + 360) Mod 360
            If hue < 60 Then Return p + (q - p) * hue / 60
            If hue < 180 Then Return q
            If hue < 240 Then Return p + (q - p) * (240 - hue) / 60
            Return p
        End Function
    End Class
End Module
