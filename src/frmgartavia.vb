' Plays an image file as a loop of decoded frames in PictureBox1 and lets the user step, speed up,
' reverse, filter, flip, rotate, crop and caption those frames. Load decodes every frame of the
' file at imagelocation into BitMaps, so imagelocation and pictureFileList must be set before the
' form loads. Timer1 moves ImageCount through BitMaps by Speed on each tick, Timer2 swaps in a
' random file from pictureFileList, and Timer3 rewrites the title and background. Most filters and
' transforms append processed copies of the frames and then remove the originals, reset rf, vf and
' hf, and call NextBitMapRight while Timer1 is stopped so the change shows. Keys, the mouse wheel,
' clicks and menu items all route into the same shared methods.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing.Drawing2D


Public Class frmgartavia

    'DESIGN VARIABLES
    Public captionfont As Font
    Public captioncolor As Color
    Public captiontext As String
    Public captionxpos As Single
    Public captionypos As Single

    ''' <summary>
    ''' Decoded frames of the current file in play order. Loaders, filters and transforms replace
    ''' its contents, and ImageCount indexes into it.
    ''' </summary>
    Public BitMaps As New List(Of Bitmap)
    ''' <summary>
    ''' Holds the side-by-side results that GenerateStereoscopicBitmap appends, until Stereoscopic
    ''' copies them into BitMaps and empties it again.
    ''' </summary>
    Public templist As New List(Of Bitmap)
    ''' <summary>
    ''' Index of the frame on show. Timer1_Tick, NextBitMapLeft and NextBitMapRight wrap it back
    ''' into 0..BitMaps.Count - 1 after stepping.
    ''' </summary>
    Public ImageCount As Integer = 0
    ''' <summary>
    ''' Frames advanced per Timer1 tick. speedup and slowdown reset it to 1 whenever they change
    ''' Timer1.Interval, so it only rises above 1 while the interval is 1.
    ''' </summary>
    Public Speed As Integer = 1
    Public GoMsg As String
    ''' <summary>
    ''' Name of the last filter applied, which Timer3 shows in the title. Loading a file or calling
    ''' NoFilter sets it back to "No Filter".
    ''' </summary>
    Public filtervar As String
    Public Running As Boolean = True
    Public MousePositionPoint, MousePositionPoint2 As Point
    Public MoveForm As Boolean
    Public nw As Boolean
    ''' <summary>
    ''' Index into pictureFileList of the loaded file. NewPic picks it at random, and NextPicLeft
    ''' and NextPicRight step it with wrap-around.
    ''' </summary>
    Public selection As Integer
    Public rv As Integer
    Public bv As Integer
    Public wv As Integer
    ''' <summary>
    ''' Set to 1 by cropimage to arm a crop drag on PictureBox1. MouseUp performs the crop and sets
    ''' it back to 0, and the click and double-click handlers do nothing while it is 1.
    ''' </summary>
    Public cropvar As Integer
    Public pictureFolder, basepath, a0 As String
    ''' <summary>
    ''' Paths the slideshow and the file-stepping methods choose from. With it empty, NewPic,
    ''' NextPicLeft and NextPicRight load nothing.
    ''' </summary>
    Public pictureFileList As New List(Of String)
    Private CurrentImg As Image
    Private GifCounter, frameCount As Integer
    Private LoadImage As String
    Private FrameInterval As Integer = 1
    Private fd As FrameDimension

    ''' <summary>
    ''' Largest horizontal shift, in pixels, in the stereo pair. A depth byte of 255 maps to this
    ''' value, and GenerateStereoscopicBitmap pads each frame with twice this many rows.
    ''' </summary>
    Private i_maxDisplacement As Integer = 12
    ''' <summary>
    ''' When True, GenerateStereoscopicBitmap fills the gap that each displaced pixel leaves with a
    ''' colour ramp instead of leaving it unwritten.
    ''' </summary>
    Private b_Smoothing As Boolean = True
    Private b_CH2 As Bitmap
    Private b_CH1 As Bitmap
    Private b_SwapRL As Boolean = False
    ''' <summary>
    ''' When True, each depth byte b is used as 255 - b, which swaps which parts of the frame shift
    ''' most.
    ''' </summary>
    Private b_InverseDepthMap As Boolean = False

    Public ratio As Double
    Public var1, var2, var3, ss1, l1, rn00, hf, vf, rf As Integer
    Public Offset As Point
    Public bmp As Bitmap = New Bitmap(5, 5)
    ''' <summary>
    ''' Scale applied per Up key press while maximized: a width of 1000 becomes 1050 and then 1102,
    ''' with at most 50 steps counted in zv.
    ''' </summary>
    Public zoomratio As Double = 1.05
    Public windowcount As Integer
    ''' <summary>
    ''' cv picks the background: 0 black, 1 random colour, 2 gray. speedvar is the speed shown in
    ''' the title. directionvar 0 plays forward and 1 plays backward. loading = 0 selects the first
    ''' branch of Load.
    ''' </summary>
    Public cv, speedvar, directionvar, loading As Integer
    ''' <summary>
    ''' zv counts zoom steps since the last reset. totalfilecount and selectedfile feed the
    ''' "[n/total]" prefix of the title.
    ''' </summary>
    Public fv, zv, totalfilecount, selectedfile As Integer
    ''' <summary>
    ''' imagelocation is the path that NoFilter, locatefile and copyfile act on. topmostvar is "*"
    ''' while the form is topmost and is added to the end of the title.
    ''' </summary>
    Public imagelocation, variable, topmostvar As String
    Public version As String = "GARTAVIA Studio v1.0"
    Public auth0 As String = "Jordan Example"
    Public pt1029384756, rd0, key0 As String
    ''' <summary>
    ''' Only when this is 1 and pt1029384756, rd0 and key0 are all non-empty does the title gain "
    ''' PRO" and do save, save2 and their menu items become available.
    ''' </summary>
    Public registered As Integer
    Public sresult As Bitmap
    Private Shared WithEvents Shadow As System.Windows.Forms.Form

    ''' <summary>
    ''' Background colours, random file picks and the luminescent hue each draw from their own
    ''' Random instance, seeded from the current tick count when the form is constructed.
    ''' </summary>
    Public g0 As New Random(CType(DateTime.Now.Ticks Mod Integer.MaxValue, Integer))
    Public rn0 As New Random(CType(DateTime.Now.Ticks Mod Integer.MaxValue, Integer))
    Public rn1 As New Random(CType(DateTime.Now.Ticks Mod Integer.MaxValue, Integer))
    Public rnw1 As New Random(CType(DateTime.Now.Ticks Mod Integer.MaxValue, Integer))
    Public fv1 As New Random(CType(DateTime.Now.Ticks Mod Integer.MaxValue, Integer))

    Public Shared Property SelectedCropRectangle() As Rectangle
    Public Shared Property IsSelecting() As Boolean = False
    Private Shared StartPt As Point
    Private Shared EndPt As Point
    Public Shared done As Boolean = False
    'CROP Image
    Private CropImageBitmapList As New List(Of Bitmap)
    Private CaptionBitmapList As New List(Of Bitmap)
    ''' <summary>
    ''' Draws the dashed-free rubber band during a crop drag and cuts each frame afterwards. It is
    ''' created at the end of Load, so cropping must not start before the form has loaded.
    ''' </summary>
    Private _CropRectangle As CropRectangle
    Private _ZoomFactor As Double
    ''' <summary>
    ''' Image-pixel coordinates of the crop start (X0, Y0) and current point (X1, Y1), converted
    ''' from control coordinates by ConvertCoordinates.
    ''' </summary>
    Private X0, Y0, X1, Y1 As Integer
    ''' <summary>
    ''' Crop area in image pixels, built on mouse up from the two corner points by MakeRectangle.
    ''' </summary>
    Private SelectedRect As Rectangle

    ''' <summary>
    ''' Sets the title, starts Timer1 and fills BitMaps from the file unless frames were already
    ''' supplied. With loading = 0 it also sets Timer2 to one second and picks a random selection.
    ''' Otherwise it sets the background from cv, may use PictureBox1.ImageLocation as the source,
    ''' and shows the form.
    ''' </summary>
    Private Sub frmgartavia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title starts as the version and gains " PRO" only when all four registration checks
        ' pass. Timer1_Tick repeats the same test on every tick.
        variable = version
        If pt1029384756 <> "" Then
            If rd0 <> "" Then
                If key0 <> "" Then
                    If registered = 1 Then
                        variable = version + " PRO"
                    End If
                End If
            End If
        End If
        Text = variable
        TopMost = False
        Me.ClientSize = New Size(1000, 500)
        If loading = 0 Then
            ' Interval 1 lasts only until the first tick, because speedvar starts at 0 and
            ' Timer1_Tick then pins the interval to 30.
            Timer1.Interval = 1
            Timer2.Interval = 1000
            Timer1.Enabled = True
            Timer1.Start()
            ' Random.Next(0, 0) returns 0, so an empty pictureFileList still yields selection = 0
            ' here without an exception.
            selection = rn0.Next(0, pictureFileList.Count)
            ' Frames are decoded only if none were handed in, so a BitMaps list filled before Load
            ' is kept as it is.
            If BitMaps.Count = 0 Then
                Using bmp = New Bitmap(imagelocation)
                    ' The first frame dimension of the file (time for an animated image) gives the
                    ' frame count. Each frame is selected in turn and copied out.
                    Dim dimension As New FrameDimension(bmp.FrameDimensionsList(0))
                    Dim frameNum As Integer = bmp.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            bmp.SelectActiveFrame(dimension, i)
                            ' New Bitmap copies only the active frame into a separate single-frame
                            ' bitmap, so the file bitmap can be disposed when End Using is reached
                            ' while the copies stay usable.
                            BitMaps.Add(New Bitmap(bmp))
                        Next
                    End If
                End Using
            End If
        Else
            Timer1.Interval = 1
            Timer1.Enabled = True
            Timer1.Start()
            ' Same colour rule as Timer2_Tick: cv = 1 picks a random opaque colour and any other
            ' value gives black.
            If cv = 1 Then
                Me.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
            Else
                Me.BackColor = Color.Black
            End If
            If BitMaps.Count = 0 Then
                ' With no ImageLocation on PictureBox1 the frames come from imagelocation;
                ' otherwise they come from the picture box's own location.
                If PictureBox1.ImageLocation = "" Then
                    Using bmp2 = New Bitmap(imagelocation)
                        Dim dimension2 As New FrameDimension(bmp2.FrameDimensionsList(0))
                        Dim frameNum2 As Integer = bmp2.GetFrameCount(dimension2)
                        If frameNum2 >= 1 Then
                            For i2 = 0 To frameNum2 - 1
                                bmp2.SelectActiveFrame(dimension2, i2)
                                BitMaps.Add(New Bitmap(bmp2))
                            Next
                        End If
                    End Using
                ElseIf PictureBox1.ImageLocation <> "" Then
                    If BitMaps.Count = 0 Then
                        Using bmp3 = New Bitmap(PictureBox1.ImageLocation)
                            Dim dimension3 As New FrameDimension(bmp3.FrameDimensionsList(0))
                            Dim frameNum3 As Integer = bmp3.GetFrameCount(dimension3)
                            If frameNum3 >= 1 Then
                                For i3 = 0 To frameNum3 - 1
                                    bmp3.SelectActiveFrame(dimension3, i3)
                                    BitMaps.Add(New Bitmap(bmp3))
                                Next
                            End If
                        End Using
                    End If
                End If
            End If
            ' Shows the form explicitly at the end of this branch.
            filtervar = "No Filter"
            Me.Show()
        End If

        'CROP Image
        _CropRectangle = New CropRectangle()
    End Sub

    ''' <summary>
    ''' Runs each Timer1 interval to advance the animation and keep the title, menu items and window
    ''' border in step with the current state. Errors from indexing BitMaps are swallowed so one bad
    ''' tick does not stop playback.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        variable = version
        If pt1029384756 <> "" Then
            If rd0 <> "" Then
                If key0 <> "" Then
                    If registered = 1 Then
                        variable = version + " PRO"
                        GifscreencapturetoolToolStripMenuItem.Enabled = True
                    End If
                End If
            End If
        End If
        ' The save-to-file menu item is enabled or disabled on each tick with the same four
        ' conditions that save2 checks.
        If pt1029384756 <> "" AndAlso rd0 <> "" AndAlso key0 <> "" AndAlso registered = 1 Then
            SaveGifToFileF3ToolStripMenuItem.Enabled = True
        Else
            SaveGifToFileF3ToolStripMenuItem.Enabled = False
        End If
        If TopMost = True Then
            topmostvar = "*"
        Else
            topmostvar = ""
        End If

        Try
            ' Forward play jumps Speed frames and wraps to the start instead of taking the
            ' remainder. With 10 frames, ImageCount 8 and Speed 3, the index becomes 11, which is
            ' past 9, so it is set to 0, not 1.
            If directionvar = 0 Then
                If BitMaps.Count <> 0 Then
                    ImageCount += Speed
                    If ImageCount < 0 Then
                        ImageCount = BitMaps.Count - 1
                    End If
                    If ImageCount > BitMaps.Count - 1 Then
                        ImageCount = 0
                    End If
                    PictureBox1.Image = BitMaps(ImageCount)
                End If
            End If
        Catch
        End Try

        Try
            ' Backward play wraps to the last frame. With 10 frames, ImageCount 1 and Speed 3, the
            ' index becomes -2 and is then set to 9.
            If directionvar = 1 Then
                If BitMaps.Count <> 0 Then
                    ImageCount -= Speed
                    If ImageCount < 0 Then
                        ImageCount = BitMaps.Count - 1
                    End If
                    If ImageCount > BitMaps.Count - 1 Then
                        ImageCount = 0
                    End If
                    PictureBox1.Image = BitMaps(ImageCount)
                End If
            End If
        Catch
        End Try

        ' Forces a repaint even when the same bitmap object is assigned again.
        PictureBox1.Invalidate()

        ' speedvar 0 means the normal speed of one frame per 30 ms, and this re-applies it on
        ' every tick so the interval cannot drift from that step.
        If speedvar = 0 Then
            Timer1.Interval = 30
            Speed = 1
        End If

        ' A maximized window is kept borderless and a normal one is kept as a sizable tool window,
        ' whatever set WindowState.
        If WindowState = FormWindowState.Maximized Then
            FormBorderStyle = FormBorderStyle.None
        Else
            FormBorderStyle = FormBorderStyle.SizableToolWindow
        End If

        ' The check marks mirror the live state of Timer2, TopMost and directionvar, so key
        ' presses that change them also update the menu.
        If Timer2.Enabled = True Then
            StartstopSlideshowEnterToolStripMenuItem.Checked = True
        Else
            StartstopSlideshowEnterToolStripMenuItem.Checked = False
        End If

        If TopMost = True Then
            OnTopShiftToolStripMenuItem.Checked = True
        Else
            OnTopShiftToolStripMenuItem.Checked = False
        End If

        If directionvar = 0 Then
            ReversePlayIToolStripMenuItem.Checked = False
        Else
            ReversePlayIToolStripMenuItem.Checked = True
        End If

        ' Adding or dropping frames needs at least two frames, matching the Count > 1 guard inside
        ' addframe and dropframe.
        If BitMaps.Count > 1 Then
            AddframeToolStripMenuItem.Enabled = True
            DropframeStripMenuItem.Enabled = True
        Else
            AddframeToolStripMenuItem.Enabled = False
            DropframeStripMenuItem.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Slideshow step, which runs every second when Load sets Timer2 that way. It recolours the
    ''' background from cv and loads a random file from pictureFileList.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        If cv = 1 Then
            Me.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        Else
            Me.BackColor = Color.Black
        End If
        If pictureFileList.Count <> 0 Then
            NewPic()
            PictureBox1.Invalidate()
        End If

    End Sub

    ''' <summary>
    ''' Rewrites the title, for example "[3/10] ~ path ~ Filter: Sepia ~ Speed: 0 ~ version*", and
    ''' enforces the background mode chosen by cv.
    ''' </summary>
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        If Timer2.Enabled = False Then
            If pictureFileList.Count <> 0 Then
                Me.Text = "[" & (selectedfile + 1) & "/" & totalfilecount & "] ~ " & imagelocation & " ~ Filter: " & filtervar & " ~ Speed: " & speedvar & " ~ " & variable & topmostvar
            End If
        ElseIf Timer2.Enabled = True Then
            If pictureFileList.Count <> 0 Then
                Me.Text = "[" & (selectedfile + 1) & "/" & totalfilecount & "] ~ " & imagelocation & " ~ Filter: " & filtervar & " ~ Speed: " & speedvar & " ~ " & variable & topmostvar
            End If
        End If
        If cv = 0 Then
            Me.BackColor = Color.Black
        ElseIf cv = 1 Then
            ' In mode 1 a new random colour is picked only while the background is still black, so
            ' the colour stays fixed between Timer2 ticks instead of changing on every Timer3
            ' tick.
            If BackColor = Color.Black Then
                Me.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
            End If
        ElseIf cv = 2 Then
            Me.BackColor = Color.Gray
        End If
    End Sub

    Private Sub CloseEscapeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseEscapeToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub RandomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RandomToolStripMenuItem.Click
        NewPic()
    End Sub

    Private Sub NextImageRightToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextImageRightToolStripMenuItem.Click
        NextPicRight()
    End Sub

    Private Sub PreviousImageLeftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousImageLeftToolStripMenuItem.Click
        NextPicLeft()
    End Sub

    Private Sub StartstopSlideshowEnterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartstopSlideshowEnterToolStripMenuItem.Click
        If Timer2.Enabled = False Then
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
        End If
    End Sub

    Private Sub OnTopShiftToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnTopShiftToolStripMenuItem.Click
        If TopMost = True Then
            TopMost = False
        Else
            TopMost = True
        End If
    End Sub

    Private Sub MaximizeminimizeSpacebarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaximizeminimizeSpacebarToolStripMenuItem.Click
        WindowChange()
    End Sub

    Private Sub ColorizeinvisibleTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ColorizeinvisibleTabToolStripMenuItem.Click
        If cv = 0 Then
            cv = 1
        ElseIf cv = 1 Then
            cv = 2
        ElseIf cv = 2 Then
            cv = 0
        End If
    End Sub

    ''' <summary>
    ''' Handles every keyboard shortcut for both the form and the picture box. The checks are
    ''' independent Ifs, so a key can trigger more than one action: Up and Down change speed while
    ''' playing and also zoom when maximized.
    ''' </summary>
    Private Sub PictureBox1_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles PictureBox1.PreviewKeyDown, Me.PreviewKeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.Insert Then
            locatefile()
        End If
        If e.KeyCode = Keys.F1 Then
            about()
        End If
        If e.KeyCode = Keys.F2 Then
            copyfile()
        End If
        If e.KeyCode = Keys.F3 Then
            save2()
        End If
        ' Pressing Shift alone opens the GIF recorder through save, which checks the same
        ' registration conditions.
        If e.KeyCode = Keys.ShiftKey Then
            save()
        End If
        If e.KeyCode = Keys.R Then
            NewPic()
        End If
        If e.KeyCode = Keys.Y Then
            replacecolors()
        End If
        If e.KeyCode = Keys.G Then
            horizontalflip()
        End If
        If e.KeyCode = Keys.Q Then
            verticalflip()
        End If
        If e.KeyCode = Keys.I Then
            reverse()
        End If
        If e.KeyCode = Keys.V Then
            cropimage()
        End If
        If e.KeyCode = Keys.Up Then
            speedup()
        End If
        If e.KeyCode = Keys.Down Then
            slowdown()
        End If
        If e.KeyCode = Keys.P Then
            pauseplay()
        End If
        If e.KeyCode = Keys.OemCloseBrackets Then
            rotateclockwise()
        End If
        If e.KeyCode = Keys.OemOpenBrackets Then
            rotatecounterclockwise()
        End If
        If e.KeyCode = Keys.OemMinus Then
            dropframe()
        End If
        If e.KeyCode = Keys.Oemplus Then
            addframe()
        End If
        If e.KeyCode = Keys.B Then
            selectcaption()
        End If

        ' Backspace toggles TopMost, the same as the "On top" menu item.
        If e.KeyCode = Keys.Back Then
            If TopMost = True Then
                TopMost = False
            Else
                TopMost = True
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            If Timer2.Enabled = False Then
                Timer2.Enabled = True
            Else
                Timer2.Enabled = False
            End If
        End If
        If e.KeyCode = Keys.Tab Then
            If cv = 0 Then
                cv = 1
            ElseIf cv = 1 Then
                cv = 2
            ElseIf cv = 2 Then
                cv = 0
            End If
        End If
        ' While playing, Left and Right change the file. While paused, the checks below step
        ' single frames instead.
        If e.KeyCode = Keys.Left AndAlso Timer1.Enabled = True Then
            NextPicLeft()
            PictureBox1.Invalidate()
        End If
        If e.KeyCode = Keys.Right AndAlso Timer1.Enabled = True Then
            NextPicRight()
            PictureBox1.Invalidate()
        End If
        If e.KeyCode = Keys.Left AndAlso Timer1.Enabled = False Then
            NextBitMapLeft()
            PictureBox1.Invalidate()
        End If
        If e.KeyCode = Keys.Right AndAlso Timer1.Enabled = False Then
            NextBitMapRight()
            PictureBox1.Invalidate()
        End If
        If e.KeyCode = Keys.Space Then
            WindowChange()
        End If
        If e.KeyCode = Keys.D1 Then
            GrayScale()
        End If
        If e.KeyCode = Keys.D2 Then
            Sepia()
        End If
        If e.KeyCode = Keys.D3 Then
            Emboss()
        End If
        If e.KeyCode = Keys.D4 Then
            Xray()
        End If
        If e.KeyCode = Keys.D5 Then
            invert()
        End If
        If e.KeyCode = Keys.D6 Then
            Stereoscopic()
        End If
        If e.KeyCode = Keys.D7 Then
            Luminescent()
        End If
        If e.KeyCode = Keys.D8 Then
            staticfilter()
        End If
        If e.KeyCode = Keys.D9 Then
            oilfilter()
        End If
        If e.KeyCode = Keys.D0 Then
            NoFilter()
        End If
        ' Zoom grows the picture box about the form's top-left corner by scaling its size and
        ' position together. Left 20 becomes 21 and width 1000 becomes 1050. No step is taken
        ' after 50.
        If e.KeyCode = Keys.Up AndAlso WindowState = FormWindowState.Maximized Then
            If zv <> 50 Then
                zv += 1
                PictureBox1.Width = PictureBox1.Width * zoomratio
                PictureBox1.Height = PictureBox1.Height * zoomratio
                PictureBox1.Top = zoomratio * PictureBox1.Top
                PictureBox1.Left = zoomratio * PictureBox1.Left
            End If

        End If
        ' Down resets the zoom to fill the client area and clears the step count.
        If e.KeyCode = Keys.Down AndAlso WindowState = FormWindowState.Maximized Then
            zv = 0
            PictureBox1.Width = ClientSize.Width
            PictureBox1.Height = ClientSize.Height
            PictureBox1.Top = 0
            PictureBox1.Left = 0
        End If
    End Sub

    ''' <summary>
    ''' A single left click toggles the window state through WindowChange. Clicks are ignored while
    ''' a crop is armed, so the crop drag does not resize the window.
    ''' </summary>
    Private Sub frmGARTAVIA_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, PictureBox1.MouseClick
        If e.Button = MouseButtons.Right AndAlso cropvar = 0 Then

        ElseIf e.Button = MouseButtons.Left AndAlso cropvar = 0 Then
            If e.Clicks = 1 Then
                WindowChange()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A left double click closes the form unless a crop is armed.
    ''' </summary>
    Private Sub frmGARTAVIA_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick, PictureBox1.DoubleClick
        If e.Button = MouseButtons.Left AndAlso cropvar = 0 Then
            Me.Close()
        ElseIf e.Button = MouseButtons.Right AndAlso cropvar = 0 Then

        End If
    End Sub

    ''' <summary>
    ''' Records the press point, and when a crop is armed starts the rubber band at the press point
    ''' in both image and control coordinates.
    ''' </summary>
    Public Sub MoveForm1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = MouseButtons.Left Then
            MoveForm = False
            MousePositionPoint = e.Location
        End If
        'CROP Image
        If cropvar = 1 Then
            ' X0 and Y0 are passed ByRef and receive the press point in image pixels, which the
            ' crop itself uses. CropX and CropY below keep control pixels for drawing the outline.
            ConvertCoordinates(PictureBox1, X0, Y0, e.X, e.Y)
            With _CropRectangle
                .CropX = e.X
                .CropY = e.Y
                .CropX2 = e.X
                .CropY2 = e.Y
                .Initialized = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Drags the form when MoveForm is set, and during an armed crop tracks the far corner and
    ''' redraws the outline.
    ''' </summary>
    Public Sub MoveForm1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        If e.Clicks = 0 AndAlso MousePositionPoint.X <> e.Location.X AndAlso MousePositionPoint.Y <> e.Location.Y AndAlso MoveForm Then
            var1 = 0
        End If
        If PictureBox1.Focused = True OrElse Me.Focused = True Then
            If MoveForm Then
                ' Moves the form by the mouse offset from the press point, which keeps the grabbed
                ' spot under the cursor.
                Me.Location += e.Location - MousePositionPoint
            End If
        End If
        'CROP IMAGE
        If cropvar = 1 Then
            ' Updates X1 and Y1 on every move, so the last move before release sets the crop's far
            ' corner.
            ConvertCoordinates(PictureBox1, X1, Y1, e.X, e.Y)
            Dim rect As Rectangle = MakeRectangle(X0, Y0, X1, Y1)
            If _CropRectangle.Initialized Then
                With _CropRectangle
                    .CropX2 = e.X
                    .CropY2 = e.Y
                    .Draw(PictureBox1)
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finishes a click, and when a crop is armed cuts every frame to the selected image rectangle
    ''' and ends crop mode.
    ''' </summary>
    Public Sub MoveForm1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        If e.Button = MouseButtons.Left Then
            MoveForm = False
        End If
        ' var1 becomes 1 only for a single click that ends where it started with no form drag in
        ' progress.
        If e.Clicks = 1 AndAlso MousePositionPoint.X = e.Location.X AndAlso MousePositionPoint.Y = e.Location.Y AndAlso MoveForm = False Then
            var1 = 1
        Else
            var1 = 0
        End If

        'CROP IMAGE
        If cropvar = 1 Then
            SelectedRect = MakeRectangle(X0, Y0, X1, Y1)
            _CropRectangle.Initialized = False
            PictureBox1.Cursor = Cursors.Hand
            If _CropRectangle.Initialized = False Then
                Try
                    ' Each frame is cut with the same rectangle. A drag with zero width or height
                    ' makes DrawCroppedImage return Nothing, New Bitmap then throws, and BitMaps
                    ' is left unchanged.
                    For j = 0 To BitMaps.Count - 1
                        CropImageBitmapList.Add(New Bitmap(_CropRectangle.DrawCroppedImage(PictureBox1, SelectedRect, BitMaps.Item(j))))
                    Next
                    ' BitMaps is replaced with a copy of the cropped list, so clearing
                    ' CropImageBitmapList afterwards does not empty the frames.
                    BitMaps.Clear()
                    BitMaps = CropImageBitmapList.ToList
                    CropImageBitmapList.Clear()
                    ' While paused, shows a cropped frame at once.
                    If Timer1.Enabled = False Then
                        NextBitMapRight()
                    End If
                Catch
                End Try
            End If
            ' Crop mode lasts for one drag only, whether or not the cut succeeded.
            cropvar = 0
        End If
    End Sub

    Private Sub NoFilter0ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NoFilter0ToolStripMenuItem.Click
        NoFilter()
    End Sub

    Private Sub Grayscale1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Grayscale1ToolStripMenuItem.Click
        GrayScale()
    End Sub

    Private Sub Sepia2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sepia2ToolStripMenuItem.Click
        Sepia()
    End Sub

    Private Sub Negative3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Negative()
    End Sub

    Private Sub XRay4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XRay4ToolStripMenuItem.Click
        Xray()
    End Sub

    Private Sub FlipVerticallyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipVerticallyToolStripMenuItem.Click
        verticalflip()
    End Sub

    Private Sub frmGARTAVIA_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        PictureBox1.Invalidate()
    End Sub

    Private Sub RotateCounterclockwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateCounterclockwiseToolStripMenuItem.Click
        rotatecounterclockwise()
    End Sub

    Private Sub RotateClockwiseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RotateClockwiseToolStripMenuItem.Click
        rotateclockwise()
    End Sub

    Private Sub FlipHorizontallyGToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipHorizontallyGToolStripMenuItem.Click
        horizontalflip()
    End Sub

    Private Sub ReversePlayIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReversePlayIToolStripMenuItem.Click
        reverse()
    End Sub

    Private Sub PauseplayPToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseplayPToolStripMenuItem.Click
        pauseplay()
    End Sub

    Private Sub IncreaseSpeedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncreaseSpeedToolStripMenuItem.Click
        speedup()
    End Sub

    Private Sub DecreaseSpeedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecreaseSpeedToolStripMenuItem.Click
        slowdown()
    End Sub

    Private Sub ReplaceColorsYToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceColorsYToolStripMenuItem.Click
        replacecolors()
    End Sub

    ''' <summary>
    ''' Makes sure the cursor is visible when the form closes.
    ''' </summary>
    Private Sub frmGARTAVIA_Closing(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Cursor.Show()

    End Sub

    ''' <summary>
    ''' Switches to the random-colour background mode and applies a colour immediately instead of
    ''' waiting for Timer3.
    ''' </summary>
    Public Sub ColorBackground()
        cv = 1
        Me.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
    End Sub

    Private Sub GifscreencapturetoolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GifscreencapturetoolToolStripMenuItem.Click
        save()
    End Sub

    Private Sub CopyFileToDesktopF2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyFileToDesktopF2ToolStripMenuItem.Click
        copyfile()
    End Sub

    Private Sub LocateGifInSpecificFolderInsertToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LocateGifInSpecificFolderInsertToolStripMenuItem.Click
        locatefile()
    End Sub

    Private Sub SaveGifToFileF3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveGifToFileF3ToolStripMenuItem.Click
        save2()
    End Sub

    Public Sub BlackBackground()
        cv = 0
        Me.BackColor = Color.Black
    End Sub

    Public Sub ClearBackground()
        cv = 2
        Me.BackColor = Color.Gray
    End Sub

    Private Sub AboutF1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutF1ToolStripMenuItem.Click
        about()
    End Sub

    ''' <summary>
    ''' The three Ifs run in order, so each state moves on once. Maximized goes to Minimized and
    ''' then Normal, so it ends Normal. Normal becomes Maximized and borderless. Minimized becomes
    ''' Normal.
    ''' </summary>
    Public Sub WindowChange()

        If WindowState = FormWindowState.Maximized Then
            WindowState = FormWindowState.Minimized
        End If

        If WindowState = FormWindowState.Normal Then
            WindowState = FormWindowState.Maximized
            FormBorderStyle = FormBorderStyle.None
            Cursor.Show()
        End If

        If WindowState = FormWindowState.Minimized Then
            WindowState = FormWindowState.Normal
            FormBorderStyle = FormBorderStyle.SizableToolWindow
            Cursor.Show()
        End If

    End Sub

    ''' <summary>
    ''' While playing, the wheel changes speed. While paused, it steps one frame forward or back.
    ''' </summary>
    Private Sub PictureBox1_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        If e.Delta > 0 AndAlso Timer1.Enabled = True Then
            speedup()
        ElseIf e.Delta < 0 AndAlso Timer1.Enabled = True Then
            slowdown()
        End If

        If e.Delta > 0 AndAlso Timer1.Enabled = False Then
            NextBitMapRight()
        ElseIf e.Delta < 0 AndAlso Timer1.Enabled = False Then
            NextBitMapLeft()
        End If

    End Sub


    Private Sub Stereoscopic6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Stereoscopic6ToolStripMenuItem.Click
        Stereoscopic()
    End Sub

    Private Sub Emboss8ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Emboss8ToolStripMenuItem.Click
        Emboss()
    End Sub

    Private Sub Invert9ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Invert9ToolStripMenuItem.Click
        invert()
    End Sub

    ''' <summary>
    ''' Loads a random file from pictureFileList and resets the frame index, the filter name and the
    ''' rf, vf and hf flags. The file is decoded only when frames already exist or PictureBox1 has
    ''' an ImageLocation.
    ''' </summary>
    Sub NewPic()
        ImageCount = 0
        filtervar = "No Filter"
        If pictureFileList.Count <> 0 Then
            ' Can pick the same file again, since the draw ignores the current selection.
            selection = rn0.Next(0, pictureFileList.Count)
            If BitMaps.Count <> 0 Then
                BitMaps.Clear()
                Using bmp4 As Bitmap = New Bitmap(pictureFileList.Item(selection))
                    Dim dimension As New FrameDimension(bmp4.FrameDimensionsList(0))
                    Dim framenum As Integer = bmp4.GetFrameCount(dimension)
                    If framenum >= 1 Then
                        For i = 0 To framenum - 1
                            bmp4.SelectActiveFrame(dimension, i)
                            BitMaps.Add(New Bitmap(bmp4))
                        Next
                    End If
                End Using
            ElseIf PictureBox1.ImageLocation <> "" Then
                BitMaps.Clear()
                Using bmp5 As Bitmap = New Bitmap(pictureFileList.Item(selection))
                    Dim dimension2 As New FrameDimension(bmp5.FrameDimensionsList(0))
                    Dim framenum2 As Integer = bmp5.GetFrameCount(dimension2)
                    If framenum2 >= 1 Then
                        For i2 = 0 To framenum2 - 1
                            bmp5.SelectActiveFrame(dimension2, i2)
                            BitMaps.Add(New Bitmap(bmp5))
                        Next
                    End If
                End Using
            End If
            ' The title fields and imagelocation follow the new selection even when neither load
            ' branch ran.
            selectedfile = selection
            totalfilecount = pictureFileList.Count
            imagelocation = pictureFileList.Item(selectedfile)
            rf = 0
            vf = 0
            hf = 0
        End If
        ' While paused, shows the first frame of the new file at once.
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    Private Sub Luminescent7ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Luminescent7ToolStripMenuItem.Click
        Luminescent()
    End Sub

    ''' <summary>
    ''' Loads the previous file in pictureFileList, wrapping from the first file to the last, and
    ''' acts only while the animation plays.
    ''' </summary>
    Public Sub NextPicLeft()
        If Timer1.Enabled = True Then
            ImageCount = 0
            filtervar = "No Filter"
            If pictureFileList.Count = 0 Then
            Else
                ' A selection beyond the list, left from an earlier and longer list, is replaced
                ' by a random index first.
                If selection > pictureFileList.Count Then
                    selection = rn0.Next(0, pictureFileList.Count)
                End If
                ' Selection 0 becomes Count, so the decrement below wraps to the last file. With 5
                ' files, 0 becomes 4.
                If selection = 0 Then
                    selection = pictureFileList.Count
                End If
                selection -= 1
                If BitMaps.Count <> 0 Then
                    BitMaps.Clear()
                    Using bmp6 As Bitmap = New Bitmap(pictureFileList.Item(selection))
                        Dim dimension As New FrameDimension(bmp6.FrameDimensionsList(0))
                        Dim framenum As Integer = bmp6.GetFrameCount(dimension)
                        If framenum >= 1 Then
                            For i = 0 To framenum - 1
                                bmp6.SelectActiveFrame(dimension, i)
                                BitMaps.Add(New Bitmap(bmp6))
                            Next
                        End If
                    End Using
                ElseIf PictureBox1.ImageLocation <> "" Then
                    BitMaps.Clear()
                    Using bmp7 As Bitmap = New Bitmap(pictureFileList.Item(selection))
                        Dim dimension2 As New FrameDimension(bmp7.FrameDimensionsList(0))
                        Dim framenum2 As Integer = bmp7.GetFrameCount(dimension2)
                        If framenum2 >= 1 Then
                            For i2 = 0 To framenum2 - 1
                                bmp7.SelectActiveFrame(dimension2, i2)
                                BitMaps.Add(New Bitmap(bmp7))
                            Next
                        End If
                    End Using
                End If
                selectedfile = selection
                totalfilecount = pictureFileList.Count
                imagelocation = pictureFileList.Item(selectedfile)
                rf = 0
                vf = 0
                hf = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the next file in pictureFileList, wrapping from the last file to the first, and acts
    ''' only while the animation plays.
    ''' </summary>
    Public Sub NextPicRight()
        If Timer1.Enabled = True Then
            ImageCount = 0
            filtervar = "No Filter"
            If pictureFileList.Count = 0 Then
            Else
                If selection > pictureFileList.Count Then
                    selection = rn0.Next(0, pictureFileList.Count)
                End If
                ' With 5 files, selection 4 becomes 5, which equals Count, so it wraps to 0.
                selection += 1
                If selection = pictureFileList.Count Then
                    selection = 0
                End If
                If BitMaps.Count <> 0 Then
                    BitMaps.Clear()
                    Using bmp8 As Bitmap = New Bitmap(pictureFileList.Item(selection))
                        Dim dimension As New FrameDimension(bmp8.FrameDimensionsList(0))
                        Dim framenum As Integer = bmp8.GetFrameCount(dimension)
                        If framenum >= 1 Then
                            For i = 0 To framenum - 1
                                bmp8.SelectActiveFrame(dimension, i)
                                BitMaps.Add(New Bitmap(bmp8))
                            Next
                        End If
                    End Using
                ElseIf PictureBox1.ImageLocation <> "" Then
                    BitMaps.Clear()
                    Using bmp9 As Bitmap = New Bitmap(pictureFileList.Item(selection))
                        Dim dimension2 As New FrameDimension(bmp9.FrameDimensionsList(0))
                        Dim framenum2 As Integer = bmp9.GetFrameCount(dimension2)
                        If framenum2 >= 1 Then
                            For i2 = 0 To framenum2 - 1
                                bmp9.SelectActiveFrame(dimension2, i2)
                                BitMaps.Add(New Bitmap(bmp9))
                            Next
                        End If
                    End Using
                End If
                selectedfile = selection
                totalfilecount = pictureFileList.Count
                imagelocation = pictureFileList.Item(selectedfile)
                rf = 0
                vf = 0
                hf = 0
            End If
        End If
    End Sub

    Private Sub AddframeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddframeToolStripMenuItem.Click
        addframe()
    End Sub

    Private Sub DropframeStripMenuItem_Click(sender As Object, e As EventArgs) Handles DropframeStripMenuItem.Click
        dropframe()
    End Sub

    ''' <summary>
    ''' Throws away every edit, including crops, captions, flips and filters, by decoding the file
    ''' at imagelocation again. The message box is modal, so work starts only after it is dismissed.
    ''' </summary>
    Public Sub NoFilter()
        MsgBox("Removing all filters may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "No Filter"
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            BitMaps.Clear()
            Using bmp10 As New Bitmap(imagelocation)
                Dim dimension As New FrameDimension(bmp10.FrameDimensionsList(0))
                Dim frameNum As Integer = bmp10.GetFrameCount(dimension)
                If frameNum >= 1 Then
                    For i = 0 To frameNum - 1
                        bmp10.SelectActiveFrame(dimension, i)
                        BitMaps.Add(New Bitmap(bmp10))
                    Next
                End If
            End Using
        End If
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub


    Private Sub StaticToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StaticToolStripMenuItem.Click
        staticfilter()
    End Sub

    ''' <summary>
    ''' Replaces each frame with an averaged gray version; alpha is set to 255. The message box
    ''' blocks until it is dismissed.
    ''' </summary>
    Public Sub GrayScale()
        MsgBox("Applying Grayscale filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "Grayscale"

        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            ' In a VB For loop the upper bound is evaluated once, so the frames appended inside
            ' the loop are not processed again.
            For f1 = 0 To BitMaps.Count - 1
                Using img5 As Bitmap = New Bitmap(BitMaps(f1))
                    Dim Gscale As Integer
                    Dim dimension As New FrameDimension(img5.FrameDimensionsList(0))
                    Dim frameNum As Integer = img5.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i5 = 0 To frameNum - 1
                            img5.SelectActiveFrame(dimension, i5)
                            Dim trans As Bitmap = New Bitmap(img5)
                            For f2 As Integer = 0 To trans.Width - 1
                                For f3 As Integer = 0 To trans.Height - 1
                                    ' The CInt on R makes the sum use Integer arithmetic, since
                                    ' Byte arithmetic would overflow. A pixel (30, 60, 91) sums to
                                    ' 181, and 181 \ 3 = 60.
                                    Gscale = (CInt(trans.GetPixel(f2, f3).R) + trans.GetPixel(f2, f3).G + trans.GetPixel(f2, f3).B) \ 3
                                    trans.SetPixel(f2, f3, Color.FromArgb(Gscale, Gscale, Gscale))
                                Next
                            Next
                            BitMaps.Add(trans)
                        Next
                    End If
                End Using
            Next
        End If

        ' Every New Bitmap copy holds one frame, so the loop appended one processed frame per
        ' original and doubled the list. Removing the first half drops the originals: with 8
        ' frames, Count is 16 and the first 8 are removed.
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    Private Sub OilCanvas9ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OilCanvas9ToolStripMenuItem.Click
        oilfilter()
    End Sub

    ''' <summary>
    ''' Applies a sepia tone to each frame while keeping alpha, using weighted sums of R, G and B
    ''' for each output channel, capped at 255.
    ''' </summary>
    Public Sub Sepia()
        MsgBox("Applying Sepia filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "Sepia"

        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using imgq As Bitmap = New Bitmap(BitMaps(f1))
                    Dim transs As Bitmap
                    Dim colorq As Color
                    Dim dimension As New FrameDimension(imgq.FrameDimensionsList(0))
                    Dim frameNum As Integer = imgq.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i5 = 0 To frameNum - 1
                            imgq.SelectActiveFrame(dimension, i5)
                            transs = New Bitmap(imgq)
                            For u As Integer = 0 To transs.Height - 1
                                For r As Integer = 0 To transs.Width - 1
                                    Dim g, m, k, j As Integer
                                    colorq = transs.GetPixel(r, u)
                                    g = colorq.A
                                    m = colorq.R
                                    k = colorq.G
                                    j = colorq.B

                                    Dim t, rr, gg, bb As Integer
                                    ' White (255, 255, 255) gives t = 344.5, rr = 306.8 and gg =
                                    ' 238.9. After the caps the pixel becomes (255, 255, 239).
                                    t = CInt((0.393 * m + 0.769 * k + 0.189 * j))
                                    rr = CInt((0.349 * m + 0.686 * k + 0.168 * j))
                                    gg = CInt((0.272 * m + 0.534 * k + 0.131 * j))
                                    If t > 255 Then
                                        m = 255
                                    Else
                                        m = t
                                    End If
                                    If rr > 255 Then
                                        k = 255
                                    Else
                                        k = rr
                                    End If
                                    If gg > 255 Then
                                        j = 255
                                    Else
                                        j = gg
                                    End If
                                    transs.SetPixel(r, u, Color.FromArgb(g, m, k, j))
                                Next
                            Next
                            BitMaps.Add(transs)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Inverts each frame by drawing it onto itself through a colour matrix, then drops the
    ''' originals as the other filters do.
    ''' </summary>
    Sub Negative()
        MsgBox("Applying Negative filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "Negative"
        Dim trans2 As Bitmap
        Dim imgAttr As New ImageAttributes
        Dim cm As New ColorMatrix
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using imgg As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(imgg.FrameDimensionsList(0))
                    Dim frameNum As Integer = imgg.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i5 = 0 To frameNum - 1
                            imgg.SelectActiveFrame(dimension, i5)
                            trans2 = New Bitmap(imgg)
                            ' The matrix scales R, G and B by -1 and adds 1 in normalized units,
                            ' so each channel c becomes 255 - c: 200 becomes 55. Alpha is
                            ' untouched.
                            cm.Matrix00 = -1
                            cm.Matrix11 = -1
                            cm.Matrix22 = -1
                            cm.Matrix40 = 1
                            cm.Matrix41 = 1
                            cm.Matrix42 = 1
                            imgAttr.SetColorMatrix(cm)
                            Dim width = trans2.Width
                            Dim height = trans2.Height
                            Dim rectangle = New Rectangle(0, 0, width, height)
                            Dim g = Graphics.FromImage(trans2)
                            g.DrawImage(trans2, rectangle, 0, 0, width, height, GraphicsUnit.Pixel, imgAttr)
                            g.Dispose()
                            BitMaps.Add(trans2)
                        Next
                    End If
                End Using
            Next
        End If

        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Grays each frame by the same average as GrayScale and then inverts it with the negative
    ''' colour matrix. (30, 60, 91) becomes 60 and then 195.
    ''' </summary>
    Sub Xray()
        MsgBox("Applying X-Ray filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "X-Ray"

        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using img6 As Bitmap = New Bitmap(BitMaps(f1))
                    Dim trans2 As Bitmap
                    Dim Gscales As Integer
                    Dim dimension As New FrameDimension(img6.FrameDimensionsList(0))
                    Dim frameNum As Integer = img6.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i6 = 0 To frameNum - 1
                            img6.SelectActiveFrame(dimension, i6)
                            trans2 = New Bitmap(img6)
                            For g As Integer = 0 To trans2.Width - 1
                                For h As Integer = 0 To trans2.Height - 1
                                    Gscales = (CInt(trans2.GetPixel(g, h).R) + trans2.GetPixel(g, h).G + trans2.GetPixel(g, h).B) \ 3
                                    trans2.SetPixel(g, h, Color.FromArgb(Gscales, Gscales, Gscales))
                                Next
                            Next
                            Dim imgAttr As New ImageAttributes
                            Dim cm As New ColorMatrix
                            cm.Matrix00 = -1
                            cm.Matrix11 = -1
                            cm.Matrix22 = -1
                            cm.Matrix40 = 1
                            cm.Matrix41 = 1
                            cm.Matrix42 = 1
                            imgAttr.SetColorMatrix(cm)
                            Dim width = trans2.Width
                            Dim height = trans2.Height
                            Dim rectangle = New Rectangle(0, 0, width, height)
                            Dim g2 = Graphics.FromImage(trans2)
                            g2.DrawImage(trans2, rectangle, 0, 0, width, height, GraphicsUnit.Pixel, imgAttr)
                            g2.Dispose()
                            BitMaps.Add(trans2)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    Private Sub CropToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CropToolStripMenuItem1.Click
        cropimage()
    End Sub

    Private Sub CaptionToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CaptionToolStripMenuItem1.Click
        selectcaption()
    End Sub

    ''' <summary>
    ''' Runs ext_ImageFilters' Invert on a copy of each frame and keeps the copy in place of the
    ''' original.
    ''' </summary>
    Public Sub invert()
        MsgBox("Applying Invert filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "Invert"
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using bmp12 As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(bmp12.FrameDimensionsList(0))
                    Dim frameNum As Integer = bmp12.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            bmp12.SelectActiveFrame(dimension, i)
                            Dim img8 As Bitmap = New Bitmap(bmp12)
                            ext_ImageFilters.Filters(img8).Invert()
                            BitMaps.Add(img8)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Turns each frame into a side-by-side stereo pair twice as wide. The new frames arrive in
    ''' templist, and any exception is swallowed so BitMaps may then be left empty or partly
    ''' converted.
    ''' </summary>
    Public Sub Stereoscopic()
        MsgBox("Applying Stereoscopic filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        Try
            filtervar = "Stereoscopic"
            If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
                For f1 = 0 To BitMaps.Count - 1
                    ' The return value is not used; each successful call appends its result to
                    ' templist. A failed frame shows a message and adds nothing, so the new list
                    ' can be shorter than the old one.
                    GenerateStereoscopicBitmap(BitMaps.Item(f1), BitMaps.Item(f1))
                Next
            End If
            ' Copies templist into a new list before clearing it, so the frames survive the Clear
            ' below.
            BitMaps.Clear()
            BitMaps = templist.ToList
            templist.Clear()
            rf = 0
            vf = 0
            hf = 0

            If Timer1.Enabled = False Then
                NextBitMapRight()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Builds a left and right view by shifting pixels horizontally by an amount taken from a depth
    ''' byte, then places the two views side by side. The returned bitmap and its copy in templist
    ''' are both new; sresult keeps the latest result. On any exception it shows a message and
    ''' returns Nothing.
    ''' </summary>
    Public Function GenerateStereoscopicBitmap(ByVal Image As Bitmap, ByVal DepthMap As Bitmap) As Bitmap
        Try
            ' The loops below read and write up to 24 pixels past the frame's last row, so the copy
            ' gets 2 * nMaxDisplacement = 24 spare rows, left black, which the 24bpp copies and the
            ' channel bitmaps keep; only the frame's own rows are processed and drawn.
            Dim img As New Bitmap(Image.Width, Image.Height + 2 * i_maxDisplacement)
            Using gframe As Graphics = Graphics.FromImage(img)
                gframe.DrawImage(Image, 0, 0, Image.Width, Image.Height)
            End Using
            ' Image and DepthMap are both cloned from the padded frame, so the depth values come
            ' from the frame's own bytes and the DepthMap argument's contents are not read.
            Image = img.Clone(New Rectangle(0, 0, img.Width, img.Height), PixelFormat.Format24bppRgb)
            DepthMap = img.Clone(New Rectangle(0, 0, img.Width, img.Height), PixelFormat.Format24bppRgb)
            ' libgdiplus (Mono) returns Clone in the source's 32bpp format; there the 24bpp copy is
            ' drawn instead. On Windows Clone has already converted and this is skipped.
            If Image.PixelFormat <> PixelFormat.Format24bppRgb Then
                Image = New Bitmap(img.Width, img.Height, PixelFormat.Format24bppRgb)
                Graphics.FromImage(Image).DrawImage(img, 0, 0, img.Width, img.Height)
                DepthMap = Image.Clone(New Rectangle(0, 0, img.Width, img.Height), PixelFormat.Format24bppRgb)
            End If


            Dim nBytesPerPixel As Integer = 3
            Dim nMaxDisplacement As Integer = i_maxDisplacement
            Dim nChannels As Integer = 3
            Dim nChannelCH1 As Integer = 3
            Dim nChannelCH2 As Integer = 3
            Dim nChannelDepth As Integer = 3

            ' After the cloning above these checks hold, but they guard the byte arithmetic below,
            ' which assumes equal sizes and 3 bytes per pixel.
            If Image.Width <> DepthMap.Width OrElse Image.Height <> DepthMap.Height Then
                Throw New ArgumentException("Size of Image and DepthMap are not same.")
            End If
            If Image.PixelFormat <> PixelFormat.Format24bppRgb OrElse DepthMap.PixelFormat <> PixelFormat.Format24bppRgb Then
                Throw New ArgumentException("Image and/or DepthMap are/is not 24bitRGB")
            End If

            ' Holds both bitmaps for the whole locked section, so no other SyncLock on them can
            ' run while their bits are locked.
            SyncLock Image
                SyncLock DepthMap
                    ' Fresh channel bitmaps start transparent black. Pixels no copy or ramp writes
                    ' stay that way, and locking them as 24bpp below makes them use the same
                    ' 3-byte layout and stride as the sources.
                    Me.b_CH2 = New Bitmap(DepthMap.Width, DepthMap.Height)
                    Dim rectCH2 = New Rectangle(0, 0, DepthMap.Width, DepthMap.Height)
                    Me.b_CH1 = New Bitmap(DepthMap.Width, DepthMap.Height)
                    Dim rectCH1 = New Rectangle(0, 0, DepthMap.Width, DepthMap.Height)

                    ' Rows of a 24bpp bitmap are padded to a multiple of 4 bytes. A width of 101
                    ' gives 303 bytes, rounded up to 304; a width of 100 needs no padding.
                    Dim nStride As Integer = DepthMap.Width * nChannels
                    If nStride Mod 4 <> 0 Then
                        nStride = 4 * (nStride \ 4 + 1)
                    End If

                    ' Maps a depth byte 0..255 onto 0..nMaxDisplacement pixels, for 12 about 0.047
                    ' per step.
                    Dim dScaleFactor As Double = nMaxDisplacement / 255

                    Dim lckDepthMapData As System.Drawing.Imaging.BitmapData
                    lckDepthMapData = DepthMap.LockBits(New Rectangle(0, 0, DepthMap.Width, DepthMap.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)

                    Dim lckImageData As System.Drawing.Imaging.BitmapData
                    lckImageData = Image.LockBits(New Rectangle(0, 0, Image.Width, Image.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)

                    Dim lckCH2Data As System.Drawing.Imaging.BitmapData
                    lckCH2Data = Me.b_CH2.LockBits(rectCH2, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

                    Dim lckCH1Data As System.Drawing.Imaging.BitmapData
                    lckCH1Data = Me.b_CH1.LockBits(rectCH1, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)

                    Dim npDisplacement As Integer
                    ' Only the frame's own rows are visited; the last 2 * nMaxDisplacement rows
                    ' are the padding.
                    For y As Integer = 0 To DepthMap.Height - 2 * nMaxDisplacement - 1
                        ' Byte offsets into the locked buffers. ptSrcCH2 starts the maximum
                        ' displacement past the end of row y and moves left one pixel per x;
                        ' ptSrcCH1 starts at the row start plus the maximum displacement and moves
                        ' right. On the last row both run into the spare rows.
                        Dim ptSrcCH2 As IntPtr = (y + 1) * nStride + nMaxDisplacement * 3 - 3

                        Dim ptSrcCH1 As IntPtr = y * nStride + nMaxDisplacement * 3
                        ' Each pass handles one pixel for each view: ptSrcCH2 walks right to left
                        ' and feeds b_CH1, and ptSrcCH1 walks left to right and feeds b_CH2.
                        For x As Integer = 0 To DepthMap.Width - 1
                            Dim bDepth As Byte = Runtime.InteropServices.Marshal.ReadByte(lckDepthMapData.Scan0 + ptSrcCH2 + nChannelDepth)
                            If Me.b_InverseDepthMap Then
                                bDepth = CByte(255 - bDepth)
                            End If
                            ' A depth byte of 200 gives 200 * 12 / 255 = 9.41, which rounds to a
                            ' 9-pixel shift.
                            npDisplacement = CInt(bDepth * dScaleFactor)
                            Dim npData(2) As Byte
                            Runtime.InteropServices.Marshal.Copy(lckImageData.Scan0 + ptSrcCH2, npData, 0, nBytesPerPixel)
                            ' For b_CH1 the pixel is written npDisplacement pixels to the right of
                            ' where it was read, which is 3 bytes per pixel.
                            Runtime.InteropServices.Marshal.Copy(npData, 0, lckCH1Data.Scan0 + ptSrcCH2 + (npDisplacement * 3), nChannelCH2)

                            ' Smoothing fills the npDisplacement pixels between the read position
                            ' and the shifted copy with a ramp built from four source pixels, the
                            ' 12 bytes just left of the pointer.
                            If Me.b_Smoothing AndAlso npDisplacement <> 0 Then
                                Dim npLine(11) As Byte
                                Runtime.InteropServices.Marshal.Copy(lckImageData.Scan0 + ptSrcCH2 - 12, npLine, 0, 12)

                                ' Each end pixel of the four is averaged with its inner neighbour
                                ' before the ramp is built, which softens single-pixel noise.
                                npLine(11) = CByte(((CInt(npLine(11)) + npLine(8)) / 2.0))
                                npLine(10) = CByte(((CInt(npLine(10)) + npLine(7)) / 2.0))
                                npLine(9) = CByte(((CInt(npLine(9)) + npLine(6)) / 2.0))
                                npLine(2) = CByte(((CInt(npLine(2)) + npLine(5)) / 2.0))
                                npLine(1) = CByte(((CInt(npLine(1)) + npLine(4)) / 2.0))
                                npLine(0) = CByte(((CInt(npLine(0)) + npLine(3)) / 2.0))

                                ' The per-pixel change is the colour difference divided by
                                ' npDisplacement + 1. With npDisplacement 3, R 100 at one end and
                                ' 40 at the other, dPositionR is 60 / 4 = 15.
                                Dim dPositionR As Double = CDbl(CInt(npLine(2)) - npLine(11)) / CDbl(npDisplacement + 1)
                                Dim dPositionG As Double = CDbl(CInt(npLine(1)) - npLine(10)) / CDbl(npDisplacement + 1)
                                Dim dPositionB As Double = CDbl(CInt(npLine(0)) - npLine(9)) / CDbl(npDisplacement + 1)

                                ' The ramp is written from the far end inward. With the numbers
                                ' above, R values 40, 55 and 70 land 2, 1 and 0 pixels right of
                                ' ptSrcCH2.
                                For xx As Integer = 0 To npDisplacement - 1
                                    npLine(0) = CByte(CDbl(npLine(9)) + CDbl(xx) * dPositionB)
                                    npLine(1) = CByte(CDbl(npLine(10)) + CDbl(xx) * dPositionG)
                                    npLine(2) = CByte(CDbl(npLine(11)) + CDbl(xx) * dPositionR)
                                    Runtime.InteropServices.Marshal.Copy(npLine, 0, lckCH1Data.Scan0 + ptSrcCH2 + ((npDisplacement - 1 - xx) * 3), nChannelCH1)
                                Next
                            End If

                            ' Steps one pixel left for the next x.
                            ptSrcCH2 = ptSrcCH2 - nBytesPerPixel

                            bDepth = Runtime.InteropServices.Marshal.ReadByte(lckDepthMapData.Scan0 + ptSrcCH1 + nChannelDepth)
                            If Me.b_InverseDepthMap Then
                                bDepth = CByte(255 - bDepth)
                            End If
                            npDisplacement = CInt(bDepth * dScaleFactor)
                            Runtime.InteropServices.Marshal.Copy(lckImageData.Scan0 + ptSrcCH1, npData, 0, nBytesPerPixel)
                            ' For b_CH2 the pixel goes npDisplacement pixels left of where it was
                            ' read, the mirror of the b_CH1 shift.
                            Runtime.InteropServices.Marshal.Copy(npData, 0, lckCH2Data.Scan0 + ptSrcCH1 - (npDisplacement * 3), nChannelCH2)

                            If Me.b_Smoothing AndAlso npDisplacement <> 0 Then
                                Dim npLine(11) As Byte
                                ' This ramp starts one pixel right of ptSrcCH1, reading four
                                ' pixels to the right of the read position.
                                Runtime.InteropServices.Marshal.Copy(lckImageData.Scan0 + ptSrcCH1 + 3, npLine, 0, 12)

                                npLine(11) = CByte(((CInt(npLine(11)) + npLine(8)) / 2.0))
                                npLine(10) = CByte(((CInt(npLine(10)) + npLine(7)) / 2.0))
                                npLine(9) = CByte(((CInt(npLine(9)) + npLine(6)) / 2.0))
                                npLine(2) = CByte(((CInt(npLine(2)) + npLine(5)) / 2.0))
                                npLine(1) = CByte(((CInt(npLine(1)) + npLine(4)) / 2.0))
                                npLine(0) = CByte(((CInt(npLine(0)) + npLine(3)) / 2.0))

                                Dim dPositionR As Double = CDbl(CInt(npLine(2)) - npLine(11)) / CDbl(npDisplacement + 1)
                                Dim dPositionG As Double = CDbl(CInt(npLine(1)) - npLine(10)) / CDbl(npDisplacement + 1)
                                Dim dPositionB As Double = CDbl(CInt(npLine(0)) - npLine(9)) / CDbl(npDisplacement + 1)

                                For xx As Integer = 0 To npDisplacement - 1
                                    ' Steps run from npDisplacement down, so with npDisplacement 3
                                    ' and the same colours, R values 85, 70 and 55 land at 0, 1
                                    ' and 2 pixels left of ptSrcCH1.
                                    npLine(0) = CByte(CDbl(npLine(9)) + CDbl(npDisplacement - xx) * dPositionB)
                                    npLine(1) = CByte(CDbl(npLine(10)) + CDbl(npDisplacement - xx) * dPositionG)
                                    npLine(2) = CByte(CDbl(npLine(11)) + CDbl(npDisplacement - xx) * dPositionR)
                                    Runtime.InteropServices.Marshal.Copy(npLine, 0, lckCH2Data.Scan0 + ptSrcCH1 - (xx * 3), nChannelCH1)
                                Next
                            End If

                            ' Steps one pixel right for the next x.
                            ptSrcCH1 = ptSrcCH1 + nBytesPerPixel
                        Next
                    Next

                    ' All four buffers are unlocked before any drawing, since Graphics cannot draw
                    ' on a bitmap whose bits are locked.
                    DepthMap.UnlockBits(lckDepthMapData)
                    Image.UnlockBits(lckImageData)
                    Me.b_CH2.UnlockBits(lckCH2Data)
                    Me.b_CH1.UnlockBits(lckCH1Data)
                End SyncLock
            End SyncLock
            ' The padding rows are dropped here. A 100 x 80 frame, padded to 104 rows, gives a 200
            ' x 80 result with b_CH2 on the left and b_CH1 on the right.
            Dim combined As Bitmap = New Bitmap(Me.b_CH2.Width * 2, DepthMap.Height - 2 * nMaxDisplacement)
            Dim g As Graphics = Graphics.FromImage(combined)
            g.DrawImage(Me.b_CH2, New Point(0, 0))
            g.DrawImage(Me.b_CH1, New Point(combined.Width \ 2, 0))

            Me.sresult = New Bitmap(combined)
            templist.Add(New Bitmap(sresult))
            Return sresult
        Catch
            ' Falls through to the end of the function, so a failed frame returns Nothing and adds
            ' nothing to templist.
            MsgBox("Something went wrong!", MsgBoxStyle.Exclamation, " ")
        End Try
    End Function

    ''' <summary>
    ''' Applies ext_ImageFilters' Static with argument 4 to a copy of each frame and keeps the
    ''' copies in place of the originals.
    ''' </summary>
    Public Sub staticfilter()
        MsgBox("Applying Static filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "Static"
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using bmp12 As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(bmp12.FrameDimensionsList(0))
                    Dim frameNum As Integer = bmp12.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            bmp12.SelectActiveFrame(dimension, i)
                            Dim img8 As Bitmap = New Bitmap(bmp12)
                            ext_ImageFilters.Filters(img8).Static(4)
                            BitMaps.Add(img8)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Applies ext_ImageFilters' OilPainting with 4 and False to a copy of each frame, then drops
    ''' the originals by removing the first half of the list.
    ''' </summary>
    Public Sub oilfilter()
        MsgBox("Applying Oily filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "Oily"

        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using bmp12 As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(bmp12.FrameDimensionsList(0))
                    Dim frameNum As Integer = bmp12.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            bmp12.SelectActiveFrame(dimension, i)
                            Dim img8 As Bitmap = New Bitmap(bmp12)
                            ext_ImageFilters.Filters(img8).OilPainting(4, False)
                            BitMaps.Add(img8)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Shifts the colours of every frame by one random hue, passed to ext_ImageFilters' HSL with
    ''' lum 100 and sat 0.
    ''' </summary>
    Public Sub Luminescent()
        MsgBox("Applying Luminescent filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        ' Random.Next excludes the upper bound, so the hue lies in -180..179. It is drawn once, so
        ' all frames get the same shift and the animation stays consistent.
        Dim hue As Integer = fv1.Next(-180, 180)
        Dim lum As Integer = 100
        Dim sat As Integer = 0
        filtervar = "Luminescent"

        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using bmp12 As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(bmp12.FrameDimensionsList(0))
                    Dim frameNum As Integer = bmp12.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            bmp12.SelectActiveFrame(dimension, i)
                            Dim img9 As Bitmap = New Bitmap(bmp12)
                            ext_ImageFilters.Filters(img9).HSL(hue, lum, sat)
                            BitMaps.Add(img9)
                        Next
                    End If
                End Using
            Next
        End If

        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Applies ext_ImageFilters' Emboss to a copy of each frame and keeps the copies in place of
    ''' the originals.
    ''' </summary>
    Public Sub Emboss()
        MsgBox("Applying Emboss filter may take up to 30 seconds. Please wait.", MsgBoxStyle.Exclamation, "")
        filtervar = "Emboss"

        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using bmp12 As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(bmp12.FrameDimensionsList(0))
                    Dim frameNum As Integer = bmp12.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            bmp12.SelectActiveFrame(dimension, i)
                            Dim img9 As Bitmap = New Bitmap(bmp12)
                            ext_ImageFilters.Filters(img9).Emboss()
                            BitMaps.Add(img9)
                        Next
                    End If
                End Using
            Next
        End If

        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        rf = 0
        vf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors every frame left to right by appending flipped copies and removing the originals.
    ''' </summary>
    Public Sub horizontalflip()
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using img As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(img.FrameDimensionsList(0))
                    Dim frameNum As Integer = img.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            img.SelectActiveFrame(dimension, i)
                            Dim img2 As New Bitmap(img)
                            ' Every frame is flipped, so the animation stays consistent.
                            ' A turn with the flip and a turn back give the same mirror; libgdiplus (Mono) leaves
                            ' a drawn-on bitmap unchanged on a flip without a turn.
                            img2.RotateFlip(RotateFlipType.Rotate90FlipY)
                            img2.RotateFlip(RotateFlipType.Rotate270FlipNone)
                            BitMaps.Add(img2)
                        Next
                    End If
                End Using
            Next
        End If
        ' Removes the unflipped originals, which occupy the first half of the doubled list.
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        vf = 0
        rf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors every frame top to bottom with the same append-and-drop pattern as horizontalflip.
    ''' </summary>
    Public Sub verticalflip()
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using img As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(img.FrameDimensionsList(0))
                    Dim frameNum As Integer = img.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            img.SelectActiveFrame(dimension, i)
                            Dim img2 As New Bitmap(img)
                            ' Same mirror as a plain vertical flip, which libgdiplus (Mono) ignores; see horizontalflip.
                            img2.RotateFlip(RotateFlipType.Rotate90FlipX)
                            img2.RotateFlip(RotateFlipType.Rotate270FlipNone)
                            BitMaps.Add(img2)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        vf = 0
        rf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Turns every frame a quarter turn clockwise, which swaps each frame's width and height.
    ''' </summary>
    Public Sub rotateclockwise()
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using img As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(img.FrameDimensionsList(0))
                    Dim frameNum As Integer = img.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            img.SelectActiveFrame(dimension, i)
                            Dim img2 As New Bitmap(img)
                            img2.RotateFlip(RotateFlipType.Rotate90FlipNone)
                            BitMaps.Add(img2)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        vf = 0
        rf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Turns every frame a quarter turn counterclockwise, the inverse of rotateclockwise.
    ''' </summary>
    Public Sub rotatecounterclockwise()
        If BitMaps.Count <> 0 OrElse PictureBox1.ImageLocation <> "" Then
            For f1 = 0 To BitMaps.Count - 1
                Using img As Bitmap = New Bitmap(BitMaps(f1))
                    Dim dimension As New FrameDimension(img.FrameDimensionsList(0))
                    Dim frameNum As Integer = img.GetFrameCount(dimension)
                    If frameNum >= 1 Then
                        For i = 0 To frameNum - 1
                            img.SelectActiveFrame(dimension, i)
                            Dim img2 As New Bitmap(img)
                            img2.RotateFlip(RotateFlipType.Rotate270FlipNone)
                            BitMaps.Add(img2)
                        Next
                    End If
                End Using
            Next
        End If
        BitMaps.RemoveRange(0, BitMaps.Count / 2)
        vf = 0
        rf = 0
        hf = 0
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Speeds playback up by one step. Above interval 1 it shortens Timer1.Interval by 30 ms and
    ''' resets Speed to 1; at interval 1 it raises Speed instead. speedvar follows the rule 1 -
    ''' Interval / 30 (90 ms shows -2) and equals Speed at interval 1.
    ''' </summary>
    Public Sub speedup()
        If Timer1.Enabled = True Then
            Speed += 1
            ' The checks go from short to long intervals, so after one interval has been shortened
            ' no later check can match again. From 90 ms, Speed first becomes 2, then the 90
            ' branch sets 60 ms, Speed 1 and speedvar -1.
            If Timer1.Interval = 30 Then
                Timer1.Interval = 1
                Speed = 1
                speedvar = 1
            End If
            If Timer1.Interval = 60 Then
                Timer1.Interval = 30
                Speed = 1
                speedvar = 0
            End If
            If Timer1.Interval = 90 Then
                Timer1.Interval = 60
                Speed = 1
                speedvar = -1
            End If
            If Timer1.Interval = 120 Then
                Timer1.Interval = 90
                Speed = 1
                speedvar = -2
            End If
            If Timer1.Interval = 150 Then
                Timer1.Interval = 120
                Speed = 1
                speedvar = -3
            End If
            If Timer1.Interval = 180 Then
                Timer1.Interval = 150
                Speed = 1
                speedvar = -4
            End If
            If Timer1.Interval = 210 Then
                Timer1.Interval = 180
                Speed = 1
                speedvar = -5
            End If
            If Timer1.Interval = 240 Then
                Timer1.Interval = 210
                Speed = 1
                speedvar = -6
            End If
            If Timer1.Interval = 270 Then
                Timer1.Interval = 240
                Speed = 1
                speedvar = -7
            End If
            If Timer1.Interval = 300 Then
                Timer1.Interval = 270
                Speed = 1
                speedvar = -8
            End If
            If Timer1.Interval = 330 Then
                Timer1.Interval = 300
                Speed = 1
                speedvar = -9
            End If
            ' Past 30 frames per tick the speed wraps back to the normal 30 ms and speedvar 0
            ' instead of rising further.
            If Speed > 30 Then
                Speed = 1
                Timer1.Interval = 30
                speedvar = 0
            End If
            ' At interval 1 with Speed 5, the call makes Speed 6 and the title shows speed 6.
            If Speed > 1 Then
                speedvar = Speed
            End If
        End If
    End Sub

    ''' <summary>
    ''' Slows playback by one step. It lowers Speed, and only when that reaches 0 does it lengthen
    ''' Timer1.Interval by 30 ms and set Speed back to 1. speedvar follows the same rule as in
    ''' speedup.
    ''' </summary>
    Public Sub slowdown()
        If Timer1.Enabled = True Then
            Speed -= 1
            ' 330 ms is the slowest interval; at that point the step only resets Speed and
            ' speedvar.
            If Speed = 0 AndAlso Timer1.Interval = 330 Then
                Speed = 1
                speedvar = -10
            End If
            If Speed = 0 AndAlso Timer1.Interval = 300 Then
                Timer1.Interval = 330
                Speed = 1
                speedvar = -10
            End If
            If Speed = 0 AndAlso Timer1.Interval = 270 Then
                Timer1.Interval = 300
                Speed = 1
                speedvar = -9
            End If
            If Speed = 0 AndAlso Timer1.Interval = 240 Then
                Timer1.Interval = 270
                Speed = 1
                speedvar = -8
            End If
            If Speed = 0 AndAlso Timer1.Interval = 210 Then
                Timer1.Interval = 240
                Speed = 1
                speedvar = -7
            End If
            If Speed = 0 AndAlso Timer1.Interval = 180 Then
                Timer1.Interval = 210
                Speed = 1
                speedvar = -6
            End If
            If Speed = 0 AndAlso Timer1.Interval = 150 Then
                Timer1.Interval = 180
                Speed = 1
                speedvar = -5
            End If
            If Speed = 0 AndAlso Timer1.Interval = 120 Then
                Timer1.Interval = 150
                Speed = 1
                speedvar = -4
            End If
            If Speed = 0 AndAlso Timer1.Interval = 90 Then
                Timer1.Interval = 120
                Speed = 1
                speedvar = -3
            End If
            If Speed = 0 AndAlso Timer1.Interval = 60 Then
                Timer1.Interval = 90
                Speed = 1
                speedvar = -2
            End If
            If Speed = 0 AndAlso Timer1.Interval = 30 Then
                Timer1.Interval = 60
                Speed = 1
                speedvar = -1
            End If
            ' The checks run from long to short intervals, so the interval that has just been
            ' lengthened cannot match a later check. At 1 ms, Speed 1 drops to 0, then the
            ' interval becomes 30 ms and speedvar 0.
            If Speed = 0 AndAlso Timer1.Interval = 1 Then
                Timer1.Interval = 30
                Speed = 1
                speedvar = 0
            End If
            ' At 1 ms with Speed 2, one call leaves Speed 1 and speedvar 1.
            If Speed = 1 AndAlso Timer1.Interval = 1 Then
                speedvar = 1
            End If
            If Speed > 1 Then
                speedvar = Speed
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the play direction that Timer1_Tick reads on each tick.
    ''' </summary>
    Public Sub reverse()
        If directionvar = 0 Then
            directionvar = 1
        Else
            directionvar = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens the colour replacement dialog modally with the frames, position and file list.
    ''' Afterwards the filter name is updated only when the dialog's filtervar is 1.
    ''' </summary>
    Public Sub replacecolors()
        Dim colorsdialog As New frmcolors()
        colorsdialog.BitMaps = BitMaps
        colorsdialog.ImageCount = ImageCount
        colorsdialog.selection = selection
        colorsdialog.pictureFileList = pictureFileList
        colorsdialog.filelocation = imagelocation
        colorsdialog.ShowDialog()
        If colorsdialog.filtervar = 1 Then
            filtervar = "Replaced Colors"
        End If
        ' While paused, shows the edited frames at once.
        If Timer1.Enabled = False Then
            NextBitMapRight()
        End If
    End Sub

    ''' <summary>
    ''' Opens the recorder window without blocking this form, and only when all four registration
    ''' conditions hold.
    ''' </summary>
    Public Sub save()
        If pt1029384756 <> "" Then
            If rd0 <> "" Then
                If key0 <> "" Then
                    If registered = 1 Then
                        Dim sw As New frmrecordgif
                        sw.Show()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens Explorer with the current file selected. TopMost is cleared first so the Explorer
    ''' window is not kept behind this form.
    ''' </summary>
    Public Sub locatefile()
        Try
            TopMost = False
            ' The path is wrapped in quotes so that paths with spaces reach /select whole. Any
            ' failure to start the process is ignored.
            Process.Start("explorer.exe", "/select,""" + imagelocation + """")
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current file to the desktop under its own name. My.Computer.FileSystem.CopyFile
    ''' does not overwrite an existing file, and every exception from the copy leads to the same
    ''' message box.
    ''' </summary>
    Public Sub copyfile()
        Try
            ' The substring starts at the last directory separator, so it keeps that separator:
            ' "C:\gifs\a.gif" gives "\a.gif".
            My.Computer.FileSystem.CopyFile(imagelocation, Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\" & imagelocation.Substring(imagelocation.LastIndexOf(IO.Path.DirectorySeparatorChar)))
        Catch
            MsgBox("The file already exists!", MsgBoxStyle.Exclamation, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the GIF save window with the current frames and playback settings, only when all four
    ''' registration conditions hold.
    ''' </summary>
    Public Sub save2()
        If pt1029384756 <> "" Then
            If rd0 <> "" Then
                If key0 <> "" Then
                    If registered = 1 Then
                        ' A lambda, so that under Mono (no WPF) only this block fails to load frmsavegif,
                        ' not the whole of save2 on every F3.
                        Call (Sub()
                        Dim sw As New frmsavegif()
                        sw.bitmaplist = BitMaps
                        sw.ImageCount = ImageCount
                        sw.directionvar = directionvar
                        sw.selection = selection
                        ' The interval, speedvar and directionvar are passed so the saved file can
                        ' use the same timing and direction as the playback.
                        sw.interval = Timer1.Interval
                        sw.speedvar = speedvar
                        sw.Show()
                        End Sub)()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the version and license status. Any empty registration field or registered = 0 shows
    ''' the unregistered text; the registered text needs pt1029384756 = "PRO" as well, and otherwise
    ''' no box appears.
    ''' </summary>
    Public Sub about()
        If pt1029384756 = "" Then
            MsgBox(variable & " © Jordan Example" & vbCrLf & "License Status: Unregistered (Freeware)", MsgBoxStyle.Information, "")
        ElseIf rd0 = "" Then
            MsgBox(variable & " © Jordan Example" & vbCrLf & "License Status: Unregistered (Freeware)", MsgBoxStyle.Information, "")
        ElseIf key0 = "" Then
            MsgBox(variable & " © Jordan Example" & vbCrLf & "License Status: Unregistered (Freeware)", MsgBoxStyle.Information, "")
        ElseIf registered = 0 Then
            MsgBox(variable & " © Jordan Example" & vbCrLf & "License Status: Unregistered (Freeware)", MsgBoxStyle.Information, "")
        Else
            If pt1029384756 = "PRO" Then
                If rd0 <> "" Then
                    If key0 <> "" Then
                        If registered = 1 Then
                            MsgBox(variable & " © Jordan Example" & vbCrLf & "License Status: Registered to " & rd0, MsgBoxStyle.Information, "")
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the previous frame, wrapping from the first frame to the last. It does nothing when
    ''' BitMaps is empty, and index errors are swallowed.
    ''' </summary>
    Public Sub NextBitMapLeft()
        Try
            If BitMaps.Count >= 1 Then
                ImageCount -= 1
                If ImageCount < 0 Then
                    ImageCount = BitMaps.Count - 1
                ElseIf ImageCount > BitMaps.Count - 1 Then
                    ImageCount = 0
                End If
                PictureBox1.Image = BitMaps(ImageCount)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows the next frame, wrapping from the last frame to the first. With 5 frames, ImageCount 4
    ''' becomes 5, which is past 4, so it is set to 0.
    ''' </summary>
    Public Sub NextBitMapRight()
        Try
            If BitMaps.Count >= 1 Then
                ImageCount += 1
                If ImageCount < 0 Then
                    ImageCount = BitMaps.Count - 1
                ElseIf ImageCount > BitMaps.Count - 1 Then
                    ImageCount = 0
                End If
                PictureBox1.Image = BitMaps(ImageCount)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Removes the frame on show, keeping at least one frame, and then steps back one frame so the
    ''' display shows a frame that is still in the list.
    ''' </summary>
    Public Sub dropframe()
        Try
            If BitMaps.Count > 1 Then
                ' Remove takes out the first list entry equal to this bitmap reference. addframe
                ' always appends a new Bitmap, so its copies are separate entries.
                BitMaps.Remove(BitMaps(ImageCount))
            End If
        Catch
        End Try
        NextBitMapLeft()
    End Sub

    ''' <summary>
    ''' Appends a copy of the current frame at the end of the list, not next to it, and only when
    ''' there are at least two frames.
    ''' </summary>
    Public Sub addframe()
        Try
            If BitMaps.Count > 1 Then
                BitMaps.Add(New Bitmap(BitMaps(ImageCount)))
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Arms a single crop drag: the next press, move and release on PictureBox1 select the area,
    ''' and MouseUp cuts all frames to it.
    ''' </summary>
    Public Sub cropimage()
        cropvar = 1
        PictureBox1.Cursor = Cursors.Cross
    End Sub

    'CROP Image
    Private Sub ConvertCoordinates(ByVal pb As PictureBox, ByRef X0 As Integer, ByRef Y0 As Integer, ByVal x As Integer, ByVal y As Integer)
        ' Maps a point in the picture box to image pixels, assuming the image is scaled to fit and
        ' centred. For a 400 x 200 box and a 100 x 100 image, the scaled width is 200 with 100
        ' empty pixels at the left, so the click (150, 50) maps to (25, 25).
        Dim pbox_height As Integer = pb.ClientSize.Height
        Dim pbox_width As Integer = pb.ClientSize.Width
        Dim img_height As Integer = pb.Image.Height
        Dim img_width As Integer = pb.Image.Width
        ' These are overwritten below. Both branches divide by the box and image sizes, so a
        ' zero-sized box or a missing PictureBox1.Image raises an exception here.
        X0 = x
        Y0 = y
        ' See whether it fits horizontally.
        Dim pbox_aspect As Single = CSng(pbox_width) / pbox_height
        Dim img_aspect As Single = CSng(img_width) / img_height
        If pbox_aspect > img_aspect Then
            ' The image is too tall and narrow. Let the height fit and
            ' reduce the width.
            Y0 = CInt(img_height * y / CSng(pbox_height))

            ' Compute the width this would give the image.
            Dim wid As Single = img_width * pbox_height / img_height

            ' See where this leaves the left edge of the image.
            Dim empty As Single = (pbox_width - wid) / 2

            ' Convert.
            X0 = CInt((x - empty) * img_height / pbox_height)
        Else
            ' The image is too short and wide. Let the width fit and
            ' reduce the height.
            X0 = CInt(img_width * x / CSng(pbox_width))

            ' Compute the height this would give the image.
            Dim hgt As Single = img_height * pbox_width / img_width

            ' See where this leaves the top edge of the image.
            Dim empty As Single = (pbox_height - hgt) / 2

            ' Convert.
            Y0 = CInt((y - empty) * img_width / pbox_width)
        End If
    End Sub


    ''' <summary>
    ''' Normalizes two corners dragged in any direction. (30, 40) and (10, 5) give X 10, Y 5, width
    ''' 20 and height 35.
    ''' </summary>
    Private Function MakeRectangle(ByVal x0 As Integer, ByVal y0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer) As Rectangle
        Return New Rectangle(Math.Min(x0, x1), Math.Min(y0, y1), Math.Abs(x0 - x1), Math.Abs(y0 - y1))
    End Function

    ''' <summary>
    ''' Stops or restarts Timer1. While paused, the file-stepping and speed menu items are disabled,
    ''' since those methods act only while Timer1 runs; the keys and wheel then step frames instead.
    ''' </summary>
    Public Sub pauseplay()
        If Timer1.Enabled = True Then
            Timer1.Enabled = False
            NextImageRightToolStripMenuItem.Enabled = False
            PreviousImageLeftToolStripMenuItem.Enabled = False
            IncreaseSpeedToolStripMenuItem.Enabled = False
            DecreaseSpeedToolStripMenuItem.Enabled = False
        Else
            Timer1.Enabled = True
            NextImageRightToolStripMenuItem.Enabled = True
            PreviousImageLeftToolStripMenuItem.Enabled = True
            IncreaseSpeedToolStripMenuItem.Enabled = True
            DecreaseSpeedToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the caption dialog modally with the frames and the size of the first frame as the
    ''' limits for placing text, so at least one frame must exist. While paused, the result shows
    ''' only when the dialog sets donevar to 1.
    ''' </summary>
    Public Sub selectcaption()
        Dim captiondialog As New frmcaption()
        captiondialog.imgxlimit = BitMaps.Item(0).Width
        captiondialog.imgylimit = BitMaps.Item(0).Height
        captiondialog.Bitmaps = BitMaps
        captiondialog.ShowDialog()
        If captiondialog.donevar = 1 Then
            If Timer1.Enabled = False Then
                NextBitMapRight()
            End If
        End If
    End Sub
    'CROP Image
    Private Class CropRectangle
        ''' <summary>
        ''' Blue, one-pixel solid pen for the selection outline.
        ''' </summary>
        Private _CropPen As Pen
        ''' <summary>
        ''' True from mouse down until mouse up; MouseMove redraws the outline only while it is set.
        ''' </summary>
        Property Initialized() As Boolean
        Property CropX() As Integer
        Property CropY() As Integer
        Property CropX2() As Integer
        Property CropY2() As Integer
        Property ZoomFactor() As Double

        Public Sub New()
            Me.Initialized = False
            Me._CropPen = New Pen(Color.Blue, 1)
            Me._CropPen.DashStyle = DashStyle.Solid
        End Sub


        ReadOnly Property CropPen() As Pen
            Get
                Return Me._CropPen
            End Get
        End Property

        ''' <summary>
        ''' Copies the selectedRect area of initialfile into a new bitmap of that size, at 0, 0. Any
        ''' exception, such as a zero width or height, returns Nothing.
        ''' </summary>
        Public Function DrawCroppedImage(ByVal pb As PictureBox, ByVal selectedRect As Rectangle, ByVal initialfile As Bitmap) As Bitmap
            Try
                Dim CroppedImage As New Bitmap(selectedRect.Width, selectedRect.Height)
                Dim CroppedImageGraphic As Graphics = Graphics.FromImage(CroppedImage)
                ' This overload draws the source rectangle at its pixel size with no scaling, so
                ' the result matches the selection one to one.
                CroppedImageGraphic.DrawImage(initialfile, 0, 0, selectedRect, GraphicsUnit.Pixel)
                Return CroppedImage
            Catch
            End Try
        End Function

        ''' <summary>
        ''' Draws the current selection outline on the picture box in control pixels. The outline is
        ''' not stored, so any repaint of the control erases it.
        ''' </summary>
        Public Sub Draw(ByRef pb As PictureBox)
            ' Repaints first so that the previous outline is cleared before the new one is drawn.
            pb.Refresh()
            Dim g As Graphics = pb.CreateGraphics()
            g.DrawRectangle(Me._CropPen, Me.CropX, Me.CropY, Me.CropX2 - Me.CropX, Me.CropY2 - Me.CropY)
            g.Dispose()
        End Sub
    End Class

End Class
