Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ArduinoSetup.DialogArduino
        End Sub
    End Class
End Namespace
