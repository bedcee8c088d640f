''' <summary>
''' The program's own start: frmgiftube as My.Application creates it, and a .gif given on the
''' command line.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartLoadsTheStartFoldersGifsAndShowsNoRegistrationDialog()
        Dim folder As String = GifFolder(3)
        File.WriteAllText(StartFile(), "1:" & folder & ">**")
        ' A value of -1 means nothing has been read yet. This makes the first tick record the open
        ' form names and the list count exactly once, and later ticks only close forms again.
        Dim count As Integer = -1
        Dim names As New List(Of String)
        Dim t As New Timer With {.Interval = 500}
        ' The timer ticks inside the program's own message loop, which the entry point runs.
        ' Closing every open form ends that loop, so Invoke below returns.
        AddHandler t.Tick, Sub()
                               If count = -1 Then
                                   names = Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name).ToList()
                                   count = Application.OpenForms.OfType(Of frmgiftube)().Single().pictureFileList.Count
                               End If
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        ' This call blocks until the program's message loop ends, which happens when the timer
        ' closes the forms.
        GetType(frmgiftube).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
        t.Dispose()
        Assert.Equal(3, count)
        Assert.DoesNotContain("frmregistration", names)
    End Sub

    <Fact>
    Public Sub AGifOnTheCommandLineOpensOneChildOnItWithItsFoldersGifs()
        Dim folder As String = GifFolder(3)
        File.WriteAllText(StartFile(), "1:" & folder & ">**")
        ' A separate mono process runs this assembly's Program with b.gif as its only argument.
        ' The added quotes keep each path a single argument even if it contains spaces.
        Dim start As New ProcessStartInfo("mono", """" & New Uri(GetType(Program).Assembly.CodeBase).LocalPath & """ """ & Path.Combine(folder, "b.gif") & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Dim lines As String()
        Using p As Process = Process.Start(start)
            ' Program prints one line per child: the shown file, then its list, all joined by "|".
            ' RemoveEmptyEntries drops the empty piece after the final newline.
            lines = p.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            p.WaitForExit()
        End Using
        Dim gifs As String = String.Join("|", {"a", "b", "c"}.Select(Function(n) Path.Combine(folder, n & ".gif")))
        ' Exactly one child is expected, showing b.gif, with a, b and c of the folder as its list.
        Assert.Equal({Path.Combine(folder, "b.gif") & "|" & gifs}, lines)
    End Sub
End Class
