Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The program runs the main form's default instance, the one that the modules and
        ''' BootloaderForm reach as Main.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ControlPanel.Main
        End Sub

    End Class

End Namespace
