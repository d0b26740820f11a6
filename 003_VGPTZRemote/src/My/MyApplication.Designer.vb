Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.VGPTZRemote.VGPTZRemote
        End Sub

    End Class
End Namespace
