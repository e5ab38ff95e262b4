Namespace My

    ' The compiler supplies Sub Main for MyType WindowsForms; this names the main form.
    Partial Friend Class MyApplication

        Public Sub New()
            Me.SaveMySettingsOnExit = True
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.i2c_fe.My.Forms.Form1
        End Sub
    End Class
End Namespace
