' Shows the pictures in pictureFileList one at a time in PictureBox1, as a window that can advance
' by itself, be paged, dragged, resized, zoomed and panned. Timer2 calls NewPic to advance on a
' delay, Timer1 applies flags other code can set (closevar, shapevar, kv), and Timer3 writes the
' position, zoom and delay into the title. NewPic moves by pictureIndex, while NextPicRight and
' NextPicLeft step from selection through the sorted list, and all three refresh selectedfile,
' totalfilecount and filelocation for that title. The mouse handlers share MousePositionPoint,
' MoveForm and var1 to tell a click from a drag. Callers set pictureFileList, selection and
' loading before the form loads.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Threading

Public Class frmblank
    ''' <summary>
    ''' BitMaps, ImageCount, Speed, GoMsg and Running get no use in this form's own code.
    ''' </summary>
    Public BitMaps As New List(Of Bitmap)()
    Public ImageCount As Integer = 0
    Public Speed As Integer = 1
    Public GoMsg As String
    Public Running As Boolean = True
    Public MousePositionPoint As Point
    Public MousePositionPoint2 As Point
    Public MoveForm As Boolean
    Public nw As Boolean
    Public selection As Integer
    ''' <summary>
    ''' When 1, the four status strips may show while the form has focus; Timer1 and selector read
    ''' it.
    ''' </summary>
    Public kv As Integer
    Public rv As Integer
    Public bv As Integer
    Public wv As Integer
    Public resizevar As Integer
    Public pictureFolder As String
    Public a0 As String
    Public pictureFileList As New List(Of String)
    Private CurrentImg As Image
    Private GifCounter As Integer
    Private i0 As Integer
    Private holdvar As Integer
    Private ordervar As Integer
    Private pictureIndex As Integer
    Private frameCount As Integer
    Private LoadImage As String
    ''' <summary>
    ''' The Timer2 delay is kept in Timer2.Interval, not here.
    ''' </summary>
    Private FrameInterval As Integer = 1
    Private fd As FrameDimension
    Public ratio As Double
    Public var1 As Integer
    Public var2 As Integer
    Public var3 As Integer
    Public var4 As Integer
    Public ss1 As Integer
    Public l1 As Integer
    Public rn00 As Integer
    Public Offset As Point
    Public bmp As New Bitmap(5, 5)
    ''' <summary>
    ''' Each zoom step scales the picture box by this factor, so the 30-step cap allows about
    ''' 1.05^30, roughly 4.3 times the window size.
    ''' </summary>
    Public zoomratio As Double = 1.05
    Public windowcount As Integer
    ''' <summary>
    ''' Background mode: 1 gives a new random color on every Timer2 tick, and any other value gives
    ''' black there; ClearBackground sets 2 (gray).
    ''' </summary>
    Public cv As Integer
    ''' <summary>
    ''' 0 makes PictureBox1 use Zoom sizing on the next Timer1 tick, and any other value makes it
    ''' stretch.
    ''' </summary>
    Public shapevar As Integer
    ''' <summary>
    ''' 0 makes Load pick a random selection and load a picture, while other values only start the
    ''' timers.
    ''' </summary>
    Public loading As Integer
    Public fv As Integer
    ''' <summary>
    ''' Zoom steps taken while maximized, from 0 up to 30; it is reset to 0 by wheel-down or
    ''' zoomout.
    ''' </summary>
    Public zv As Integer
    Public imagelocation As String
    Public version As String = "GARTAVIA Studio v1.0"
    Public auth0 As String = "Jordan Example"
    Public pt1029384756 As String
    Public rd0 As String
    Public filelocation As String
    ''' <summary>
    ''' Mouse position from the last move with no button pressed; a right-drag resize measures its
    ''' distance from here.
    ''' </summary>
    Public lpos As Point
    Public offsetvariable As Point
    ''' <summary>
    ''' Set to 1 to have Timer1 close the form on its next tick.
    ''' </summary>
    Public closevar As Integer
    Public totalfilecount As Integer
    Public selectedfile As Integer
    ''' <summary>
    ''' Seeding from the clock's ticks taken modulo Integer.MaxValue keeps the value in range for
    ''' CInt.
    ''' </summary>
    Public g0 As New Random(CInt(DateTime.Now.Ticks Mod Integer.MaxValue))
    Public rn0 As New Random(CInt(DateTime.Now.Ticks Mod Integer.MaxValue))
    Public rn1 As New Random(CInt(DateTime.Now.Ticks Mod Integer.MaxValue))

    ''' <summary>
    ''' An empty list or an out-of-range selection makes Item throw, and the empty Catch skips the
    ''' rest of Load, so no timer is enabled.
    ''' </summary>
    Private Sub frmblank_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' These fields are filled from the incoming selection before the loading branch may
            ' replace selection.
            selectedfile = pictureFileList.IndexOf(pictureFileList.Item(selection))
            totalfilecount = pictureFileList.Count
            filelocation = pictureFileList.Item(selection)
            If loading = 0 Then
                Timer1.Interval = 1
                Timer2.Interval = 500
                Timer1.Enabled = True
                var1 = 1
                ' NewPic chooses its own index from pictureIndex, so this random selection only
                ' stays when NewPic does not reach its load step.
                selection = rn0.Next(0, pictureFileList.Count)
                ' PictureBox.Load(path) sets ImageLocation, so Nothing here means no file has been
                ' loaded into the box yet.
                If PictureBox1.ImageLocation = Nothing Then
                    NewPic()
                End If
            Else
                Timer1.Interval = 1
                Timer2.Interval = 500
                Timer1.Enabled = True
                var1 = 1
            End If
            Me.Show()
            Me.Focus()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Timer1 runs at a 1 ms interval from Load, so these flags take effect almost at once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'Windows Timer1
        'Real-time form information updating timer
        If closevar = 1 Then
            Me.Close()
        End If
        If shapevar = 0 Then
            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        Else
            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage
        End If
        If Me.Focused = True Then
            If kv = 1 Then
                StatusStrip1.Visible = True
                StatusStrip2.Visible = True
                StatusStrip3.Visible = True
                StatusStrip4.Visible = True
            End If
        End If
        ' Together with the block above, the strips show only when the form has focus and kv is 1,
        ' and hide in every other case.
        If Me.Focused = False OrElse kv = 0 Then
            StatusStrip1.Visible = False
            StatusStrip2.Visible = False
            StatusStrip3.Visible = False
            StatusStrip4.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The interval starts at 500 ms and is moved in 500 ms steps by increasedelay and
    ''' decreasedelay.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        'Windows Timer2
        'New Image Timer
        'Checks for new images with a customizable delay
        If cv = 1 Then
            BackColor = (Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256)))
        Else
            BackColor = Color.Black
        End If
        If pictureFileList.Count <> 0 Then
            NewPic()
        End If
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        Try
            If Timer2.Enabled = False Then
                If pictureFileList.Count <> 0 Then
                    ' For example, selectedfile 4 of 10 with Timer2 off gives "[5/10] ~ path ~
                    ' Window #n ~ Zoom: 0x ~ Interval: 0 sec.".
                    Me.Text = "[" & (selectedfile + 1) & "/" & totalfilecount & "]" & " ~ " & filelocation & " ~ Window #" & windowcount & " ~ " & "Zoom: " & zv & "x" & " ~ Interval: 0 sec."
                End If
            ElseIf Timer2.Enabled = True Then
                If pictureFileList.Count <> 0 Then
                    ' The / operator gives a Double, so an interval of 1500 shows as "1.5 sec.".
                    Me.Text = "[" & (selectedfile + 1) & "/" & totalfilecount & "]" & " ~ " & filelocation & " ~ Window #" & windowcount & " ~ " & "Zoom: " & zv & "x" & " ~ Interval: " & Timer2.Interval / 1000 & " sec."
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Every key is tested on its own rather than as Else branches, and the handler serves both the
    ''' form and the picture box.
    ''' </summary>
    Private Sub PictureBox1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown, PictureBox1.PreviewKeyDown
        'Current Available shortcuts.
        'This is the shortcuts for the smaller windows.
        If e.KeyCode = Keys.OemOpenBrackets Then
            NextPicLeft()
        End If
        If e.KeyCode = Keys.OemCloseBrackets Then
            NextPicRight()
        End If
        ' Only re-rolls the color when the random background mode is already on.
        If e.KeyCode = Keys.I Then
            If cv = 1 Then
                ColorBackground()
            End If
        End If
        ' W starts or stops automatic advancing; Timer3 then shows an interval of 0 sec.
        If e.KeyCode = Keys.W Then
            If Timer2.Enabled = False Then
                Timer2.Enabled = True
            Else
                Timer2.Enabled = False
            End If
        End If
        If e.KeyCode = Keys.Left Then
            NextPicLeft()
        End If
        If e.KeyCode = Keys.Right Then
            NextPicRight()
        End If
        If e.KeyCode = Keys.Space Then
            WindowChange()
        End If
        If e.KeyCode = Keys.H Then
            Me.Close()
        End If
        ' R repaints the background by the cv rule and advances at once instead of waiting for
        ' Timer2.
        If e.KeyCode = Keys.R Then
            If cv = 1 Then
                BackColor = (Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256)))
            Else
                BackColor = Color.Black
            End If
            NewPic()
        End If
        If e.KeyCode = Keys.Oemplus Then
            If WindowState = FormWindowState.Maximized Then
                zoomin()
            End If
        End If
        If e.KeyCode = Keys.OemMinus Then
            If WindowState = FormWindowState.Maximized Then
                zoomout()
            End If
        End If
        ' Down lengthens the delay and Up shortens it.
        If e.KeyCode = Keys.Down Then
            increasedelay()
        End If
        If e.KeyCode = Keys.Up Then
            decreasedelay()
        End If
    End Sub

    Private Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            'Nothing here
        ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
            ' When the frmgiftube form is borderless, the click is passed to its fullscreen
            ' instead of toggling this window.
            If frmgiftube.FormBorderStyle = FormBorderStyle.None Then
                frmgiftube.fullscreen()
            ElseIf frmgiftube.FormBorderStyle <> FormBorderStyle.None Then
                If Me.Focused = True Then
                    ' var1 is 1 only when the last release was a one-click press and release at
                    ' the same spot, so a drag that ends here does not toggle the window.
                    If var1 = 1 Then
                        If e.Clicks = 1 Then
                            WindowChange()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub PictureBox1_DoubleClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.DoubleClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                'Nothing here
            ElseIf e.Button = Windows.Forms.MouseButtons.Left Then
                If frmgiftube.FormBorderStyle <> FormBorderStyle.None Then
                    If Me.Focused = True Then
                        ' Opens a second viewer on the current picture through aecmdwindow.
                        aecmdwindow()
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Public Sub MoveForm1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            MoveForm = True
            ' Grab point within the picture box, used to move the form and to judge whether the
            ' mouse moved before release.
            MousePositionPoint = e.Location
        End If
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If WindowState = FormWindowState.Maximized Then
                If zv > 0 Then
                    ' Start point of a pan; only recorded while maximized and zoomed in.
                    offsetvariable = e.Location
                    PictureBox1.Cursor = Cursors.NoMove2D
                End If
            End If
        End If
    End Sub

    Public Sub MoveForm1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        MousePositionPoint2 = e.Location
        ' Moving the mouse over the picture brings the status strips back when kv allows.
        selector()
        ' Grows by a tenth of the distance from lpos, with a floor of 100; e.g. Width 400, lpos.X
        ' 200 and e.X 260 give 400 + 6 = 406.
        Dim newWidth As Integer = CInt(Math.Max(100, Width + (e.X - lpos.X) / 10))
        Dim newHeight As Integer = CInt(Math.Max(100, Height + (e.Y - lpos.Y) / 10))
        If e.Button = MouseButtons.Left Then
            If e.Clicks = 0 Then
                If MousePositionPoint.X <> e.Location.X Then
                    If MousePositionPoint.Y <> e.Location.Y Then
                        ' Moving on both axes during a left drag clears var1, so the release is
                        ' not treated as a click.
                        If MoveForm Then var1 = 0
                    End If
                End If
            End If
            If PictureBox1.Focused = True Then
                If MoveForm Then
                    ' e.Location is relative to the picture box, which moves with the form, so
                    ' subtracting the grab point gives the step to apply.
                    Me.Location = Me.Location + (e.Location - CType(MousePositionPoint, Size))
                End If
            ElseIf PictureBox1.Focused = False Then
                If Me.Focused = True Then
                    If MoveForm Then
                        Me.Location = Me.Location + (e.Location - CType(MousePositionPoint, Size))
                    End If
                End If
            End If
            If WindowState = FormWindowState.Maximized Then
                If zv > 0 Then
                    ' Moving the box by the difference from the grab point pans the zoomed
                    ' picture; the grab point stays fixed relative to the box as it moves.
                    PictureBox1.Left += (e.X - offsetvariable.X)
                    PictureBox1.Top += (e.Y - offsetvariable.Y)
                End If
            End If
            newWidth = 0
            newHeight = 0
        ElseIf e.Button = MouseButtons.Right Then
            ' A right-drag resizes only when both X and Y differ from the last left-press point.
            If MousePositionPoint.X = e.Location.X Then
            ElseIf MousePositionPoint.Y = e.Location.Y Then
            Else
                Size = New Size(newWidth, newHeight)
                newWidth = 0
                newHeight = 0
            End If
        Else
            newWidth = 0
            newHeight = 0
            ' Updated only when no button is down, so a drag measures from where it started.
            lpos = e.Location
        End If
        ' Keeps the form focused, which Timer1 and selector test before showing the status strips.
        Me.Focus()
    End Sub

    Public Sub MoveForm1_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            MoveForm = False
        End If
        ' MoveForm was just cleared for a left release, so this amounts to a single click released
        ' where it was pressed.
        If e.Clicks = 1 AndAlso MousePositionPoint.X = e.Location.X AndAlso MousePositionPoint.Y = e.Location.Y AndAlso MoveForm = False Then
            var1 = 1
        Else
            var1 = 0
        End If
        PictureBox1.Cursor = Cursors.Hand
    End Sub

    Private Sub frmblank_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Makes sure the cursor is visible once this window is gone.
        Cursor.Show()
    End Sub

    '----------------------------------------------------------------------------------------

    Public Sub ColorBackground()
        ' Setting cv to 1 makes Timer2 keep picking a new color on each tick.
        cv = 1
        BackColor = (Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256)))
    End Sub

    Public Sub BlackBackground()
        cv = 0
        BackColor = Color.Black
    End Sub

    Public Sub ClearBackground()
        cv = 2
        BackColor = Color.Gray
    End Sub

    ''' <summary>
    ''' The three checks run in order: Maximized becomes Minimized and the third check then turns it
    ''' Normal, while Normal becomes Maximized; so it toggles between Normal and borderless
    ''' Maximized.
    ''' </summary>
    Public Sub WindowChange()
        If WindowState = FormWindowState.Maximized Then
            WindowState = FormWindowState.Minimized
        End If
        If WindowState = FormWindowState.Normal Then
            WindowState = FormWindowState.Maximized
            FormBorderStyle = FormBorderStyle.None
            [Cursor].Show()
        End If
        If WindowState = FormWindowState.Minimized Then
            WindowState = FormWindowState.Normal
            FormBorderStyle = FormBorderStyle.None
            [Cursor].Show()
        End If
    End Sub

    Private Sub PictureBox1_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel
        If e.Delta <> 0 Then
            ' In a normal window the wheel pages: up goes forward and down goes back.
            If WindowState = FormWindowState.Normal Then
                If e.Delta > 0 Then
                    NextPicRight()
                ElseIf e.Delta < 0 Then
                    NextPicLeft()
                End If
            End If
            If WindowState = FormWindowState.Maximized Then
                ' A wheel notch of 120 grows the box by 0.12% first, e.g. 1000 px wide becomes
                ' 1001, before the zoom step below.
                PictureBox1.Width += CInt(PictureBox1.Width * e.Delta / 100000)
                PictureBox1.Height += CInt(PictureBox1.Height * e.Delta / 100000)
                If e.Delta > 0 Then
                    If zv <> 30 Then
                        zv += 1
                        PictureBox1.Width = CInt(PictureBox1.Width * zoomratio)
                        PictureBox1.Height = CInt(PictureBox1.Height * zoomratio)
                        ' Keeps the point under the cursor fixed: with e.Y 500 and Top 0, Top
                        ' becomes 500 - 1.05 * 500 = -25.
                        PictureBox1.Top = CInt(e.Y - zoomratio * (e.Y - PictureBox1.Top))
                        PictureBox1.Left = CInt(e.X - zoomratio * (e.X - PictureBox1.Left))
                    End If
                ElseIf e.Delta < 0 Then
                    ' Any wheel-down while maximized drops all zoom and refills the client area.
                    zv = 0
                    PictureBox1.Width = ClientSize.Width
                    PictureBox1.Height = ClientSize.Height
                    PictureBox1.Top = 0
                    PictureBox1.Left = 0
                End If
            End If
        End If
    End Sub

    Public Sub NewPic()
        Try
            If pictureFileList.Count <> 0 Then
                ' When pictureIndex is -1, nothing is loaded here or in either paging method, but
                ' the title fields are still refreshed.
                If pictureIndex <> -1 Then
                    ' A nonzero holdvar skips advancing and reloads pictureIndex. ordervar picks
                    ' the order: 0 is random, 1 is forward and 2 is backward, and both directions
                    ' wrap. For example, with ordervar = 2 at index 0 of 10 files, it moves to 9.
                    If holdvar = 0 Then
                        ' Marks that the last move came from NewPic and not from paging.
                        l1 = -1
                        If ordervar = 0 Then
                            pictureIndex = rn1.Next(0, pictureFileList.Count)
                        ElseIf ordervar = 1 Then
                            pictureIndex += 1
                            If pictureIndex = pictureFileList.Count Then
                                pictureIndex = 0
                            End If
                        ElseIf ordervar = 2 Then
                            If pictureIndex = 0 Then
                                pictureIndex = pictureFileList.Count
                            End If
                            pictureIndex -= 1
                        End If
                    End If
                    ' IndexOf returns the first match, so with duplicate paths selection can
                    ' differ from pictureIndex.
                    selection = pictureFileList.IndexOf(pictureFileList.Item(pictureIndex))
                    PictureBox1.Load(pictureFileList(selection))
                End If
            End If
            ' If PictureBox1.Load throws on a bad file, the Catch skips these lines and the title
            ' keeps the previous file.
            selectedfile = pictureFileList.IndexOf(pictureFileList.Item(selection))
            totalfilecount = pictureFileList.Count
            filelocation = pictureFileList.Item(selection)
        Catch
        End Try
    End Sub

    Public Sub NextPicRight()
        Try
            If pictureFileList.Count <> 0 Then
                l1 = selection
                If l1 = -1 Then
                    l1 = selection
                End If
                l1 += 1
                ' Wraps forward, so selection 9 of 10 files moves to 0.
                If l1 = pictureFileList.Count Then
                    l1 = 0
                End If
                If pictureIndex <> -1 Then
                    ' Sort reorders the list in place, including for any viewer opened by
                    ' aecmdwindow, which holds the same list object.
                    pictureFileList.Sort()
                    PictureBox1.Load(pictureFileList(l1))
                End If
                selection = l1
            End If
            selectedfile = pictureFileList.IndexOf(pictureFileList.Item(selection))
            totalfilecount = pictureFileList.Count
            filelocation = pictureFileList.Item(selection)
        Catch
        End Try
    End Sub

    Public Sub NextPicLeft()
        Try
            If pictureFileList.Count <> 0 Then
                l1 = selection
                If l1 = -1 Then
                    l1 = selection
                End If
                ' Wraps backward: selection 0 of 10 files becomes 10 and then 9.
                If l1 = 0 Then
                    l1 = pictureFileList.Count
                End If
                l1 -= 1
                If pictureIndex <> -1 Then
                    pictureFileList.Sort()
                    PictureBox1.Load(pictureFileList(l1))
                End If
                selection = l1
            End If
            selectedfile = pictureFileList.IndexOf(pictureFileList.Item(selection))
            totalfilecount = pictureFileList.Count
            filelocation = pictureFileList.Item(selection)
        Catch
        End Try
    End Sub

    Public Sub zoomin()
        'Simply Zooms In for the main panel
        If WindowState = FormWindowState.Maximized Then
            If zv <> 30 Then
                zv += 1
                PictureBox1.Width = CInt(PictureBox1.Width * zoomratio)
                PictureBox1.Height = CInt(PictureBox1.Height * zoomratio)
                ' Uses the same anchored scaling as the wheel, centred on the last mouse position
                ' over the picture.
                PictureBox1.Top = CInt(MousePositionPoint2.Y - zoomratio * (MousePositionPoint2.Y - PictureBox1.Top))
                PictureBox1.Left = CInt(MousePositionPoint2.X - zoomratio * (MousePositionPoint2.X - PictureBox1.Left))
            End If
        End If
    End Sub

    Public Sub zoomout()
        If WindowState = FormWindowState.Maximized Then
            zv = 0
            ' Resets to an unzoomed box filling the client area, whatever the zoom level was.
            PictureBox1.Width = ClientSize.Width
            PictureBox1.Height = ClientSize.Height
            PictureBox1.Top = 0
            PictureBox1.Left = 0
        End If
    End Sub

    Public Sub increasedelay()
        ' Steps the delay up by 500 ms to at most 5000; e.g. 1500 becomes 2000, and a value off
        ' the 500 ms grid is left as it is.
        If Timer2.Interval = 500 Then
            Timer2.Interval = 1000
        ElseIf Timer2.Interval = 1000 Then
            Timer2.Interval = 1500
        ElseIf Timer2.Interval = 1500 Then
            Timer2.Interval = 2000
        ElseIf Timer2.Interval = 2000 Then
            Timer2.Interval = 2500
        ElseIf Timer2.Interval = 2500 Then
            Timer2.Interval = 3000
        ElseIf Timer2.Interval = 3000 Then
            Timer2.Interval = 3500
        ElseIf Timer2.Interval = 3500 Then
            Timer2.Interval = 4000
        ElseIf Timer2.Interval = 4000 Then
            Timer2.Interval = 4500
        ElseIf Timer2.Interval = 4500 Then
            Timer2.Interval = 5000
        End If
    End Sub

    Public Sub decreasedelay()
        ' Steps the delay down by 500 ms, stopping at 500.
        If Timer2.Interval = 5000 Then
            Timer2.Interval = 4500
        ElseIf Timer2.Interval = 4500 Then
            Timer2.Interval = 4000
        ElseIf Timer2.Interval = 4000 Then
            Timer2.Interval = 3500
        ElseIf Timer2.Interval = 3500 Then
            Timer2.Interval = 3000
        ElseIf Timer2.Interval = 3000 Then
            Timer2.Interval = 2500
        ElseIf Timer2.Interval = 2500 Then
            Timer2.Interval = 2000
        ElseIf Timer2.Interval = 2000 Then
            Timer2.Interval = 1500
        ElseIf Timer2.Interval = 1500 Then
            Timer2.Interval = 1000
        ElseIf Timer2.Interval = 1000 Then
            Timer2.Interval = 500
        End If
    End Sub

    ''' <summary>
    ''' Only shows the strips; hiding them is left to Timer1.
    ''' </summary>
    Public Sub selector()
        If Me.Focused = True Then
            If kv = 1 Then
                StatusStrip1.Visible = True
                StatusStrip2.Visible = True
                StatusStrip3.Visible = True
                StatusStrip4.Visible = True
            End If
        End If
    End Sub

    Public Sub aecmdwindow()
        Try
            If pictureFileList.Count <> 0 Then
                ' The new window gets its settings from the frmgiftube form, and loading 1 keeps
                ' its Load from picking a random picture.
                Dim frm As New frmgartavia
                frm.ClientSize = New Size(900, 400)
                frm.rd0 = frmgiftube.rd0.ToString
                frm.pt1029384756 = frmgiftube.pt1029384756.ToString
                frm.key0 = frmgiftube.key0.ToString
                ' CInt throws when that text is not a number, and the Catch then drops the new
                ' window before it is shown.
                frm.registered = CInt(frmgiftube.registered.ToString)
                frm.basepath = pictureFolder
                frm.imagelocation = filelocation
                frm.totalfilecount = totalfilecount
                ' The List is shared, not copied, so sorting or changes in either window affect
                ' both.
                frm.pictureFileList = pictureFileList
                frm.selection = selectedfile
                frm.selectedfile = selectedfile
                ' Only cv 1 carries over; 0 and 2 both become 0.
                If cv = 1 Then
                    frm.cv = 1
                Else
                    frm.cv = 0
                End If
                frm.nw = True
                frm.loading = 1
                frm.Show()
            End If
        Catch
        End Try
    End Sub
End Class
