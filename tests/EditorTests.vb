Imports System.Reflection

''' <summary>
''' The editor (frmgartavia) opened as frmgiftube and frmblank open it, driven through its own keys,
''' menu items and mouse handlers.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Reflection flags for the non-public instance methods of the editor and of Control, used by
    ''' Tick and Wheel.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>An unregistered editor on file index of a new folder of n GIFs, as editorcontrolwindow opens it.</summary>
    Private Shared Function Editor(n As Integer, Optional index As Integer = 0) As frmgartavia
        ' Sorted by name because Directory.GetFiles gives no guaranteed order; the index then
        ' picks the same file on every run, and checks against pictureFileList rely on that order.
        Dim list As List(Of String) = Directory.GetFiles(GifFolder(n), "*.gif").OrderBy(Function(f) f).ToList()
        Dim ed As New frmgartavia With {.ClientSize = New Size(900, 400), .rd0 = "", .key0 = "", .registered = 0,
            .pt1029384756 = "", .basepath = Path.GetDirectoryName(list(0)), .imagelocation = list(index),
            .totalfilecount = list.Count, .pictureFileList = list, .selection = index, .selectedfile = index,
            .cv = 0, .nw = True, .loading = 1}
        ed.Show()
        Pump(100)
        Return ed
    End Function

    Private Shared Sub Frames(ed As frmgartavia, ParamArray frames As Bitmap())
        ' Replaces the frames with a new list and resets ImageCount to 0, so the shown index never
        ' points past the end of a shorter list.
        ed.BitMaps = frames.ToList()
        ed.ImageCount = 0
    End Sub

    ''' <summary>
    ''' Colours are compared as ARGB integers, because a named Color and an equal FromArgb Color are
    ''' not Equal.
    ''' </summary>
    Private Shared Function Rgb(r As Integer, g As Integer, b As Integer) As Integer
        Return Color.FromArgb(r, g, b).ToArgb()
    End Function

    Private Shared Function Px(b As Bitmap, Optional x As Integer = 0, Optional y As Integer = 0) As Integer
        Return b.GetPixel(x, y).ToArgb()
    End Function

    ''' <summary>
    ''' Opens the file only to read its top-left pixel; Using releases the file, so later loads of
    ''' the same GIF are not blocked.
    ''' </summary>
    Private Shared Function FilePx(file As String) As Integer
        Using b As New Bitmap(file)
            Return Px(b)
        End Using
    End Function

    Private Shared Sub Tick(ed As frmgartavia)
        ' Runs the playback timer's handler once by reflection, so a frame step happens at once
        ' and even while Timer1 is disabled.
        GetType(frmgartavia).GetMethod("Timer1_Tick", Flags).Invoke(ed, {ed, EventArgs.Empty})
    End Sub

    Private Shared Sub Wheel(ed As frmgartavia, delta As Integer)
        ' OnMouseWheel is protected on Control, hence the reflection; a delta of 120 is one notch,
        ' positive upward.
        GetType(Control).GetMethod("OnMouseWheel", Flags).Invoke(ed, {New MouseEventArgs(MouseButtons.None, 0, 0, 0, delta)})
    End Sub

    Private Shared Sub Drag(ed As frmgartavia, x0 As Integer, y0 As Integer, x1 As Integer, y1 As Integer)
        ' Sends down, move and up in that order on PictureBox1 with the left button, giving a crop
        ' its start and end points.
        ed.MoveForm1_MouseDown(ed.PictureBox1, New MouseEventArgs(MouseButtons.Left, 1, x0, y0, 0))
        ed.MoveForm1_MouseMove(ed.PictureBox1, New MouseEventArgs(MouseButtons.Left, 0, x1, y1, 0))
        ed.MoveForm1_MouseUp(ed.PictureBox1, New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
    End Sub

    ''' <summary>Presses a filter key, answers its "may take up to 30 seconds" MsgBox and lets Timer3 retitle.</summary>
    Private Shared Function Filter(ed As frmgartavia, key As Keys) As List(Of String)
        Dim texts As List(Of String) = Answer(Sub() Press(ed, key), DialogResult.OK)
        Pump(50)
        Return texts
    End Function

    ''' <summary>A 3x2 frame with red, lime, blue and yellow corners, white between them.</summary>
    Private Shared Function Corners() As Bitmap
        Dim b As Bitmap = Frame(Color.White, 3, 2)
        b.SetPixel(0, 0, Color.Red) : b.SetPixel(2, 0, Color.Lime)
        b.SetPixel(0, 1, Color.Blue) : b.SetPixel(2, 1, Color.Yellow)
        Return b
    End Function

    Private Shared Function CornersOf(b As Bitmap) As Color()
        ' Corners come in the order top-left, top-right, bottom-left, bottom-right; rebuilding
        ' each one from ARGB drops the named-colour identity.
        Return {b.GetPixel(0, 0), b.GetPixel(b.Width - 1, 0), b.GetPixel(0, b.Height - 1), b.GetPixel(b.Width - 1, b.Height - 1)}.
            Select(Function(c) Color.FromArgb(c.ToArgb())).ToArray()
    End Function

    <Fact>
    Public Sub PauseStopsPlayAndTurnsArrowsAndWheelIntoFrameSteps()
        Try
            Dim ed = Editor(2)
            Dim file As String = ed.imagelocation
            ' P pauses first, and the frames are swapped in afterwards, so stepping works on three
            ' known colours.
            Press(ed, Keys.P)
            Frames(ed, Frame(Color.Red), Frame(Color.Lime), Frame(Color.Blue))
            Assert.False(ed.Timer1.Enabled)
            Assert.False(ed.NextImageRightToolStripMenuItem.Enabled Or ed.PreviousImageLeftToolStripMenuItem.Enabled Or
                         ed.IncreaseSpeedToolStripMenuItem.Enabled Or ed.DecreaseSpeedToolStripMenuItem.Enabled)
            ' Up while paused leaves the interval at 30, whereas the ladder test shows that a
            ' playing editor goes to 1.
            Press(ed, Keys.Up)
            Assert.Equal(30, ed.Timer1.Interval)
            Dim steps As New List(Of Integer)
            For Each k In {Keys.Right, Keys.Right, Keys.Right, Keys.Left}
                Press(ed, k)
                Assert.Same(ed.BitMaps(ed.ImageCount), ed.PictureBox1.Image)
                steps.Add(ed.ImageCount)
            Next
            Wheel(ed, -120) : steps.Add(ed.ImageCount)
            Wheel(ed, 120) : steps.Add(ed.ImageCount)
            ' Starting from 0, two Rights give 1 and 2 and a third wraps to 0. Left wraps back to
            ' 2, the wheel down steps back to 1, and the wheel up steps forward to 2.
            Assert.Equal({1, 2, 0, 2, 1, 2}, steps)
            ' Stepping through frames must not load another file.
            Assert.Equal(file, ed.imagelocation)
            Press(ed, Keys.P)
            Assert.True(ed.Timer1.Enabled And ed.NextImageRightToolStripMenuItem.Enabled And ed.DecreaseSpeedToolStripMenuItem.Enabled)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub UpDownAndTheWheelWalkTheIntervalAndSpeedLadder()
        Try
            Dim ed = Editor(1)
            Assert.Equal(30, ed.Timer1.Interval)
            Dim seen As New List(Of String)
            Dim go = Sub(k As Keys, times As Integer)
                         For i = 1 To times
                             Press(ed, k)
                             seen.Add(ed.Timer1.Interval & "/" & ed.speedvar)
                         Next
                     End Sub
            ' Each Down slows by 30 ms, reaching 330 at speedvar -10, where the eleventh press
            ' stays put; ten Ups then return to 30/0.
            go(Keys.Down, 11)
            go(Keys.Up, 10)
            ' Faster than 30 the interval holds at 1 while speedvar counts up to 30; the 31st
            ' press wraps back to 30/0.
            go(Keys.Up, 31)
            go(Keys.Up, 2)
            go(Keys.Down, 2)
            ' While playing, the wheel changes speed rather than frames: down slows to 60/-1 and
            ' up returns to 30/0.
            Wheel(ed, -120) : seen.Add(ed.Timer1.Interval & "/" & ed.speedvar)
            Wheel(ed, 120) : seen.Add(ed.Timer1.Interval & "/" & ed.speedvar)
            Dim want As New List(Of String)
            ' Slower step i has interval 30 + 30 * i; for example i = 3 gives 120/-3.
            For i = 1 To 10 : want.Add((30 + 30 * i) & "/" & -i) : Next
            want.Add("330/-10")
            For i = 9 To 0 Step -1 : want.Add((30 + 30 * i) & "/" & -i) : Next
            For i = 1 To 30 : want.Add("1/" & i) : Next
            want.AddRange({"30/0", "1/1", "1/2", "1/1", "30/0", "60/-1", "30/0"})
            Assert.Equal(want, seen)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ReversePlayStepsBackAndWrapsAtBothEnds()
        Try
            Dim ed = Editor(1)
            ' The editor is paused, so only the direct Tick calls move the frame.
            Press(ed, Keys.P)
            Frames(ed, Frame(Color.Red), Frame(Color.Lime), Frame(Color.Blue))
            Dim seen As New List(Of Integer)
            Press(ed, Keys.I)
            ' Reverse play from frame 0 wraps to the last frame, 2, then goes to 1; after the
            ' second I, forward play goes from 1 to 2 and wraps to 0.
            Tick(ed) : seen.Add(ed.ImageCount)
            Assert.True(ed.ReversePlayIToolStripMenuItem.Checked)
            Tick(ed) : seen.Add(ed.ImageCount)
            Press(ed, Keys.I)
            Tick(ed) : seen.Add(ed.ImageCount)
            Tick(ed) : seen.Add(ed.ImageCount)
            Assert.False(ed.ReversePlayIToolStripMenuItem.Checked)
            Assert.Equal({2, 1, 2, 0}, seen)
            Assert.Same(ed.BitMaps(0), ed.PictureBox1.Image)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub GrayscaleSepiaAndXRayGiveTheirPixelsOnEveryFrameAndNameTheFilter()
        Try
            Dim ed = Editor(1)
            ' Each case holds a key, a filter name, two input colours and the expected ARGB at (5,
            ' 3). The grayscale values fit the truncated channel mean: 350 / 3 gives 116 and 61 /
            ' 3 gives 20. The X-Ray values, 139 and 235, are 255 minus those.
            Dim cases = {(Keys.D1, "Grayscale", Color.FromArgb(200, 100, 50), Rgb(116, 116, 116), Color.FromArgb(10, 20, 31), Rgb(20, 20, 20)),
                         (Keys.D2, "Sepia", Color.White, Rgb(255, 255, 239), Color.FromArgb(100, 50, 20), Rgb(82, 73, 57)),
                         (Keys.D4, "X-Ray", Color.FromArgb(200, 100, 50), Rgb(139, 139, 139), Color.FromArgb(10, 20, 31), Rgb(235, 235, 235))}
            For Each c In cases
                Frames(ed, Frame(c.Item3), Frame(c.Item5))
                ' Exactly one message box appears for each filter.
                Assert.Equal(1, Filter(ed, c.Item1).Count)
                Assert.Equal({c.Item4, c.Item6}, ed.BitMaps.Select(Function(b) Px(b, 5, 3)))
                Assert.Equal(c.Item2, ed.filtervar)
                ' The filter name appears in the title once Timer3 retitles the window.
                Assert.Contains("Filter: " & c.Item2 & " ~", ed.Text)
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub StereoscopicDoublesTheWidthOfEveryFrame()
        Try
            Dim ed = Editor(1)
            ' Three frames of different colours check that every frame is widened, not only the
            ' shown one.
            Frames(ed, Frame(Color.Gray, 40, 20), Frame(Color.Red, 40, 20), Frame(Color.Blue, 40, 20))
            Assert.Equal(1, Filter(ed, Keys.D6).Count)
            Assert.Equal({New Size(80, 20), New Size(80, 20), New Size(80, 20)}, ed.BitMaps.Select(Function(b) b.Size))
            ' A gray frame gives only grays; a colour could only come from past the frame's end.
            Dim gray As Bitmap = ed.BitMaps(0)
            Assert.All(Enumerable.Range(0, 80 * 20).Select(Function(i) gray.GetPixel(i Mod 80, i \ 80)), Sub(p) Assert.True(p.R = p.G AndAlso p.G = p.B))
            Assert.Contains("Filter: Stereoscopic ~", ed.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub NoFilterReloadsTheFramesFromImagelocation()
        Try
            ' Three GIFs, starting on the second file; after Grayscale, two extra red frames show
            ' whether No Filter replaces the whole list.
            Dim ed = Editor(3, 1)
            Filter(ed, Keys.D1)
            Assert.Contains("Filter: Grayscale ~", ed.Text)
            ed.BitMaps.AddRange({Frame(Color.Red), Frame(Color.Red)})
            Assert.Equal(1, Filter(ed, Keys.D0).Count)
            Assert.Equal(1, ed.BitMaps.Count)
            Assert.Equal(New Size(8, 8), ed.BitMaps(0).Size)
            ' The single frame's pixel matches the file at index 1, so the frames were reloaded
            ' from imagelocation and not kept from the altered list.
            Assert.Equal(FilePx(ed.pictureFileList(1)), Px(ed.BitMaps(0)))
            Assert.Contains("Filter: No Filter ~", ed.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub FlipsAndRotationsMoveTheCornersOfEveryFrame()
        Try
            Dim ed = Editor(1)
            Press(ed, Keys.P)
            Dim R = Color.Red, L = Color.Lime, B = Color.Blue, Y = Color.Yellow
            ' G mirrors left to right and Q top to bottom, both keeping 3x2; ] turns clockwise and
            ' [ counterclockwise, both giving 2x3. For ], the new top-left is the old bottom-left,
            ' which is blue.
            Dim cases = {(Keys.G, {L, R, Y, B}, New Size(3, 2)), (Keys.Q, {B, Y, R, L}, New Size(3, 2)),
                         (Keys.OemCloseBrackets, {B, R, Y, L}, New Size(2, 3)), (Keys.OemOpenBrackets, {L, Y, R, B}, New Size(2, 3))}
            For Each c In cases
                Frames(ed, Corners(), Corners())
                Press(ed, c.Item1)
                Assert.Equal(2, ed.BitMaps.Count)
                For Each f In ed.BitMaps
                    Assert.Equal(c.Item3, f.Size)
                    Assert.Equal(c.Item2.Select(Function(k) k.ToArgb()), CornersOf(f).Select(Function(k) k.ToArgb()))
                Next
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>Box 400x200, frame 100x100: the height fits, the image is drawn 200 wide from x = 100.</summary>
    <Fact>
    Public Sub CropCutsTheDraggedAreaOutOfEveryFrame()
        Try
            Dim ed = Editor(1)
            Press(ed, Keys.P)
            Dim f As Bitmap = Frame(Color.White, 100, 100)
            f.SetPixel(10, 10, Color.Red) : f.SetPixel(59, 59, Color.Blue) : f.SetPixel(60, 60, Color.Lime)
            Frames(ed, f, New Bitmap(f))
            ed.PictureBox1.Size = New Size(400, 200)
            ' Right while paused moves to frame 1, so the crop must still reach frame 0.
            Press(ed, Keys.Right)
            Press(ed, Keys.V)
            ' Box points map to image points as ((x - 100) / 2, y / 2), so (120, 20) becomes (10,
            ' 10) and (220, 120) becomes (60, 60). The result is a 50x50 cut that keeps red at
            ' (10, 10) and blue at (59, 59) but not lime at (60, 60).
            Drag(ed, 120, 20, 220, 120)
            Assert.Equal(2, ed.BitMaps.Count)
            For Each b In ed.BitMaps
                Assert.Equal(New Size(50, 50), b.Size)
                Assert.Equal({Rgb(255, 0, 0), Rgb(0, 0, 255)}, {Px(b, 0, 0), Px(b, 49, 49)})
            Next
            Assert.Same(ed.BitMaps(ed.ImageCount), ed.PictureBox1.Image)
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>Box 400x200, frame 200x50: the width fits at half scale, the image is drawn 100 high from y = 50.</summary>
    <Fact>
    Public Sub CropMapsWideFramesAndBackwardDragsAndCropsOnlyOncePerV()
        Try
            Dim ed = Editor(1)
            Press(ed, Keys.P)
            Dim f As Bitmap = Frame(Color.White, 200, 50)
            f.SetPixel(20, 5, Color.Red) : f.SetPixel(69, 44, Color.Blue)
            Frames(ed, f)
            ed.PictureBox1.Size = New Size(400, 200)
            Press(ed, Keys.Right)
            Press(ed, Keys.V)
            ' A drag of zero size must leave the frame object untouched.
            Drag(ed, 140, 140, 140, 140)
            Assert.Same(f, ed.BitMaps.Single())
            Press(ed, Keys.V)
            ' A backward drag is put in order first, giving (40, 60) to (140, 140). That maps by
            ' (x / 2, (y - 50) / 2) to (20, 5) and (70, 45), a 50x40 cut with red at its origin
            ' and blue at (49, 39).
            Drag(ed, 140, 140, 40, 60)
            Dim b As Bitmap = ed.BitMaps.Single()
            Assert.Equal(New Size(50, 40), b.Size)
            Assert.Equal({Rgb(255, 0, 0), Rgb(0, 0, 255)}, {Px(b, 0, 0), Px(b, 49, 39)})
            ' No V was pressed before this drag, so the frame must not be cropped again.
            Drag(ed, 0, 0, 30, 30)
            Assert.Same(b, ed.BitMaps.Single())
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub PlusCopiesTheShownFrameToTheEndAndMinusDropsItDownToOneFrame()
        Try
            Dim ed = Editor(1)
            Press(ed, Keys.P)
            Frames(ed, Frame(Color.Red), Frame(Color.Lime), Frame(Color.Blue))
            ' Shows the lime frame at index 1.
            ed.ImageCount = 1
            Press(ed, Keys.Oemplus)
            Assert.Equal({Rgb(255, 0, 0), Rgb(0, 255, 0), Rgb(0, 0, 255), Rgb(0, 255, 0)}, ed.BitMaps.Select(Function(b) Px(b)))
            ' Plus appends a separate copy, not the same Bitmap object.
            Assert.NotSame(ed.BitMaps(1), ed.BitMaps(3))
            ' Minus removes the shown frame, index 1, and shows frame 0.
            Press(ed, Keys.OemMinus)
            Assert.Equal({Rgb(255, 0, 0), Rgb(0, 0, 255), Rgb(0, 255, 0)}, ed.BitMaps.Select(Function(b) Px(b)))
            Assert.Equal(0, ed.ImageCount)
            For i = 1 To 3 : Press(ed, Keys.OemMinus) : Next
            Press(ed, Keys.Oemplus)
            Assert.Equal(1, ed.BitMaps.Count)
            Assert.Same(ed.BitMaps(0), ed.PictureBox1.Image)
            ' P restarts play, and the add and drop items must be disabled while playing.
            Press(ed, Keys.P)
            Pump(100)
            Assert.False(ed.AddframeToolStripMenuItem.Enabled Or ed.DropframeStripMenuItem.Enabled)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub RightAndLeftWhilePlayingLoadTheNextAndPreviousFileAndWrap()
        Try
            Dim ed = Editor(3)
            Dim seen As New List(Of Integer)
            For Each k In {Keys.Right, Keys.Right, Keys.Right, Keys.Left, Keys.Left}
                ' Set before each key, so the check below shows that every file load resets the
                ' filter name.
                ed.filtervar = "Sepia"
                Press(ed, k)
                seen.Add(ed.selectedfile)
                Assert.Equal(ed.pictureFileList(ed.selectedfile), ed.imagelocation)
                Assert.Equal(FilePx(ed.imagelocation), Px(ed.BitMaps.Single()))
                Assert.Equal("No Filter", ed.filtervar)
            Next
            ' With three files starting at 0, Right goes to 1 and 2 and then wraps to 0; Left
            ' wraps to 2, then goes to 1.
            Assert.Equal({1, 2, 0, 2, 1}, seen)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub RLoadsARandomFileOfTheList()
        Try
            Dim ed = Editor(3)
            Frames(ed, Frame(Color.Red))
            ' Set so the load can be seen to reset it.
            ed.filtervar = "Sepia"
            Press(ed, Keys.R)
            ' The choice is random, so the test checks only its range and that selectedfile and
            ' imagelocation agree with it.
            Assert.InRange(ed.selection, 0, 2)
            Assert.Equal(ed.selection, ed.selectedfile)
            Assert.Equal(ed.pictureFileList(ed.selection), ed.imagelocation)
            Assert.Equal(New Size(8, 8), ed.BitMaps.Single().Size)
            Assert.Equal(FilePx(ed.imagelocation), Px(ed.BitMaps(0)))
            Assert.Equal("No Filter", ed.filtervar)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub EnterStartsAndStopsTheSlideshow()
        Try
            Dim ed = Editor(3)
            Frames(ed, Frame(Color.Red))
            ' Enter starts the slideshow on Timer2, and the long pump gives it time to run.
            Press(ed, Keys.Enter)
            Pump(1300)
            Assert.True(ed.Timer2.Enabled And ed.StartstopSlideshowEnterToolStripMenuItem.Checked)
            Assert.Equal(New Size(8, 8), ed.BitMaps(0).Size)
            Press(ed, Keys.Enter)
            Pump(100)
            Assert.False(ed.Timer2.Enabled Or ed.StartstopSlideshowEnterToolStripMenuItem.Checked)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub TabCyclesBlackRandomColourAndSeeThroughGray()
        Try
            Dim ed = Editor(1)
            Dim seen As New List(Of String)
            ' Each Tab advances cv: 1 gives a random colour, 2 gray and 0 black.
            For i = 1 To 3
                Press(ed, Keys.Tab)
                Pump(50)
                seen.Add(ed.cv & ":" & If(ed.BackColor.ToArgb() = Color.Black.ToArgb(), "black", If(ed.BackColor.ToArgb() = Color.Gray.ToArgb(), "gray", "colour")))
            Next
            Assert.Equal({"1:colour", "2:gray", "0:black"}, seen)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub BackspaceTogglesOnTop()
        Try
            Dim ed = Editor(1)
            Press(ed, Keys.Back)
            Pump(100)
            ' The on-top state shows in three places: TopMost, the menu check and a trailing '*'
            ' in the title.
            Assert.True(ed.TopMost And ed.OnTopShiftToolStripMenuItem.Checked)
            Assert.EndsWith("*", ed.Text)
            Press(ed, Keys.Back)
            Pump(100)
            Assert.False(ed.TopMost Or ed.OnTopShiftToolStripMenuItem.Checked)
            Assert.False(ed.Text.EndsWith("*"))
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>
    ''' Mono reads a shown window's state back from X, where without a window manager nothing
    ''' maximizes it; an editor not yet shown keeps the state that WindowChange sets.
    ''' </summary>
    <Fact>
    Public Sub SpaceMaximizesBorderlessAndRestores()
        ' Created without the Editor helper's setup, so Finally disposes it directly.
        Dim ed As New frmgartavia
        Try
            Press(ed, Keys.Space)
            Pump(100)
            Assert.Equal(FormWindowState.Maximized & "/" & FormBorderStyle.None, ed.WindowState & "/" & ed.FormBorderStyle)
            Press(ed, Keys.Space)
            Pump(100)
            Assert.Equal(FormWindowState.Normal & "/" & FormBorderStyle.SizableToolWindow, ed.WindowState & "/" & ed.FormBorderStyle)
        Finally
            ed.Dispose()
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub EscapeClosesTheEditor()
        Try
            Dim ed = Editor(1)
            Press(ed, Keys.Escape)
            Pump(50)
            ' Escape must dispose the form, not merely hide it, and remove it from
            ' Application.OpenForms.
            Assert.True(ed.IsDisposed)
            Assert.DoesNotContain(ed, Application.OpenForms.Cast(Of Form)())
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub F1WhileUnregisteredSaysFreeware()
        Try
            Dim ed = Editor(1)
            ' Exactly one message box appears, with the about text and the unregistered status.
            Assert.Equal({"GARTAVIA Studio v1.0 © Jordan Example" & vbCrLf & "License Status: Unregistered (Freeware)"},
                         Answer(Sub() Press(ed, Keys.F1), DialogResult.OK))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub F3AndShiftStayDisabledWhileUnregistered()
        Try
            Dim ed = Editor(1)
            Pump(100)
            ' With registered set to 0, both the save item and the capture item are disabled.
            Assert.False(ed.SaveGifToFileF3ToolStripMenuItem.Enabled Or ed.GifscreencapturetoolToolStripMenuItem.Enabled)
            Dim before As Integer = Application.OpenForms.Count
            ' No message box may appear and no form may open, so F3 and Shift do nothing while
            ' unregistered.
            Assert.Empty(Answer(Sub()
                                    Press(ed, Keys.F3)
                                    Press(ed, Keys.ShiftKey)
                                    Pump(100)
                                End Sub))
            Assert.Equal(before, Application.OpenForms.Count)
        Finally
            CloseAll()
        End Try
    End Sub
End Class
