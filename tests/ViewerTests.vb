''' <summary>The viewer: frmgiftube's commands on the frmblank children that show the GIFs.</summary>
Public Class ViewerTests

    <Fact>
    Public Sub AddNewOpensOneChildAndMultipleNewFourOnGifsOfTheList()
        Dim main = MainWindow(GifFolder(3))
        Try
            ' One A press gives exactly one child. Add pumps 300 ms after each press.
            Add(main, 1)
            Assert.Single(main.MdiChildren)
            ' M on top of the existing child brings the total to five, so M adds four children.
            ' Their windowcount values must be 1 to 5 with none repeated.
            Press(main, Keys.M)
            Pump(300)
            Dim kids = Children(main)
            Assert.Equal({1, 2, 3, 4, 5}, kids.Select(Function(c) c.windowcount).OrderBy(Function(n) n))
            ' Shown returns -1 for a child whose ImageLocation is not in its own list; no child
            ' may do so.
            Assert.DoesNotContain(-1, Shown(kids))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub WithoutGifsNewSlideshowAllAndColorizeAllDoNothing()
        ' GifFolder(0) makes an empty folder, so every command below runs with no GIFs at all.
        Dim main = MainWindow(GifFolder(0))
        Try
            Press(main, Keys.A)
            Press(main, Keys.M)
            Press(main, Keys.Enter)
            main.ToolStripMenuItem10a.PerformClick()
            Press(main, Keys.C)
            Pump(200)
            Assert.Empty(main.MdiChildren)
            ' Or on two Booleans is False only when both menu items are disabled.
            Assert.False(main.AddNewAToolStripMenuItem.Enabled Or main.MultipleNewMToolStripMenuItem.Enabled)
            ' Both values are compared as strings so that a Boolean and a caption fit in one
            ' array.
            Assert.Equal({"False", "[]"}, {main.Timer2.Enabled.ToString(), main.ToolStripMenuItem10a.Text})
            Assert.Equal({0, Color.Black.ToArgb()}, {main.cv, main.BackColor.ToArgb()})
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SortAllTilesTheChildrenSideBySide()
        Dim main = MainWindow(GifFolder(3))
        Try
            ' M from no children opens four of them, the count the loop below expects.
            Press(main, Keys.M)
            Pump(300)
            For Each c In Children(main)
                ' Every child is first given the same small rectangle, so only the tiling can move
                ' them apart.
                c.Bounds = New Rectangle(30, 40, 60, 50)
            Next
            Press(main, Keys.S)
            Pump(100)
            Dim client = main.Controls.OfType(Of MdiClient).Single().ClientSize
            ' The children are sorted by Left so that kids(i) is the i-th column.
            Dim kids = Children(main).OrderBy(Function(c) c.Left).ToArray()
            For i As Integer = 0 To 3
                Assert.Equal(0, kids(i).Top)
                ' Each column starts near i quarters of the client width, within 2 pixels. For
                ' example, a width of 800 gives lefts of 0, 200, 400 and 600.
                Assert.InRange(kids(i).Left, i * client.Width \ 4 - 2, i * client.Width \ 4 + 2)
                Assert.InRange(kids(i).Height, client.Height, client.Height + 30)
                Assert.Equal(FormBorderStyle.None, kids(i).FormBorderStyle)
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>
    ''' Clear all (E) closes four children at once; close (H) on the only child closes it through
    ''' its timer. Either way colour, selector, window count and the group slideshow reset.
    ''' </summary>
    <Fact>
    Public Sub ClearAllAndClosingTheLastChildResetColourSelectorCountAndSlideshow()
        Dim main = MainWindow(GifFolder(3))
        Try
            ' The loop runs twice. On the first pass E clears four children; on the second, H
            ' closes a single child.
            For Each clearall In {True, False}
                If clearall Then Press(main, Keys.M) Else Add(main, 1)
                Pump(300)
                ' C, K and Enter switch on colouring, the selector and the group slideshow, so
                ' that their resets can be seen afterwards.
                Press(main, Keys.C)
                Press(main, Keys.K)
                Press(main, Keys.Enter)
                If clearall Then Press(main, Keys.E) Else main.CloseHToolStripMenuItem.PerformClick()
                Pump(300)
                Assert.Empty(main.MdiChildren)
                Assert.Equal({0, 0, 0, Color.Black.ToArgb()}, {main.cv, main.kv, main.count, main.BackColor.ToArgb()})
                Assert.Equal({"False", "[]"}, {main.Timer2.Enabled.ToString(), main.ToolStripMenuItem10a.Text})
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub CloseMarksTheFocusedChildWhoseTimerClosesIt()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 2)
            ' Single requires that exactly one of the two children has focus.
            Dim shut = Children(main).Single(Function(c) c.Focused)
            Dim kept = Children(main).Single(Function(c) Not c.Focused)
            main.CloseHToolStripMenuItem.PerformClick()
            ' The menu click only sets closevar on the focused child. The 200 ms pump below lets
            ' that child's timer close it.
            Assert.Equal({1, 0}, {shut.closevar, kept.closevar})
            Pump(200)
            Assert.True(shut.IsDisposed)
            Assert.Same(kept, main.MdiChildren.Single())
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ViewFolderListsTheChosenFolderWithOrWithoutSubfolders()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim other = Nested()
            ' Reply picks the folder and presses OK. The second modal window that follows gets
            ' Yes, and the list then also holds sub/z.gif. No gives only the top-level GIFs.
            Reply(Sub() Press(main, Keys.D), main.FolderBrowserDialog1, other, DialogResult.Yes)
            Assert.Equal(other, main.pictureFolder)
            ' The lists are sorted ordinally, so the comparison does not depend on the order in
            ' which the files are enumerated.
            Assert.Equal(Gifs(other, "a", "b", "sub/z"), Sorted(main.pictureFileList))
            Reply(Sub() Press(main, Keys.D), main.FolderBrowserDialog1, other, DialogResult.No)
            Assert.Equal(Gifs(other, "a", "b"), Sorted(main.pictureFileList))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub CancellingViewFolderOrMultipleFoldersKeepsTheList()
        Dim folder = GifFolder(3)
        Dim main = MainWindow(folder)
        Try
            Dim before = Sorted(main.pictureFileList)
            ' Cancelling the folder dialog opens no further window, so exactly one modal window is
            ' counted.
            Assert.Equal(1, Reply(Sub() Press(main, Keys.D), main.FolderBrowserDialog1, DialogResult.Cancel))
            ' Here a folder is picked, but the window that follows is cancelled; the list must
            ' still stay as it was.
            Reply(Sub() Press(main, Keys.D), main.FolderBrowserDialog1, Nested(), DialogResult.Cancel)
            Assert.Equal(1, Reply(Sub() Press(main, Keys.F5), main.FolderBrowserDialog3, DialogResult.Cancel))
            Assert.Equal(before, Sorted(main.pictureFileList))
            Assert.Equal(folder, main.pictureFolder)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub MultipleViewFoldersJoinTheChosenFoldersUntilCancel()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim one = Nested()
            Dim two = Nested()
            ' Six modal windows open in all. Folder one is answered No and gives top-level GIFs
            ' only. Folder two is answered Yes and includes sub/z. The third folder is followed by
            ' Cancel, and nothing from it is added.
            Assert.Equal(6, Reply(Sub() Press(main, Keys.F5), main.FolderBrowserDialog3, one, DialogResult.No, two, DialogResult.Yes, Nested(), DialogResult.Cancel))
            Assert.Equal(Sorted(Gifs(one, "a", "b").Concat(Gifs(two, "a", "b", "sub/z"))), Sorted(main.pictureFileList))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ChangeDefaultStartupFolderRewritesTheStartFile()
        Dim main = MainWindow(GifFolder(3))
        Try
            Dim one = Nested()
            ' Answering Yes to the second window writes the folder followed by "<", and No writes
            ' it followed by ">". Cancel leaves the file unchanged.
            Reply(Sub() Press(main, Keys.F4), main.FolderBrowserDialog2, one, DialogResult.Yes)
            Assert.Equal("1:" & one & "<**", File.ReadAllText(StartFile()))
            Dim two = Nested()
            Reply(Sub() Press(main, Keys.F4), main.FolderBrowserDialog2, two, DialogResult.No)
            Assert.Equal("1:" & two & ">**", File.ReadAllText(StartFile()))
            Reply(Sub() Press(main, Keys.F4), main.FolderBrowserDialog2, one, DialogResult.Cancel)
            Assert.Equal("1:" & two & ">**", File.ReadAllText(StartFile()))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub NextAndPreviousStepThroughTheSortedListAndWrapAtBothEnds()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim c = Children(main).Single()
            ' The starting index i is read first, so each expected step below is written as an
            ' offset from i, modulo 3.
            Dim i = Shown(c)(0)
            Dim steps As New List(Of Integer)
            ' The test makes three Next clicks, then three Previous clicks, then presses ], [ and
            ' [ on the child itself.
            For Each item In {main.NextImageRightToolStripMenuItem, main.PreviousImageLeftToolStripMenuItem}
                For k As Integer = 1 To 3
                    item.PerformClick()
                    steps.Add(Shown(c)(0))
                Next
            Next
            For Each key In {Keys.OemCloseBrackets, Keys.OemOpenBrackets, Keys.OemOpenBrackets}
                Press(c, key)
                steps.Add(Shown(c)(0))
            Next
            ' Starting from i = 2, the steps trace 0, 1, 2, then 1, 0, 2, then 0, 2, 1. Both ends
            ' wrap around.
            Assert.Equal({1, 2, 0, 2, 1, 0, 1, 0, 2}.Select(Function(d) (i + d) Mod 3), steps)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub RandomChangesTheFocusedChildRefreshAllAndUEveryChild()
        Dim main = MainWindow(GifFolder(4))
        Try
            Add(main, 2)
            Dim one = Children(main).Single(Function(c) c.Focused)
            Dim two = Children(main).Single(Function(c) Not c.Focused)
            ' Steer(one) fixes the focused child's next pick. The other child is expected to keep
            ' its current GIF.
            Dim want = {Steer(one), Shown(two)(0)}
            ' Steering two as well makes any change to it show up, because Steer always aims at a
            ' different index than the one shown.
            Steer(two)
            main.RandomRToolStripMenuItem.PerformClick()
            Assert.Equal(want, Shown(one, two))
            want = {Steer(one), Steer(two)}
            ' ControlKey and U are each expected to change both children to their steered picks.
            Press(main, Keys.ControlKey)
            Assert.Equal(want, Shown(one, two))
            want = {Steer(one), Steer(two)}
            Press(main, Keys.U)
            Assert.Equal(want, Shown(one, two))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub IndividualSlideshowShowsANewGifAtTheChosenInterval()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim c = Children(main).Single()
            ' D0 sets the slideshow interval to 500 ms, as the digit test below confirms.
            Press(main, Keys.D0)
            Dim was = Shown(c)(0)
            Dim pick = Steer(c)
            main.IndividualSlideshowWToolStripMenuItem1.PerformClick()
            Assert.True(c.Timer2.Enabled)
            ' The test waits up to 1.5 s for the shown index to change. The new index must be the
            ' one Steer chose.
            PumpUntil(Function() Shown(c)(0) <> was, 1500)
            Assert.Equal(pick, Shown(c)(0))
            Assert.True(main.IndividualSlideshowWToolStripMenuItem1.Checked)
            Assert.True(main.SecToolStripMenuItem0.Checked)
            ' Pressing W on the child stops its slideshow timer.
            Press(c, Keys.W)
            Assert.False(c.Timer2.Enabled)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub DigitsSetHalfSecondStepsAndUpDownStayBetween500And5000()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim c = Children(main).Single()
            For d As Integer = 0 To 9
                ' Keys.D0 + d gives D0 to D9 because their key codes are consecutive. The interval
                ' becomes 500 + 500·d, so D3 gives 2000.
                Press(main, Keys.D0 + d)
                Assert.Equal(500 + 500 * d, c.Timer2.Interval)
            Next
            ' Down at 5000 stays at 5000. Each Up lowers the interval by 500, and one more Up at
            ' 500 stays at 500.
            Press(c, Keys.Down)
            Assert.Equal(5000, c.Timer2.Interval)
            For d As Integer = 8 To 0 Step -1
                Press(c, Keys.Up)
                Assert.Equal(500 + 500 * d, c.Timer2.Interval)
            Next
            Press(c, Keys.Up)
            Assert.Equal(500, c.Timer2.Interval)
            ' Down then climbs back in 500 ms steps, from 1000 up to 5000.
            For d As Integer = 1 To 9
                Press(c, Keys.Down)
                Assert.Equal(500 + 500 * d, c.Timer2.Interval)
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SlideshowAllGivesEveryChildANewGifAndTogglesTheCaption()
        Dim main = MainWindow(GifFolder(4))
        Try
            Add(main, 2)
            Dim kids = Children(main)
            Press(main, Keys.Enter)
            Assert.True(main.Timer2.Enabled)
            ' Enter starts the group slideshow at a fixed 2000 ms and switches the caption to
            ' "][".
            Assert.Equal(2000, main.Timer2.Interval)
            Assert.Equal("][", main.ToolStripMenuItem10a.Text)
            Dim was = Shown(kids)
            Dim want = {Steer(kids(0)), Steer(kids(1))}
            ' The wait of up to 3 s covers one 2 s interval plus some slack. Each child must then
            ' show its steered pick.
            PumpUntil(Function() Not Shown(kids).SequenceEqual(was), 3000)
            Assert.Equal(want, Shown(kids))
            Press(main, Keys.Enter)
            Assert.False(main.Timer2.Enabled)
            Assert.Equal("[]", main.ToolStripMenuItem10a.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SlideshowAllPausesWhileTheChildIsMaximized()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim c = Children(main).Single()
            Press(main, Keys.Enter)
            ' Space maximizes the child, and the zoom test shows a second Space restoring it.
            ' While the child is maximized, the main Timer2 is off but its menu item stays
            ' checked.
            Press(c, Keys.Space)
            Pump(100)
            Assert.False(main.Timer2.Enabled)
            Assert.True(main.SlideshowAllEnterToolStripMenuItem.Checked)
            Press(c, Keys.Space)
            Pump(100)
            Assert.True(main.Timer2.Enabled)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ColorizeAllAndOAndIColourTheBackgrounds()
        Dim main = MainWindow(GifFolder(3))
        Try
            Press(main, Keys.M)
            Pump(300)
            Dim kids = Children(main)
            ' With four children, C colours the main window and every child away from black and
            ' sets cv to 1.
            Press(main, Keys.C)
            Assert.Equal(1, main.cv)
            For Each f As Form In New Form() {main}.Concat(kids)
                Assert.NotEqual(Color.Black.ToArgb(), f.BackColor.ToArgb())
            Next
            Assert.All(kids, Sub(c) Assert.Equal(1, c.cv))
            ' Seeding g0 with 5 makes the colour predictable. The test expects O to give kids(0)
            ' the same colour as Colour(5), which takes three Next(0, 256) draws from Random(5).
            kids(0).g0 = New Random(5)
            Press(main, Keys.O)
            Assert.Equal(Colour(5), kids(0).BackColor)
            kids(1).g0 = New Random(6)
            Press(kids(1), Keys.I)
            Assert.Equal(Colour(6), kids(1).BackColor)
            Press(main, Keys.C)
            Assert.Equal(0, main.cv)
            Assert.All(kids, Sub(c) Assert.Equal({0, Color.Black.ToArgb()}, {c.cv, c.BackColor.ToArgb()}))
            Press(main, Keys.O)
            Press(kids(1), Keys.I)
            Assert.All(kids, Sub(c) Assert.Equal(Color.Black.ToArgb(), c.BackColor.ToArgb()))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ZoomControlMaximizesAndPlusMinusZoomWhileMaximized()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim c = Children(main).Single()
            Dim w = c.PictureBox1.Width
            ' Plus while the child is not maximized leaves zv at 0 and the picture width
            ' unchanged.
            Press(c, Keys.Oemplus)
            Assert.Equal({0, w}, {c.zv, c.PictureBox1.Width})
            Dim size = main.Size
            main.ZoomControlZToolStripMenuItem.PerformClick()
            Pump(300)
            Assert.Equal(FormWindowState.Maximized, c.WindowState)
            ' Timer1 ticks all the while; the main window keeps its size with the child's menu bar.
            Assert.Equal(size, main.Size)
            w = c.PictureBox1.Width
            Press(c, Keys.Oemplus)
            ' Once the child is maximized, one Plus sets zv to 1 and scales the width by 1.05
            ' through CInt. For example, 400 becomes 420.
            Assert.Equal({1, CInt(w * 1.05)}, {c.zv, c.PictureBox1.Width})
            ' Forty zoom-in clicks leave zv at 30, so the step count stops at 30.
            For k As Integer = 1 To 40
                main.zoomintoolstripmenuitem.PerformClick()
            Next
            Assert.Equal(30, c.zv)
            ' One Minus from 30 sets zv back to 0 and fits the picture exactly to the child's
            ' client size.
            Press(c, Keys.OemMinus)
            Assert.Equal({0, c.ClientSize.Width, c.ClientSize.Height}, {c.zv, c.PictureBox1.Width, c.PictureBox1.Height})
            Press(c, Keys.Space)
            Pump(100)
            Assert.Equal(FormWindowState.Normal, c.WindowState)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub FullscreenDropsTheBorderRestoresChildrenAndEscapeLeavesIt()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 1)
            Dim c = Children(main).Single()
            ' The child is maximized first so that F can be seen restoring it to Normal.
            Press(c, Keys.Space)
            Press(main, Keys.F)
            ' Without a window manager the main window never reports Maximized, so Timer1 would
            ' restore the border on its next tick; it is read before that.
            Assert.Equal(FormBorderStyle.None, main.FormBorderStyle)
            Assert.Equal(FormWindowState.Normal, c.WindowState)
            ' Escape during fullscreen only leaves fullscreen. The main window must stay
            ' undisposed, unlike Escape in the exit test.
            Press(main, Keys.Escape)
            Assert.Equal(FormBorderStyle.Sizable, main.FormBorderStyle)
            Assert.False(main.IsDisposed)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub OnTopTogglesTopMostItsMarkAndTheTitleStar()
        Dim main = MainWindow(GifFolder(3))
        Try
            Press(main, Keys.T)
            Pump(100)
            Assert.True(main.TopMost)
            ' T switches the mark between "¿" and "?", and adds or removes a "*" after variable in
            ' the title.
            Assert.Equal({"¿", main.variable & "*"}, {main.ToolStripMenuItem12a.Text, main.Text})
            Press(main, Keys.T)
            Pump(100)
            Assert.False(main.TopMost)
            Assert.Equal({"?", main.variable}, {main.ToolStripMenuItem12a.Text, main.Text})
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SelectorMarksOnlyTheFocusedChild()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 2)
            Dim c = Children(main).Single(Function(f) f.Focused)
            Press(main, Keys.K)
            Pump(100)
            Assert.True(main.SelectorKToolStripMenuItem.Checked)
            ' Only the focused child gets kv 1 and a visible status strip. A second K clears
            ' main.kv and the child's kv and hides the strip.
            Assert.Equal({1, 0}, {c.kv, Children(main).Single(Function(f) f IsNot c).kv})
            Assert.True(c.StatusStrip1.Visible)
            Press(main, Keys.K)
            Pump(100)
            Assert.Equal({0, 0}, {main.kv, c.kv})
            Assert.False(c.StatusStrip1.Visible)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ExitWithBOrEscapeClosesTheMainWindow()
        Try
            ' Each key gets a new main window, because the default instance that MainWindow reads
            ' is re-created by My.Forms after the previous one is disposed.
            For Each key In {Keys.B, Keys.Escape}
                Dim main = MainWindow(GifFolder(3))
                Add(main, 1)
                Press(main, key)
                Pump(100)
                Assert.True(main.IsDisposed)
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SpeedAndFilterControlOpensTheEditorOnTheFocusedChild()
        Dim main = MainWindow(GifFolder(3))
        Try
            Add(main, 2)
            Dim c = Children(main).Single(Function(f) f.Focused)
            ' Back opens one editor on the focused child. The editor holds the same list object,
            ' not a copy, and the same index.
            Press(main, Keys.Back)
            Pump(200)
            Dim editor = Application.OpenForms.OfType(Of frmgartavia)().Single()
            Assert.Equal(c.PictureBox1.ImageLocation, editor.imagelocation)
            Assert.Same(c.pictureFileList, editor.pictureFileList)
            Assert.Equal(Shown(c)(0), editor.selection)
        Finally
            CloseAll()
        End Try
    End Sub

    Private Shared Sub Add(main As frmgiftube, n As Integer)
        ' Each A press is followed by 300 ms of pumping, so each new child exists before the next
        ' press.
        For k As Integer = 1 To n
            Press(main, Keys.A)
            Pump(300)
        Next
    End Sub

    Private Shared Sub PumpUntil(done As Func(Of Boolean), ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        ' The condition is checked before each 5 ms pump. On timeout the loop just stops, and the
        ' caller's next assertion reports the failure.
        Do Until done() OrElse DateTime.Now > until
            Pump(5)
        Loop
    End Sub

    Private Shared Function Shown(ParamArray kids As frmblank()) As Integer()
        ' IndexOf gives -1 when the shown file is not in that child's own list.
        Return kids.Select(Function(c) c.pictureFileList.IndexOf(c.PictureBox1.ImageLocation)).ToArray()
    End Function

    Private Shared Function Children(main As frmgiftube) As frmblank()
        Return main.MdiChildren.Cast(Of frmblank)().ToArray()
    End Function

    ''' <summary>Gives the child a Random whose next pick is the GIF after the one it shows.</summary>
    Private Shared Function Steer(child As frmblank) As Integer
        ' The target is the index after the one shown, wrapping to 0. For example, with 3 GIFs and
        ' index 2 shown, the target is 0.
        Dim index = (Shown(child)(0) + 1) Mod child.pictureFileList.Count
        Dim seed As Integer = 0
        ' Seeds are tried from 0 upward until a fresh Random's first Next(0, Count) equals the
        ' target. The test then expects the child's next pick to be drawn the same way from rn1.
        Do Until New Random(seed).Next(0, child.pictureFileList.Count) = index
            seed += 1
        Loop
        child.rn1 = New Random(seed)
        Return index
    End Function

    Private Shared Function Colour(seed As Integer) As Color
        Dim r As New Random(seed)
        ' The three draws are taken in the order R, G, B, which is what the colour checks compare
        ' against.
        Return Color.FromArgb(r.Next(0, 256), r.Next(0, 256), r.Next(0, 256))
    End Function

    ''' <summary>A GIF folder holding a.gif, b.gif and sub/z.gif.</summary>
    Private Shared Function Nested() As String
        ' GifFolder(2) gives a.gif and b.gif; sub/z.gif is a copy of a.gif.
        Dim folder = GifFolder(2)
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.Copy(Path.Combine(folder, "a.gif"), Path.Combine(folder, "sub", "z.gif"))
        Return folder
    End Function

    Private Shared Function Gifs(folder As String, ParamArray names As String()) As IEnumerable(Of String)
        Return names.Select(Function(n) Path.Combine(folder, n & ".gif"))
    End Function

    Private Shared Function Sorted(list As IEnumerable(Of String)) As String()
        ' An ordinal comparer keeps the order independent of the current culture.
        Return list.OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>
    ''' Answer, where a String answers the folder dialog by picking that folder and pressing OK.
    ''' Returns how many modal windows opened.
    ''' </summary>
    Private Shared Function Reply(action As Action, dialog As FolderBrowserDialog, ParamArray answers As Object()) As Integer
        ' Each String answer becomes a function that sets SelectedPath on the given dialog and
        ' closes the modal window with OK on the first tick. All other answers pass through
        ' unchanged.
        Dim replies = answers.Select(Function(a) If(TypeOf a IsNot String, a, CType(Function(f As Form)
                                                                                         dialog.SelectedPath = CStr(a)
                                                                                         f.DialogResult = DialogResult.OK
                                                                                         Return True
                                                                                     End Function, Func(Of Form, Boolean))))
        ' Answer records one entry per modal window it sees, so the count equals the number of
        ' windows opened.
        Return Answer(action, replies.ToArray()).Count
    End Function
End Class
