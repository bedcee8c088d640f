' Turns a list of bitmaps into an animated GIF on disk when the form loads, then closes the form.
' The load handler works out a frame delay and asks for a comment and a file name. It then feeds
' each bitmap to AddFrame in forward or reverse order and hands a file stream to Save. AddFrame
' fills a shared WPF GIF encoder. Save encodes it to bytes, splices in a repeat block and comment
' blocks, and patches every frame's delay before writing.
Imports System.Windows
Imports System.Windows.Media.Imaging
Imports System.IO
Imports System.Text

Public Class frmsavegif
    ''' <summary>
    ''' Source frames, read in list order when directionvar is 0 and in reverse order otherwise.
    ''' </summary>
    Public bitmaplist As New List(Of Bitmap)
    Public ImageCount As Integer
    Public selection As Integer
    Public filecount As Integer
    Public interval As Integer
    Public speedvar As Integer
    Public directionvar As Integer
    Public gifcomment As String = ""
    ''' <summary>
    ''' Shared across calls, so every AddFrame adds to one growing set of frames that Save encodes.
    ''' </summary>
    Public GifEncoder As New GifBitmapEncoder
    Public ReadOnly Property EncoderVersion As String
        Get
            Return "GIF89a"
        End Get
    End Property
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmsavegif_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' FrameDelay is in milliseconds. For example, interval 1 and speedvar 10 gives (20 ×
        ' 100/30) ≈ 66.7, which rounds to 7 tens, so 70. Interval 45 and speedvar -3 gives 300.
        If interval = 30 AndAlso speedvar = 0 Then
            FrameDelay = 100
        ElseIf interval = 1 AndAlso speedvar >= 1 Then
            FrameDelay = CInt(Math.Round(Math.Round(((30 - speedvar) * (100 / 30)) / 10) * 10))
        ElseIf interval > 30 AndAlso speedvar <= 0 Then
            FrameDelay = -1 * speedvar * 100
        Else
            FrameDelay = 100
        End If
        ' Clamped so that Save's division by 10 never writes a delay below 1.
        If FrameDelay < 10 Then
            FrameDelay = 10
        End If

        ' Cancel yields an empty string, and Save skips empty comments.
        gifcomment = InputBox("Please add a comment to the GIF:" & vbNewLine & "To leave this blank press Cancel.", " ")


        filecount = 1

        SaveFileDialog1.Title = "Save As"
        SaveFileDialog1.Filter = "gif files (*.gif)|*.gif"
        SaveFileDialog1.FileName = "new" & filecount & ".gif"
        If SaveFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The save dialog must return OK first, or nothing is encoded and the form just
            ' closes.
            If directionvar = 0 Then
                For i = 0 To bitmaplist.Count - 1
                    AddFrame(bitmaplist.Item(i))
                Next
            Else
                For i = bitmaplist.Count - 1 To 0 Step -1
                    AddFrame(bitmaplist.Item(i))
                Next
            End If
            ' If the dialog returns a full path, Path.Combine keeps that path and ignores the
            ' Desktop folder.
            ' Using closes the file even when Save throws.
            Using fs As New FileStream(System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), SaveFileDialog1.FileName), FileMode.Create)
                Save(fs)
            End Using
            filecount += 1
        Else
            Close()
        End If
        Close()
    End Sub
    Public Property Repeat As Boolean = True
    Public Property MetadataString As New List(Of String)
    Public Property FrameDelay As Integer
    ''' <summary>
    ''' Converts a GDI+ bitmap into a WPF frame and appends it to the encoder. It throws on a null
    ''' bitmap or a zero width or height.
    ''' </summary>
    Public Sub AddFrame(ByVal Frame As Bitmap)
        'Conversion ref: http://stackoverflow.com/questions/13090917/how-to-convert-bitmap-to-bitmapsource

        If Frame Is Nothing = False Then
            ' Comparing an Integer with Nothing compares it with 0.
            If Frame.Width <> Nothing And Frame.Height <> Nothing Then
                ' The BitmapSource copies the pixels, so the GDI handle is deleted right after.
                Dim hBitmap As IntPtr = Frame.GetHbitmap
                Dim BmpSource As BitmapSource = System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(hBitmap, IntPtr.Zero, Int32Rect.Empty, BitmapSizeOptions.FromEmptyOptions())
                ScreenCapture.DeleteObject(hBitmap)
                GifEncoder.Frames.Add(BitmapFrame.Create(BmpSource))
            Else
                Throw New ArgumentException("Argument frame bitmap size cannot be zero.")
            End If
        Else
            Throw New ArgumentException("Argument Frame cannot be nothing.")
        End If
    End Sub

    ''' <summary>
    ''' Writes the finished GIF to Stream and closes the stream. Each call appends gifcomment to
    ''' MetadataString again.
    ''' </summary>
    Public Sub Save(ByVal Stream As Stream)
        MetadataString.Add(gifcomment)
        Dim ByteArray As Byte()

        ' An empty encoder throws here, before any byte scanning.
        If GifEncoder.Frames.Count <> 0 Then
            Using MemoryStream As New System.IO.MemoryStream
                GifEncoder.Save(MemoryStream)
                ByteArray = MemoryStream.ToArray
            End Using
        Else : Throw New Exception("Cannot encode the GIF. The frame collection is empty.")
        End If

        'Add repeat behavior
        Dim i As Integer = -1
        ' Finds the first 00 21 F9 sequence; i ends on its 00 byte, and all later insertions go
        ' right after it.
        Dim GraphicControlFound As Integer = 0
        Do
            i += 1
            If ByteArray(i) = &H0 Then
                If ByteArray(i + 1) = &H21 Then
                    If ByteArray(i + 2) = &HF9 Then
                        GraphicControlFound = 1
                    End If
                End If
            End If
        Loop Until GraphicControlFound <> 0

        If Repeat = True Then
            ' Copying only i bytes leaves position i at the array's default 0, which equals the
            ' original 00 byte. The 19-byte block therefore starts at i+1, and the tail follows at
            ' i+20.
            Dim RepeatedByteArray((ByteArray.Length - 1) + 19) As Byte
            Dim RepeatBehaviour As Byte() = {&H21, &HFF, &HB, &H4E, &H45, &H54, &H53, &H43, &H41, &H50, &H45, &H32, &H2E, &H30, &H3, &H1, &H0, &H0, &H0}
            Array.Copy(ByteArray, RepeatedByteArray, i)
            Array.Copy(RepeatBehaviour, 0, RepeatedByteArray, i + 1, 19)
            Array.Copy(ByteArray, i + 1, RepeatedByteArray, i + 20, (ByteArray.Length) - (i) - 1)
            ByteArray = RepeatedByteArray
        End If

        'Add Metadata
        If MetadataString.Count > 0 Then
            ' Each block is inserted at the same offset i+1, ahead of anything inserted earlier,
            ' so later strings end up before earlier ones and before the repeat block.
            For Each Value As String In MetadataString
                If String.IsNullOrEmpty(Value) = False Then
                    Dim MetadataSubstring As String
                    ' The text is cut to 254 characters first; the loop below trims further if the
                    ' encoded form is still longer than 255 bytes.
                    If Value.Length > 254 Then
                        MetadataSubstring = Value.Substring(0, 254)
                    Else : MetadataSubstring = Value
                    End If
                    Dim MetadataAsciiByte As Byte() = Encoding.UTF7.GetBytes(MetadataSubstring)
                    ' The length byte counts encoded bytes, not characters, and UTF-7 spends
                    ' several on a '+' or a non-ASCII letter, so the text is cut further until
                    ' they fit in 255.
                    Do While MetadataAsciiByte.Length > 255
                        MetadataSubstring = MetadataSubstring.Substring(0, MetadataSubstring.Length - 1)
                        MetadataAsciiByte = Encoding.UTF7.GetBytes(MetadataSubstring)
                    Loop
                    ' Block layout: 21 FE, a one-byte length, the text bytes, then a 00
                    ' terminator.
                    Dim MetadataByte As Byte() = {&H21, &HFE, CByte(MetadataAsciiByte.Length)}

                    MetadataByte = Enumerable.Concat(Of Byte)(Enumerable.Concat(Of Byte)(MetadataByte, MetadataAsciiByte), New Byte() {&H0}).ToArray

                    ' As with the repeat block, byte i is left at 0 and the block starts at i+1.
                    Dim MetadatedByteArray((ByteArray.Length) - 1 + (MetadataByte.Length)) As Byte
                    Array.Copy(ByteArray, MetadatedByteArray, i)
                    Array.Copy(MetadataByte, 0, MetadatedByteArray, i + 1, MetadataByte.Length)
                    Array.Copy(ByteArray, i + 1, MetadatedByteArray, (i) + (MetadataByte.Length) + 1, (ByteArray.Length) - (i) - 1)
                    ByteArray = MetadatedByteArray
                End If
            Next
        End If

        'Set frame delay
        For ix As Integer = 0 To ByteArray.Count - 1
            ' Matches every 00 21 F9 04 sequence, so all frames get the same delay.
            If ByteArray(ix) = &H0 Then
                If ByteArray(ix + 1) = &H21 Then
                    If ByteArray(ix + 2) = &HF9 Then
                        If ByteArray(ix + 3) = &H4 Then
                            ' The delay is stored in hundredths of a second, low byte first. For
                            ' example, FrameDelay 100 becomes 10, written as 0A 00 at offsets 5 and
                            ' 6.
                            Dim Bytes As Byte() = BitConverter.GetBytes(FrameDelay \ 10)

                            ByteArray(ix + 5) = Bytes(0)
                            ByteArray(ix + 6) = Bytes(1)
                        End If
                    End If
                End If
            End If
        Next

        Stream.Write(ByteArray, 0, ByteArray.Length)
        ' The caller's Using also disposes the stream, so closing it here first is harmless.
        Stream.Close()
    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Refresh()
        Invalidate()
        ' Disposes the form on the first tick.
        MyBase.Dispose()
    End Sub
End Class
