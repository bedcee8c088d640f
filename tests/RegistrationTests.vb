''' <summary>
''' The registration dialog as the main window holds it: about (F1), Yes, then the dialog; and
''' about (F1) answered No.
''' </summary>
Public Class RegistrationTests

    <Fact>
    Public Sub WithoutTheMatchingKeyRegisterStaysDisabledAndCancelGoesOnUnregistered()
        Dim folder As String = GifFolder(2)
        Dim main As frmgiftube = MainWindow(folder)
        Try
            ' Both flags are read from Button1.Enabled three ticks after each text change. At the
            ' 30 ms interval that is about 90 ms, which gives the dialog time to react to the new
            ' text.
            Dim wrongkey, emptyname As Boolean
            Dim ticks As Integer = 0
            Dim dialog As Func(Of Form, Boolean) =
                Function(f As Form)
                    Dim r = DirectCast(f, frmregistration)
                    ticks += 1
                    ' On tick 1 the name and key are filled in. Tick 4 records the button and
                    ' clears the name. Tick 7 records the button again and clicks Button2, and
                    ' returning True stops further calls.
                    If ticks = 1 Then
                        r.TextBox1.Text = "Pat Example"
                        r.TextBox2.Text = "AB12-CD34"
                    ElseIf ticks = 4 Then
                        wrongkey = r.Button1.Enabled
                        r.TextBox1.Text = ""
                        r.TextBox2.Text = "AB12-CD34"
                    ElseIf ticks = 7 Then
                        emptyname = r.Button1.Enabled
                        r.Button2.PerformClick()
                        Return True
                    End If
                    Return False
                End Function
            ' The first modal window, whose message is texts(0), gets Yes. The second, the
            ' registration dialog, is driven by the dialog function.
            Dim texts = Answer(Sub() Press(main, Keys.F1), DialogResult.Yes, dialog)
            Assert.Contains("License Status: Unregistered (Freeware)", texts(0))
            Assert.False(wrongkey)
            Assert.False(emptyname)
            ' Cancel keeps the stored startup folder.
            Assert.Equal("1:" & folder & ">**", File.ReadAllLines(StartFile())(0))

            texts = Answer(Sub() Press(main, Keys.F1), DialogResult.No)
            ' Answering No opens no second window, so Single finds only the first message.
            Assert.Contains("Unregistered (Freeware)", Assert.Single(texts))
            Pump(100)
            ' After both paths, registered stays 0 and the title keeps its plain text.
            Assert.Equal(0, main.registered)
            Assert.Equal("GARTAVIA Studio v1.0", main.Text)
        Finally
            CloseAll()
        End Try
    End Sub
End Class
