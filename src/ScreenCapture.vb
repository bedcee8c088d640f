' Captures a rectangle of the screen into a new bitmap and can draw the current mouse cursor on
' top of it. GetScreenShot copies the screen area, then calls CaptureCursor, which asks User32 for
' the cursor, copies its icon, turns it into a managed bitmap and works out where the image's
' top-left corner sits on screen. GetScreenShot moves that point into the bitmap's own
' coordinates, draws the cursor if the point falls inside, and disposes the cursor bitmap. The
' caller owns the returned bitmap.
Imports System.Drawing
Imports System.Runtime.InteropServices

Friend Class ScreenCapture

    ''' <summary>
    ''' Mirrors the Win32 cursor structure; cbSize must hold the structure's size before
    ''' GetCursorInfo is called.
    ''' </summary>
    Private Structure CURSORINFO
        Public cbSize As Int32
        Public flags As Int32
        Public hCursor As IntPtr
        Public ptScreenPos As Point
    End Structure

    ''' <summary>
    ''' HotSpot holds the screen position of the cursor image's top-left corner, not the hotspot
    ''' itself; BMP is Nothing when no cursor could be read.
    ''' </summary>
    Private Structure CursorImage
        Public HotSpot As Point
        Public BMP As Bitmap
    End Structure

    Private Structure ICONINFO
        Public fIcon As Boolean
        Public xHotspot As Integer
        Public yHotspot As Integer
        Public hbmMask As IntPtr
        Public hbmColor As IntPtr
    End Structure

    <DllImport("User32", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)>
    Private Shared Function GetIconInfo(ByVal hIcon As IntPtr, ByRef piconinfo As ICONINFO) As Boolean
    End Function

    <DllImport("User32", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)>
    Private Shared Function CopyIcon(ByVal hIcon As IntPtr) As IntPtr
    End Function

    <DllImport("User32", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)>
    Private Shared Function GetCursorInfo(ByRef pci As CURSORINFO) As Boolean
    End Function

    <DllImport("User32", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)>
    Private Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Frees a GDI bitmap handle, such as those that GetIconInfo and Bitmap.GetHbitmap create.
    ''' </summary>
    <DllImport("gdi32", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)>
    Friend Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function


    ''' <summary>
    ''' ShotLocation is in screen coordinates, and ShotSize sets both the bitmap size and the area
    ''' copied.
    ''' </summary>
    Public Shared Function GetScreenShot(ShotLocation As Point, ShotSize As Size, IncludeCursor As Boolean) As Bitmap
        Dim tmpBitmap As Bitmap = Nothing
        Try
            tmpBitmap = New Bitmap(ShotSize.Width, ShotSize.Height)
            Using g As Graphics = Graphics.FromImage(tmpBitmap)
                g.CopyFromScreen(ShotLocation, New Point(0, 0), ShotSize)
            End Using
            If Not IncludeCursor Then
                Return tmpBitmap
            End If

            Dim CursorPhoto As CursorImage = CaptureCursor()
            If Not CursorPhoto.BMP Is Nothing Then
                ' With the cursor corner at (500,300) and ShotLocation (400,200), the cursor is
                ' drawn at (100,100) in the bitmap.
                Dim P As New Point(CursorPhoto.HotSpot.X - ShotLocation.X, CursorPhoto.HotSpot.Y - ShotLocation.Y)
                ' A corner at or past the right or bottom edge skips drawing; a cursor only partly
                ' inside is clipped by the bitmap.
                If P.X < ShotSize.Width AndAlso P.Y < ShotSize.Height Then
                    Dim S As New Size(CursorPhoto.BMP.Width, CursorPhoto.BMP.Height)
                    Dim R As New Rectangle(P, S)
                    Using g As Graphics = Graphics.FromImage(tmpBitmap)
                        g.DrawImage(CursorPhoto.BMP, R)
                        g.Flush()

                    End Using
                End If
                ' The cursor bitmap is freed whether or not it was drawn.
                CursorPhoto.BMP.Dispose()
            End If
            Return tmpBitmap
        Catch
            ' The caller gets only Nothing, so a screenshot that failed half-way is freed here.
            If tmpBitmap IsNot Nothing Then tmpBitmap.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' Returns an empty CursorImage, with BMP Nothing, when GetCursorInfo or GetIconInfo fails.
    ''' </summary>
    Private Shared Function CaptureCursor() As CursorImage
        Dim CurInfo As New CURSORINFO
        ' GetCursorInfo fails unless cbSize is set first.
        CurInfo.cbSize = Marshal.SizeOf(CurInfo)
        Dim CurIconInfo As ICONINFO
        Dim hIcon As IntPtr
        Dim Icon As Icon
        Dim X, Y As Integer

        If GetCursorInfo(CurInfo) Then
            ' Working on a copy gives this method a handle it may destroy without touching the
            ' system cursor.
            hIcon = CopyIcon(CurInfo.hCursor)
            If GetIconInfo(hIcon, CurIconInfo) Then
                ' Pointer at (500,300) with hotspot (10,10) gives an image corner of (490,290).
                X = CurInfo.ptScreenPos.X - CurIconInfo.xHotspot
                Y = CurInfo.ptScreenPos.Y - CurIconInfo.yHotspot
                Icon = Icon.FromHandle(hIcon)
                Dim CursorImage As CursorImage
                ' ToBitmap makes an independent bitmap, so it outlives the DestroyIcon below.
                CursorImage.BMP = Icon.ToBitmap()
                CursorImage.HotSpot = New Point(X, Y)
                ' The wrapper icon owns neither the copied handle nor the two bitmaps that
                ' GetIconInfo made, so all three are freed once the image is copied.
                DeleteObject(CurIconInfo.hbmMask)
                DeleteObject(CurIconInfo.hbmColor)
                DestroyIcon(hIcon)
                Return CursorImage
            End If
            ' GetIconInfo failed, but the copied icon must still be freed.
            DestroyIcon(hIcon)
        End If
        Return New CursorImage()
    End Function
End Class
