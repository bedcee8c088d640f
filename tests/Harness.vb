Imports System.Drawing.Imaging

''' <summary>
''' Steps that the tests share: the start file and GIF folders under the test run's own HOME, the
''' message loop, and answers to the dialogs that the program opens.
''' </summary>
Public Module Harness

    Public Function StartFile() As String
        Dim config As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Directory.CreateDirectory(config)
        Return Path.Combine(config, "GARTAVIA_startfolder.txt")
    End Function

    Public Function Desktop() As String
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' A new folder with n one-frame 8x8 GIFs named a.gif, b.gif, ..., each in its own colour.
    ''' </summary>
    Public Function GifFolder(n As Integer) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "gifs" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For i As Integer = 0 To n - 1
            Using b As New Bitmap(8, 8), g As Graphics = Graphics.FromImage(b)
                g.Clear(Color.FromArgb(i * 50 Mod 256, 100, 200))
                b.Save(Path.Combine(folder, ChrW(97 + i) & ".gif"), ImageFormat.Gif)
            End Using
        Next
        Return folder
    End Function

    ''' <summary>
    ''' The main window as the program starts it, its default instance, on a start file that says
    ''' the registration dialog was dealt with and points at folder.
    ''' </summary>
    Public Function MainWindow(folder As String) As frmgiftube
        File.WriteAllText(StartFile(), "1:" & folder & ">**")
        Dim main As frmgiftube = TelmeVo.My.MyProject.Forms.frmgiftube
        main.Show()
        Pump(100)
        Return main
    End Function

    Public Function Frame(c As Color, Optional w As Integer = 6, Optional h As Integer = 4) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    Public Sub Pump(ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>
    ''' Runs action and gives each modal window that it opens the next of answers (Cancel once
    ''' they run out): a DialogResult, or a Func(Of Form, Boolean) that is called on every tick
    ''' until it returns True. Returns the message of each MsgBox, or the title of any other window.
    ''' </summary>
    Public Function Answer(action As Action, ParamArray answers As Object()) As List(Of String)
        Dim seen As New List(Of String)
        Dim pending As New Dictionary(Of Form, Object)
        Dim t As New Timer With {.Interval = 30}
        AddHandler t.Tick, Sub()
                               ' A dialog's window that closes may be shown again, and is answered again.
                               For Each f As Form In pending.Keys.Where(Function(k) Not k.Visible).ToList()
                                   pending.Remove(f)
                               Next
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Modal AndAlso f.Visible AndAlso Not pending.ContainsKey(f) Then
                                       Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       seen.Add(If(message Is Nothing, f.Text, CStr(message.GetValue(f))))
                                       pending(f) = If(seen.Count <= answers.Length, answers(seen.Count - 1), DialogResult.Cancel)
                                   End If
                                   Dim reply As Object = Nothing
                                   If Not pending.TryGetValue(f, reply) OrElse reply Is Nothing Then Continue For
                                   If TypeOf reply Is DialogResult Then
                                       pending(f) = Nothing
                                       f.DialogResult = reply
                                   ElseIf DirectCast(reply, Func(Of Form, Boolean))(f) Then
                                       pending(f) = Nothing
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' A key as the user presses it: the main window reads KeyDown, the other windows
    ''' PreviewKeyDown.
    ''' </summary>
    Public Sub Press(target As Form, key As Keys)
        Dim kind As Type = GetType(Control)
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        If TypeOf target Is frmgiftube Then
            kind.GetMethod("OnKeyDown", flags).Invoke(target, {New KeyEventArgs(key)})
        Else
            kind.GetMethod("OnPreviewKeyDown", flags).Invoke(target, {New PreviewKeyDownEventArgs(key)})
        End If
    End Sub

    Public Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Pump(20)
    End Sub
End Module
