' Recolours every bitmap in the public BitMaps list by mapping each pixel to one of five
' replacement colours. Five "from" picture boxes define the source palette and five "to" boxes the
' replacement palette. Their BackColor values can be set by clicking a box, by the preset menu
' items or at random, and are read when Go is clicked. Go processes each frame of each listed
' bitmap, appends the recoloured frames to BitMaps, drops the front half of the list, sets
' filtervar to 1 and closes the form. BitMaps and filtervar are the public fields this form leaves
' its results in.
Imports System.Drawing.Imaging

Public Class frmcolors


    Private bmpImage As Bitmap
    Dim intPrevColor As Integer
    Public BitMaps As New System.Collections.Generic.List(Of Bitmap)
    Public ImageCount As Integer = 0
    Public pictureFileList As New List(Of String)
    Public selection As Integer
    Public filtervar As Integer
    Public filelocation As String
    ''' <summary>
    ''' Seeded from the clock; taking Ticks modulo Int32.MaxValue keeps the Long within Integer
    ''' range, so CInt cannot overflow.
    ''' </summary>
    Public g0 As Random = New Random(CInt(DateTime.Now.Ticks Mod System.Int32.MaxValue))


    Private Sub frmcolors_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Reset on every load, so filtervar is 1 only when Go has completed since the form was
        ' shown.
        filtervar = 0
        ' Only the to-colours start random. Next(0, 256) excludes 256, so each channel is 0 to
        ' 255, and FromArgb with three arguments makes an opaque colour.
        picToColor0.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor1.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor2.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor3.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor4.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))


    End Sub

    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click

        ' Captured before the loop so that only the bitmaps present at the start are processed,
        ' not the recoloured frames appended below.
        Dim ImageCountInt As Integer = BitMaps.Count - 1

        For images = 0 To ImageCountInt

            ' Works on a copy, which Using disposes after all its frames are done; the list
            ' entries themselves are not disposed here.
            Using bmpGIF = New Bitmap(BitMaps(images))

                ' The first frame dimension is used to count and select frames; a bitmap reporting
                ' no frames is skipped.
                Dim fd0 As FrameDimension = New System.Drawing.Imaging.FrameDimension(bmpGIF.FrameDimensionsList(0))
                Dim numFrames As Integer = bmpGIF.GetFrameCount(fd0)
                If numFrames < 1 Then Continue For

                For i = 0 To numFrames - 1
                    bmpGIF.SelectActiveFrame(fd0, i)
                    ' Copy of the currently selected frame, so each pass gets its own still image.
                    bmpImage = New Bitmap(bmpGIF)

                    ' Create an array of PictureBox controls for "from colors"
                    Dim fromColors() = {picFromColor0, picFromColor1, picFromColor2, picFromColor3, picFromColor4}

                    ' Create an array of PictureBox controls for "to colors"
                    Dim toColors() = {picToColor0, picToColor1, picToColor2, picToColor3, picToColor4}

                    ' Create arrays to store the RGB values of the "from colors" and "to colors"
                    Dim fromRed(fromColors.Length - 1) As Integer
                    Dim fromGreen(fromColors.Length - 1) As Integer
                    Dim fromBlue(fromColors.Length - 1) As Integer
                    Dim toRed(fromColors.Length - 1) As Byte
                    Dim toGreen(fromColors.Length - 1) As Byte
                    Dim toBlue(fromColors.Length - 1) As Byte

                    ' Store the RGB values of the "from colors" and "to colors" in their respective arrays
                    For i1 As Integer = 0 To fromColors.Length - 1
                        ' Colours are read from the picture boxes on every frame, so they reflect
                        ' what the pickers show when Go is clicked. The from-arrays are Integer so
                        ' that a Byte pixel channel minus them gives a signed Integer delta.
                        fromRed(i1) = fromColors(i1).BackColor.R
                        fromGreen(i1) = fromColors(i1).BackColor.G
                        fromBlue(i1) = fromColors(i1).BackColor.B
                        toRed(i1) = toColors(i1).BackColor.R
                        toGreen(i1) = toColors(i1).BackColor.G
                        toBlue(i1) = toColors(i1).BackColor.B
                    Next

                    ' Create a new bitmap with the same size as the original bitmap
                    Dim modifiedImage As New Bitmap(bmpImage)
                    ' Only the recoloured copy is kept, so the frame's bitmap is freed here.
                    bmpImage.Dispose()

                    'replace color quality, assign/lock
                    Dim ThisImage As New vb_Bitmap32(modifiedImage)
                    ' All GetPixel and SetPixel calls below go through ThisImage between
                    ' LockBitmap and UnlockBitmap.
                    ThisImage.LockBitmap()

                    ' Loop through each pixel in the bitmap
                    For y As Integer = 0 To modifiedImage.Height - 1
                        For x As Integer = 0 To modifiedImage.Width - 1

                            Dim getRed, getGreen, getBlue, getAlpha As Byte

                            ThisImage.GetPixel(x, y, getRed, getGreen, getBlue, getAlpha)

                            Dim nearestColorIndex As Integer = 0
                            ' Starting at Integer.MaxValue guarantees the first palette entry is
                            ' taken. The largest possible distance is 3 × 255² = 195075, so the
                            ' sum cannot overflow.
                            Dim nearestColorDistance As Integer = Integer.MaxValue

                            For colorIndex As Integer = 0 To fromColors.Length - 1
                                ' Calculate the distance between the pixel color and the current color in the list of colors
                                Dim deltaR As Integer = getRed - fromRed(colorIndex)
                                Dim deltaG As Integer = getGreen - fromGreen(colorIndex)
                                Dim deltaB As Integer = getBlue - fromBlue(colorIndex)
                                ' Squared Euclidean distance in RGB, with alpha ignored. Example:
                                ' pixel (200,10,10) against from-colour (255,0,0) gives 55² + 10²
                                ' + 10² = 3225.
                                Dim distance As Integer = deltaR * deltaR + deltaG * deltaG + deltaB * deltaB

                                ' If the distance is smaller than the smallest distance found so far, update the nearest color index and distance
                                If distance < nearestColorDistance Then
                                    nearestColorDistance = distance
                                    nearestColorIndex = colorIndex
                                End If
                            Next
                            ' Writes the to-colour paired with the nearest from-colour. Alpha is
                            ' forced to 255, so output pixels are opaque even where the source was
                            ' transparent.
                            ThisImage.SetPixel(x, y, toRed(nearestColorIndex), toGreen(nearestColorIndex), toBlue(nearestColorIndex), 255)


                        Next
                    Next
                    ThisImage.UnlockBitmap()
                    ' Appended after unlocking, so the list now holds the originals first, then
                    ' the recoloured frames in input order.
                    BitMaps.Add(modifiedImage)


                Next

            End Using

        Next

        ' Removes the first half of the list. With three single-frame inputs the list holds 6
        ' entries, and the 3 originals are removed. The / operator yields a Double that is rounded
        ' to Integer for the count, so 7 / 2 = 3.5 becomes 4.
        BitMaps.RemoveRange(0, BitMaps.Count / 2)

        ' Marks that recolouring finished before the form closes; closing the form any other way
        ' leaves it 0.
        filtervar = 1
        Close()
    End Sub

    ''' <summary>
    ''' One handler for all ten swatches. The dialog opens on the box's current colour, and Cancel
    ''' leaves that colour unchanged.
    ''' </summary>
    Private Sub picColor_Click(sender As Object, e As EventArgs) Handles picToColor0.Click, picToColor1.Click, picToColor2.Click, picToColor3.Click, picToColor4.Click, picFromColor0.Click, picFromColor1.Click, picFromColor2.Click, picFromColor3.Click, picFromColor4.Click
        Dim picBox As PictureBox = DirectCast(sender, PictureBox)
        ColorDialog1.Color = picBox.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            picBox.BackColor = ColorDialog1.Color
        End If
    End Sub


    ''' <summary>
    ''' Preset menus change only the five to-colours; the from-colours keep whatever was chosen.
    ''' </summary>
    Private Sub RedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedToolStripMenuItem.Click
        picToColor0.BackColor = Color.OrangeRed
        picToColor1.BackColor = Color.IndianRed
        picToColor2.BackColor = Color.Red
        picToColor3.BackColor = Color.DarkRed
        picToColor4.BackColor = Color.PaleVioletRed
    End Sub

    Private Sub OrangeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrangeToolStripMenuItem.Click
        picToColor0.BackColor = Color.Orange
        picToColor1.BackColor = Color.Red
        picToColor2.BackColor = Color.OrangeRed
        picToColor3.BackColor = Color.DarkOrange
        picToColor4.BackColor = Color.SandyBrown
    End Sub

    Private Sub YellowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles YellowToolStripMenuItem.Click
        picToColor0.BackColor = Color.Orange
        picToColor1.BackColor = Color.GreenYellow
        picToColor2.BackColor = Color.Yellow
        picToColor3.BackColor = Color.Tan
        picToColor4.BackColor = Color.Gold
    End Sub

    Private Sub GreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GreenToolStripMenuItem.Click
        picToColor0.BackColor = Color.GreenYellow
        picToColor1.BackColor = Color.SeaGreen
        picToColor2.BackColor = Color.ForestGreen
        picToColor3.BackColor = Color.DarkGreen
        picToColor4.BackColor = Color.LightGreen
    End Sub

    Private Sub BlueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BlueToolStripMenuItem.Click
        picToColor0.BackColor = Color.DarkCyan
        picToColor1.BackColor = Color.Blue
        picToColor2.BackColor = Color.DarkBlue
        picToColor3.BackColor = Color.DarkSlateBlue
        picToColor4.BackColor = Color.LightCyan
    End Sub

    Private Sub VioletToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VioletToolStripMenuItem.Click
        picToColor0.BackColor = Color.HotPink
        picToColor1.BackColor = Color.PaleVioletRed
        picToColor2.BackColor = Color.MediumVioletRed
        picToColor3.BackColor = Color.Purple
        picToColor4.BackColor = Color.LightPink
    End Sub

    ''' <summary>
    ''' Position matters: each to-colour replaces the pixels nearest to the from-colour in the same
    ''' slot, so this sends slot 0's matches to red, slot 1's to green and so on.
    ''' </summary>
    Private Sub EqualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EqualToolStripMenuItem.Click
        picToColor0.BackColor = Color.Red
        picToColor1.BackColor = Color.Green
        picToColor2.BackColor = Color.Blue
        picToColor3.BackColor = Color.Black
        picToColor4.BackColor = Color.White
    End Sub

    Private Sub OppositeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OppositeToolStripMenuItem.Click
        picToColor0.BackColor = Color.SkyBlue
        picToColor1.BackColor = Color.Fuchsia
        picToColor2.BackColor = Color.Yellow
        picToColor3.BackColor = Color.White
        picToColor4.BackColor = Color.Black
    End Sub

    Private Sub RandomOutputToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RandomOutputToolStripMenuItem.Click
        picToColor0.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor1.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor2.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor3.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picToColor4.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
    End Sub

    ''' <summary>
    ''' The only menu that changes the from-colours, so pixels get grouped around five random source
    ''' colours.
    ''' </summary>
    Private Sub RandomInputToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RandomInputToolStripMenuItem.Click
        picFromColor0.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picFromColor1.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picFromColor2.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picFromColor3.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))
        picFromColor4.BackColor = Color.FromArgb(g0.Next(0, 256), g0.Next(0, 256), g0.Next(0, 256))

    End Sub
End Class
