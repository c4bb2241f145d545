Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            ' Makes the watermarking window the form the application starts with.
            Me.MainForm = Global.WatermarkImage.WatermarkImage_MainForm
        End Sub
    End Class
End Namespace
