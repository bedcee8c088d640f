' Lets the user drag out a screen region and record it as an animated GIF on the Desktop. Button3
' shows a translucent full-screen form whose mouse handlers track the drag in shared fields and
' set SelectedRectangle on release. Timer1 enables Button1 only while a region with size exists
' and no recording runs. Button1 hands the region to the recorder and starts it; Button2 stops it,
' writes the frames to the next free file name and clears the buffer. Closing the form empties the
' region and disposes the recorder.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel.ComponentResourceManager
Imports System.Reflection
Imports System.IO

Public Class frmrecordgif

    ''' <summary>
    ''' These fields are Shared, so they outlive a form instance, which is why FormClosing resets
    ''' SelectedRectangle.
    ''' </summary>
    Private Shared WithEvents Shadow As Form
    Private Shared StartPt, EndPt As Point
    Public Shared Property SelectedRectangle As Rectangle
    Public Shared Property IsSelecting As Boolean = False
    Public Shared done As Boolean = False
    ''' <summary>
    ''' One recorder per form; ClearBuffer after each save lets it be reused.
    ''' </summary>
    Dim GIF As gifFromScreen = New gifFromScreen
    Public filecount As Integer = 1

    Private Sub frmrecordgif_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        filecount = 1

    End Sub

    Private Sub frmrecordgif_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Dim EmptyRectangle As Rectangle
        SelectedRectangle = EmptyRectangle
        GIF.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' The region cannot be changed while recording; Button2 turns this back on.
        Button3.Enabled = False
        ' While the shadow form is open the selection is unfinished, so the click does nothing.
        If Not IsSelecting Then

            ' Adds a blank line and the current time as text to the comments handed to the
            ' encoder.
            GIF.MetadataComment.Add("")
            GIF.MetadataComment.Add(Now.ToString)

            ' Setting parameters to the GIF object.
            GIF.CaptureSize = SelectedRectangle.Size
            GIF.CaptureLocation = SelectedRectangle.Location
            ' 100 ms between frames gives about 10 frames per second.
            GIF.FrameDelay = 100
            GIF.StartCapturing()
            Button2.Enabled = True
            Button1.Enabled = False

        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Stops Timer1 from re-enabling Button1 while the file is saved; it restarts at the end.
        Timer1.Enabled = False
        GIF.StopCapturing()
        Button3.Enabled = False
        Button2.Enabled = False
        Button1.Enabled = False


        ' A filecount of 3 gives recording3.gif. It resets to 1 on Load, so names already on the
        ' Desktop are skipped, and an earlier recording is never overwritten.
        Do While File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\recording" + CStr(filecount) + ".gif")
            filecount += 1
        Loop
        GIF.EncodeAnimatedGif(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\recording" + CStr(filecount) + ".gif")
        filecount += 1

        ' Frees the captured frames once they are written.
        GIF.ClearBuffer()
        MsgBox("Saved GIF file to Desktop.", MsgBoxStyle.Exclamation, "")
        Button1.Enabled = True
        Button3.Enabled = True
        Timer1.Enabled = True

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        SelectRectangle()

    End Sub

    ''' <summary>
    ''' Resets the selection and shows the shadow form; the region is set later, when the mouse
    ''' button is released.
    ''' </summary>
    Public Shared Function SelectRectangle() As Rectangle
        SelectedRectangle = New Rectangle()
        StartPt = New Point()
        EndPt = New Point()
        done = False

        Shadow = New Form   'setup a form to cover the screen like a shadow
        ' DoubleBuffered is not public, so it is set by reflection to stop flicker from the
        ' Refresh on each mouse move.
        Shadow.GetType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(Shadow, True)
        Shadow.StartPosition = FormStartPosition.CenterScreen
        Shadow.WindowState = FormWindowState.Maximized
        Shadow.SuspendLayout()
        Shadow.TopMost = True
        Shadow.BackColor = Color.Black   ' light shadow
        Shadow.Opacity = 0.3
        Shadow.ControlBox = False
        Shadow.Text = ""
        Shadow.FormBorderStyle = FormBorderStyle.None
        Shadow.Show()
        Shadow.ResumeLayout(True)
        IsSelecting = True

    End Function

    ''' <summary>
    ''' Capturing the mouse keeps move and release events coming to Shadow even if the pointer
    ''' leaves it.
    ''' </summary>
    Private Shared Sub Shadow_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Shadow.MouseDown
        StartPt = e.Location
        EndPt = StartPt
        Shadow.Capture = True
    End Sub

    Private Shared Sub Shadow_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Shadow.MouseMove
        If Shadow.Capture Then
            EndPt = e.Location
            Shadow.Refresh()
        End If
    End Sub

    Private Shared Sub Shadow_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Shadow.MouseUp
        Shadow.Close()
        IsSelecting = False
        ' Normalised so that a drag up or left still gives a positive size: start (300,200) and
        ' end (100,50) give X 100, Y 50, width 200, height 150.
        SelectedRectangle = New Rectangle(Math.Min(StartPt.X, EndPt.X), Math.Min(StartPt.Y, EndPt.Y), Math.Abs(EndPt.X - StartPt.X), Math.Abs(EndPt.Y - StartPt.Y))
    End Sub

    Private Shared Sub Shadow_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Shadow.Paint
        ' Nothing is filled until the mouse has moved from the start point.
        If Not EndPt = StartPt Then
            e.Graphics.FillRectangle(Brushes.Blue, New Rectangle(Math.Min(StartPt.X, EndPt.X), Math.Min(StartPt.Y, EndPt.Y), Math.Abs(EndPt.X - StartPt.X), Math.Abs(EndPt.Y - StartPt.Y)))
        End If
        done = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' Button2 being enabled means a recording is running.
        If Not SelectedRectangle.Height = 0 AndAlso Not SelectedRectangle.Width = 0 AndAlso Not Button2.Enabled = True Then
            Button1.Enabled = True

        Else
            Button1.Enabled = False
        End If

    End Sub

End Class
