''' <summary>
''' Draws one caption onto every frame of the editor's list. donevar = 1 tells the editor that the
''' frames changed; Cancel or closing the window leaves them as they were.
''' </summary>
Public Class frmcaption

    Public Bitmaps As New List(Of Bitmap)
    Public imgxlimit As Integer
    Public imgylimit As Integer
    Public donevar As Integer = 0
    Public captionfont As Font = New Font("Arial", 12)
    Public captioncolor As Color = Color.White
    Public captiontext As String
    Public captionxpos As Single
    Public captionypos As Single

    Private Sub frmcaption_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The caption starts anywhere inside the first frame.
        NumericUpDown1.Maximum = imgxlimit
        NumericUpDown2.Maximum = imgylimit
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        FontDialog1.Font = captionfont
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            captionfont = FontDialog1.Font
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ColorDialog1.Color = captioncolor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            captioncolor = ColorDialog1.Color
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        captiontext = TextBox1.Text
        captionxpos = NumericUpDown1.Value
        captionypos = NumericUpDown2.Value
        For Each frame As Bitmap In Bitmaps
            Using g As Graphics = Graphics.FromImage(frame), brush As New SolidBrush(captioncolor)
                g.DrawString(captiontext, captionfont, brush, captionxpos, captionypos)
            End Using
        Next
        donevar = 1
        Close()
    End Sub
End Class
