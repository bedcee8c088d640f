''' <summary>
''' Open file (L), and send copy of file to desktop (F2) in the main window and in the editor.
''' </summary>
Public Class FileTests

    <Fact>
    Public Sub OpenFileShowsTheChosenGifInANewChildWithItsFoldersList()
        ' Three GIFs a, b and c are made, so b is second of three in the folder list. The caption
        ' check "[2/3]" depends on that position.
        Dim folder As String = GifFolder(3)
        Dim main As frmgiftube = MainWindow(GifFolder(1))
        Try
            ' Mono's file dialog returns OK only through its own Open button.
            Dim choose As Func(Of Form, Boolean) =
                Function(f As Form)
                    f.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Path.Combine(folder, "b.gif")
                    f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Open").PerformClick()
                    Return True
                End Function
            ' L opens a modal file dialog, and Answer calls choose on it at each timer tick.
            ' Filling the editable combo box and clicking Open ends the dialog on the first call,
            ' so no further calls are made.
            Answer(Sub() Press(main, Keys.L), choose)
            Dim child As frmblank = main.MdiChildren.OfType(Of frmblank)().Single()
            Assert.Equal(Path.Combine(folder, "b.gif"), child.PictureBox1.ImageLocation)
            Assert.Equal(folder, child.pictureFolder)
            ' The new child lists every GIF in the chosen file's folder, in name order, not only
            ' the file that was picked.
            Assert.Equal({"a", "b", "c"}.Select(Function(n) Path.Combine(folder, n & ".gif")), child.pictureFileList)
            Assert.StartsWith("[2/3] ~ ", child.Text)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub F2CopiesTheShownFileToTheDesktopOnceAndThenSaysItExists()
        Dim folder As String = GifFolder(2)
        Dim main As frmgiftube = MainWindow(folder)
        Try
            main.ToolStripMenuItem1a.PerformClick()
            ' After the menu click, exactly one frmblank child has to exist, because Single throws
            ' otherwise. Pump gives it 300 ms to appear.
            Pump(300)
            Dim shown As String = main.MdiChildren.OfType(Of frmblank)().Single().filelocation
            Dim copy As String = Path.Combine(Desktop(), Path.GetFileName(shown))
            ' The copy is removed first so that the first F2 finds no file there. File.Delete does
            ' nothing when the file is absent.
            File.Delete(copy)
            ' An empty list means F2 opened no modal window. The second press must open exactly
            ' one MsgBox, carrying the exists message.
            Assert.Empty(Answer(Sub() Press(main, Keys.F2)))
            Assert.Equal(File.ReadAllBytes(shown), File.ReadAllBytes(copy))
            Assert.Equal({"The file already exists!"}, Answer(Sub() Press(main, Keys.F2)))

            ' The editor gets whichever of the two GIFs was not copied, so its copy cannot collide
            ' with the one just made.
            Dim other As String = Path.Combine(folder, If(shown.EndsWith("a.gif"), "b.gif", "a.gif"))
            File.Delete(Path.Combine(Desktop(), Path.GetFileName(other)))
            ' The editor is created but never shown. Press sends PreviewKeyDown to it because it
            ' is not the main window.
            Dim e As New frmgartavia With {.imagelocation = other}
            Assert.Empty(Answer(Sub() Press(e, Keys.F2)))
            Assert.True(File.Exists(Path.Combine(Desktop(), Path.GetFileName(other))))
        Finally
            CloseAll()
        End Try
    End Sub
End Class
