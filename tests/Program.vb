''' <summary>
''' Run as "Tests.exe file.gif", this process starts the program inside itself, so the program sees
''' exactly one command-line argument. After a second it prints, for each child window, the file
''' it shows and its list, then ends.
''' </summary>
Module Program

    Sub Main(args As String())
        Dim t As New Timer With {.Interval = 1000}
        AddHandler t.Tick, Sub()
                               For Each main As frmgiftube In Application.OpenForms.OfType(Of frmgiftube)()
                                   For Each child As frmblank In main.MdiChildren
                                       Console.WriteLine(child.PictureBox1.ImageLocation & "|" & String.Join("|", child.pictureFileList))
                                   Next
                               Next
                               Console.Out.Flush()
                               Environment.Exit(0)
                           End Sub
        t.Start()
        GetType(frmgiftube).Assembly.EntryPoint.Invoke(Nothing, {args})
    End Sub
End Module
