''' <summary>
''' The editor's jobs that rest on the classes it lacked: replace colors (frmcolors with
''' vb_Bitmap32), the caption (frmcaption) and the five filters of ext_ImageFilters.
''' </summary>
Public Class EditingTests

    ''' <summary>
    ''' Builds an editor without showing it and loads the given frames into BitMaps in order, so
    ''' each test can check frames by index.
    ''' </summary>
    Private Shared Function Editor(ParamArray frames As Bitmap()) As frmgartavia
        Dim e As New frmgartavia
        e.BitMaps.AddRange(frames)
        Return e
    End Function

    ''' <summary>
    ''' Reads pixels row by row, left to right, so index 0 is (0, 0); the ReplaceColors check uses
    ''' Skip(1) to leave out that one corner pixel.
    ''' </summary>
    Private Shared Function Pixels(b As Bitmap) As List(Of Color)
        Dim all As New List(Of Color)
        For y As Integer = 0 To b.Height - 1
            For x As Integer = 0 To b.Width - 1
                all.Add(b.GetPixel(x, y))
            Next
        Next
        Return all
    End Function

    ''' <summary>
    ''' A frame whose columns carry the given gray values.
    ''' </summary>
    Private Shared Function Columns(ParamArray grays As Integer()) As Bitmap
        ' Each column carries one gray down all three rows, so every row has the same horizontal
        ' profile; even the bottom row, whose missing lower neighbour Emboss clamps to itself,
        ' gives the same sums as the middle row.
        Dim b As New Bitmap(grays.Length, 3)
        For x As Integer = 0 To grays.Length - 1
            For y As Integer = 0 To 2
                b.SetPixel(x, y, Color.FromArgb(grays(x), grays(x), grays(x)))
            Next
        Next
        Return b
    End Function

    <Fact>
    Public Sub ReplaceColorsMapsEachPixelToTheTargetOfItsNearestSourceOnlyOnGo()
        ' The second frame is mostly (20, 30, 220), nearest blue, with one near-white pixel at (0,
        ' 0); the first frame's (230, 20, 10) is nearest red.
        Dim mixed As Bitmap = Frame(Color.FromArgb(20, 30, 220))
        mixed.SetPixel(0, 0, Color.FromArgb(240, 250, 245))
        Dim e As frmgartavia = Editor(Frame(Color.FromArgb(230, 20, 10)), mixed)
        Dim frames As List(Of Bitmap) = e.BitMaps
        ' Fills the five source and target swatches by control name and presses Go: red, lime,
        ' blue, black and white map to yellow, purple, cyan, gray and orange.
        Dim go As Func(Of Form, Boolean) =
            Function(f As Form)
                Dim sources = {Color.Red, Color.Lime, Color.Blue, Color.Black, Color.White}
                Dim targets = {Color.Yellow, Color.Purple, Color.Cyan, Color.Gray, Color.Orange}
                For i As Integer = 0 To 4
                    f.Controls.Find("picFromColor" & i, True).Single().BackColor = sources(i)
                    f.Controls.Find("picToColor" & i, True).Single().BackColor = targets(i)
                Next
                DirectCast(f.Controls.Find("btnGo", True).Single(), Button).PerformClick()
                Return True
            End Function
        Try
            ' Cancel must leave the very same Bitmap object in the list and set no filter name.
            Answer(AddressOf e.replacecolors, DialogResult.Cancel)
            Assert.Same(mixed, frames(1))
            Assert.Equal(2, frames.Count)
            Assert.Null(e.filtervar)

            Answer(AddressOf e.replacecolors, go)
            Assert.Equal(2, frames.Count)
            ' Red goes to yellow across the whole first frame; in the second, the white corner
            ' goes to orange and the blue rest to cyan.
            Assert.All(Pixels(frames(0)), Sub(p) Assert.Equal(Color.Yellow.ToArgb(), p.ToArgb()))
            Assert.Equal(Color.Orange.ToArgb(), frames(1).GetPixel(0, 0).ToArgb())
            Assert.All(Pixels(frames(1)).Skip(1), Sub(p) Assert.Equal(Color.Cyan.ToArgb(), p.ToArgb()))
            Assert.Equal("Replaced Colors", e.filtervar)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub CaptionOkDrawsTheTextAtXYOnEveryFrameAndCancelLeavesThem()
        ' Both frames start all black, so any non-black pixel after OK can only come from the
        ' drawn caption.
        Dim e As frmgartavia = Editor(Frame(Color.Black, 60, 30), Frame(Color.Black, 60, 30))
        ' Sets text and position on frmcaption's own controls and clicks Button3, which copies
        ' them into the caption fields, draws on every Bitmap in its list, sets donevar to 1 and
        ' closes.
        Dim ok As Func(Of Form, Boolean) =
            Function(f As Form)
                Dim c = DirectCast(f, frmcaption)
                c.TextBox1.Text = "HI"
                c.NumericUpDown1.Value = 20
                c.NumericUpDown2.Value = 8
                c.Button3.PerformClick()
                Return True
            End Function
        Dim black As Integer = Color.Black.ToArgb()
        Try
            ' Cancel closes the dialog without Button3 running, so no frame may gain a non-black
            ' pixel.
            Answer(AddressOf e.selectcaption, DialogResult.Cancel)
            Assert.All(e.BitMaps.SelectMany(AddressOf Pixels), Sub(p) Assert.Equal(black, p.ToArgb()))

            Answer(AddressOf e.selectcaption, ok)
            For Each b As Bitmap In e.BitMaps
                ' Collects the row-major indices of non-black pixels; x is i Mod width and y is i
                ' \ width.
                Dim lit = Enumerable.Range(0, b.Width * b.Height).Where(Function(i) b.GetPixel(i Mod b.Width, i \ b.Width).ToArgb() <> black).ToList()
                Assert.NotEmpty(lit)
                ' Lit pixels must lie at x of at least 18 and y of at least 6, which allows two
                ' pixels of slack left of and above the drawing point (20, 8).
                Assert.All(lit, Sub(i) Assert.True(i Mod b.Width >= 18 AndAlso i \ b.Width >= 6))
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub InvertAndEmbossGiveExactPixels()
        ' Invert keeps alpha: (128, 10, 20, 30) becomes (128, 245, 235, 225), and opaque (200, 40,
        ' 50) becomes (55, 215, 205).
        Dim e As frmgartavia = Editor(Frame(Color.FromArgb(128, 10, 20, 30)), Frame(Color.FromArgb(200, 40, 50)))
        Try
            Answer(AddressOf e.invert, DialogResult.OK)
            Assert.Equal("Invert", e.filtervar)
            Assert.Equal(2, e.BitMaps.Count)
            Assert.All(Pixels(e.BitMaps(0)), Sub(p) Assert.Equal(Color.FromArgb(128, 245, 235, 225), p))
            Assert.All(Pixels(e.BitMaps(1)), Sub(p) Assert.Equal(Color.FromArgb(55, 215, 205), p))

            ' 128 + 2 * (right neighbour - left neighbour), read from the original, with edges
            ' repeating their nearest pixel.
            e.BitMaps = New List(Of Bitmap) From {Columns(100, 100, 110, 110), Columns(110, 110, 100, 100)}
            Answer(AddressOf e.Emboss, DialogResult.OK)
            Assert.Equal("Emboss", e.filtervar)
            ' In the first frame, x = 1 sees 100 on its left and 110 on its right, giving 128 + 2
            ' * 10 = 148. At x = 0 the left neighbour is clamped to the pixel itself, so both
            ' sides read 100 and the result is 128.
            Assert.Equal({128, 148, 148, 128}, Enumerable.Range(0, 4).Select(Function(x) CInt(e.BitMaps(0).GetPixel(x, 1).R)))
            Assert.Equal({128, 108, 108, 128}, Enumerable.Range(0, 4).Select(Function(x) CInt(e.BitMaps(1).GetPixel(x, 2).B)))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub StaticOilyAndLuminescentChangeTheFramesAsTheirRulesSay()
        ' Gray is (128, 128, 128), so each channel can be checked against its starting value.
        Dim e As frmgartavia = Editor(Frame(Color.Gray, 20, 20), Frame(Color.Gray, 20, 20))
        Try
            Answer(AddressOf e.staticfilter, DialogResult.OK)
            Assert.Equal("Static", e.filtervar)
            Assert.Equal(2, e.BitMaps.Count)
            Dim noise = e.BitMaps.SelectMany(AddressOf Pixels).ToList()
            ' Static adds one offset to all three channels, so every pixel stays gray; the test
            ' accepts offsets of at most 64 either way.
            Assert.All(noise, Sub(p) Assert.True(p.R = p.G AndAlso p.G = p.B AndAlso Math.Abs(p.R - 128) <= 64))
            ' Checks that the filter did something: with 800 random offsets, at least one pixel
            ' must differ from 128.
            Assert.Contains(noise, Function(p) p.R <> 128)

            ' White falls in level 19 and black in level 0, and a single black pixel never
            ' outnumbers the white ones in a window, so the speck vanishes. Ties would go to the
            ' lower level, because m only moves on a strictly larger count. The all-black frame
            ' has only level 0 and stays black.
            Dim speck As Bitmap = Frame(Color.White, 9, 9)
            speck.SetPixel(4, 4, Color.Black)
            e.BitMaps = New List(Of Bitmap) From {speck, Frame(Color.Black, 9, 9)}
            Answer(AddressOf e.oilfilter, DialogResult.OK)
            Assert.Equal("Oily", e.filtervar)
            Assert.All(Pixels(e.BitMaps(0)), Sub(p) Assert.Equal(Color.White.ToArgb(), p.ToArgb()))
            Assert.All(Pixels(e.BitMaps(1)), Sub(p) Assert.Equal(Color.Black.ToArgb(), p.ToArgb()))

            e.BitMaps = New List(Of Bitmap) From {Frame(Color.FromArgb(100, 50, 50)), Frame(Color.FromArgb(100, 50, 50))}
            Answer(AddressOf e.Luminescent, DialogResult.OK)
            Assert.Equal("Luminescent", e.filtervar)
            Assert.Equal(2, e.BitMaps.Count)
            ' GetBrightness of (100, 50, 50) is (100 + 50) / 510, about 0.29, so each frame must
            ' rise above about 0.49.
            Assert.All(e.BitMaps, Sub(b) Assert.True(b.GetPixel(1, 1).GetBrightness() > Color.FromArgb(100, 50, 50).GetBrightness() + 0.2))
        Finally
            CloseAll()
        End Try
    End Sub
End Class
