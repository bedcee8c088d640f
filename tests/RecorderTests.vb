''' <summary>
''' The capture half of the screen recorder, begun behind the licence check by creating its
''' objects directly. Its saving half encodes with WPF, which does not run under Mono.
''' </summary>
Public Class RecorderTests

    <Fact>
    Public Sub CaptureBuffersFramesOfTheCaptureSizeAndClearBufferEmptiesIt()
        Using gif As New gifFromScreen With {.CaptureLocation = New Point(10, 20), .CaptureSize = New Size(40, 30), .FrameDelay = 50}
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

    ''' <summary>
    ''' Stop names the recording after the first number not yet on the Desktop. The encoding that
    ''' follows fails here, with no WPF and no frames.
    ''' </summary>
    <Fact>
    Public Sub StopKeepsAnEarlierRecordingAndTakesTheNextNumber()
        Dim earlier As String = Path.Combine(Desktop(), "recording1.gif")
        File.WriteAllText(earlier, "earlier")
        ' Under Mono, once frmsavegif has failed to load, My.Forms, which holds a field of that
        ' type, fails too; loading it first keeps the tests that run after this one working.
        Dim forms As Object = TelmeVo.My.MyProject.Forms
        Using rec As New frmrecordgif
            Record.Exception(Sub() GetType(frmrecordgif).GetMethod("Button2_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(rec, {rec, EventArgs.Empty}))
            Assert.Equal(2, rec.filecount)
            Assert.Equal("earlier", File.ReadAllText(earlier))
        End Using
    End Sub
End Class
