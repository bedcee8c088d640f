Imports System.Drawing
Imports System.IO
Imports System.Security

''' <summary>
''' Buffers screenshots in memory on a UI timer and writes them as one animated GIF. It owns and
''' disposes every buffered Bitmap.
''' </summary>
Friend Class gifFromScreen
    Implements IDisposable


    Private WithEvents CaptureTimer As New System.Windows.Forms.Timer
    Private ImageBuffer As New List(Of Bitmap)
    Private disposedValue As Boolean = False

    Public Property CaptureSize As Size = New Size(100, 100)
    Public Property CaptureLocation As Point = New Point(0, 0)
    Public Property CaptureCursor As Boolean = False
    Public Property Repeat As Boolean = True
    ''' <summary>
    ''' Milliseconds between frames, so 200 gives about 5 frames per second.
    ''' </summary>
    Public Property FrameDelay As Integer = 200
    Public Property MetadataComment As New List(Of String)

    Public ReadOnly Property BufferCount As Integer
        Get
            Return ImageBuffer.Count
        End Get
    End Property

    Default Public ReadOnly Property BufferItem(Index As Integer) As Bitmap
        Get
            ' Only the upper bound is checked here, so a negative index goes on to the List.
            If Index < ImageBuffer.Count Then
                Return ImageBuffer.Item(Index)
            End If
            Throw New ArgumentException("Index is out of range.")
        End Get
    End Property

    Public Sub StartCapturing()

        ' The interval is read only at start, so changing FrameDelay mid-capture has no effect
        ' until the next start.
        CaptureTimer.Interval = FrameDelay
        CaptureTimer.Start()

    End Sub

    Public Sub StopCapturing()

        CaptureTimer.Stop()

    End Sub

    Public Sub ClearBuffer()

        Try
            For Each bmp As Bitmap In ImageBuffer
                ' A failed capture left Nothing here; the frames after it are freed all the same.
                If bmp IsNot Nothing Then bmp.Dispose()
            Next
        Catch
        End Try
        ImageBuffer.Clear()

    End Sub

    ''' <summary>
    ''' Encoding leaves the buffer intact. ClearBuffer frees the frames afterwards.
    ''' </summary>
    Public Sub EncodeAnimatedGif(Path As String)

        Dim AnimGenerator As New frmsavegif

        For Each bmp As Bitmap In ImageBuffer
            AnimGenerator.AddFrame(bmp)
        Next

        AnimGenerator.FrameDelay = Me.FrameDelay
        AnimGenerator.MetadataString = Me.MetadataComment
        AnimGenerator.Repeat = Me.Repeat

        ' Using closes the file even when Save throws, for example on an empty buffer.
        Using FS As New FileStream(Path, FileMode.Create)
            AnimGenerator.Save(FS)
        End Using

    End Sub

    Private Sub CaptureTimer_Tick(sender As Object, e As EventArgs) Handles CaptureTimer.Tick

        ' GetScreenShot returns Nothing when capture fails, and that entry is added as it is.
        ImageBuffer.Add(ScreenCapture.GetScreenShot(CaptureLocation, CaptureSize, CaptureCursor))

    End Sub

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                ' Disposing the timer stops it, so a capture still running adds nothing more.
                CaptureTimer.Dispose()
                Try
                    For Each bmp As Bitmap In ImageBuffer
                        If bmp IsNot Nothing Then bmp.Dispose()
                    Next
                Catch
                End Try
                ImageBuffer.Clear()
            End If

        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
