Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The default instance is the main window, because frmblank and frmregistration reach it
        ''' as frmgiftube.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TelmeVo.frmgiftube
        End Sub
    End Class
End Namespace
