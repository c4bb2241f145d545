''' <summary>
''' Checks that opening the main window restores the source path from default.wmi and counts both
''' images there even though the stored watermark image is gone, and that the title ends with the
''' assembly version.
''' </summary>
Public Class StartTests
    Inherits WorkingDirectory

    <Fact>
    Public Sub MainFormLoadsDefaultSetupAndShowsVersion()
        MakeImage("in/a.png", 40, 30, Color.Red)
        MakeImage("in/b.jpg", 40, 30, Color.Blue)
        ' The stored watermark image has been moved away since.
        File.WriteAllText("default.wmi", "<WatermarkImage><TextBox_SourcePath>" & Path.Combine(Dir, "in") & "</TextBox_SourcePath><RadioButton_UseImage>1</RadioButton_UseImage><TextBox_WatermarkImagePath>gone.png</TextBox_WatermarkImagePath></WatermarkImage>")

        Dim form = OpenMainForm()

        Assert.Equal(Path.Combine(Dir, "in"), form.TextBox_SourcePath.Text)
        Assert.Equal("Located 2 images", form.Label_SourceImagesLocated.Text)
        Assert.EndsWith(" " & GetType(WatermarkImage_MainForm).Assembly.GetName().Version.ToString(), form.Text)
        form.Close()
    End Sub
End Class
