''' <summary>
''' The capture half of the screen recorder, begun behind the licence check by creating its
''' objects directly. Its saving half encodes with WPF, which does not run under Mono.
''' </summary>
Public Class RecorderTests

    <Fact>
    Public Sub CaptureBuffersFramesOfTheCaptureSizeAndClearBufferEmptiesIt()
        Using gif As New gifFromScreen With {.CaptureLocation = New Point(10, 20), .CaptureSize = New Size(40, 30), .FrameRate = 50}
            gif.StartCapturing()
            Pump(400)
            gif.StopCapturing()
            Assert.InRange(gif.BufferCount, 1, 20)
            For i As Integer = 0 To gif.BufferCount - 1
                Assert.Equal(New Size(40, 30), gif(i).Size)
            Next
            gif.ClearBuffer()
            Assert.Equal(0, gif.BufferCount)
        End Using
    End Sub
End Class
