''' <summary>The rules the main window's jobs rest on: colours, the setup store, resizing, positions and transparency.</summary>
Public Class RuleTests
    Inherits WorkingDirectory

    <Fact>
    Public Sub HexToColorReadsRrggbbWithOrWithoutHashAndGivesBlackWhenTooShort()
        Dim form As New WatermarkImage_MainForm()
        Assert.Equal(Color.FromArgb(255, 128, 0).ToArgb(), form.HexToColor("#FF8000").ToArgb())
        Assert.Equal(Color.FromArgb(255, 128, 0).ToArgb(), form.HexToColor("ff8000").ToArgb())
        Assert.Equal(Color.Black.ToArgb(), form.HexToColor("#FFF").ToArgb())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub SetupIgnoresWritesWhileInitialisingAndStoresBooleansAsOneAndZero()
        Dim setup As New SetupClass()
        setup.SetKeyValuePair("A", "x")
        Assert.Equal("", setup.GetKeyValue("A"))

        setup.isInitialising = False
        setup.SetKeyValuePair("A", True)
        setup.SetKeyValuePair("B", False)
        setup.SetKeyValuePair("C", 12)
        Assert.Equal("1", setup.GetKeyValue("A"))
        Assert.Equal("0", setup.GetKeyValue("B"))
        Assert.Equal("12", setup.GetKeyValue("C"))
        Assert.Equal("", setup.GetKeyValue("Missing"))

        Assert.True(setup.SaveSetup(Path.Combine(Dir, "s.wmi")))
        Dim loaded As New SetupClass()
        loaded.LoadSetup(Path.Combine(Dir, "s.wmi"))
        Assert.Equal("12", loaded.GetKeyValue("C"))
    End Sub

    <Fact>
    Public Sub UnreadableSetupGivesAnEmptyRootAndIsWrittenOnSave()
        File.WriteAllText("broken.wmi", "not a setup")
        Dim setup As New SetupClass("broken.wmi")
        Assert.Equal("", setup.GetKeyValue("TextBox_SourcePath"))
        setup.isInitialising = False
        setup.SetKeyValuePair("TextBox_SourcePath", "p")
        Assert.True(setup.SaveSetup())
        Assert.Equal("p", New SetupClass("broken.wmi").GetKeyValue("TextBox_SourcePath"))
    End Sub

    ''' <summary>
    ''' Previews a 200x100 blue image with a red 10x10 mark and returns the previewed image. The setup
    ''' that the previous form saved on close is dropped first, so each preview starts afresh.
    ''' </summary>
    Private Function Preview(setControls As Action(Of WatermarkImage_MainForm)) As Bitmap
        File.Delete("default.wmi")
        Dim form = OpenMainForm()
        form.TextBox_SourcePath.Text = Path.GetDirectoryName(MakeImage("in/a.png", 200, 100, Color.Blue))
        form.CheckBox_SourceIncludeSubDir.Checked = True
        UseRedImageMark(form)
        setControls(form)
        form.Button_WatermarkPreview.PerformClick()
        Dim result = CType(form.PictureBox_Preview.Image, Bitmap)
        form.Close()
        Return result
    End Function

    <Fact>
    Public Sub ResizeKeepsAspectOnlyWhenAskedAndLeavesSmallImagesAlone()
        Dim setSize = Function(w As String, h As String, aspect As Boolean) _
            New Action(Of WatermarkImage_MainForm)(Sub(f)
                                                       f.CheckBox_ResizeImages.Checked = True
                                                       f.CheckBox_ResizeMaintainAspect.Checked = aspect
                                                       f.MaskedTextBox_ResizeWidth.Text = w
                                                       f.MaskedTextBox_ResizeHeight.Text = h
                                                   End Sub)
        Assert.Equal(New Size(100, 100), Preview(setSize("100", "100", False)).Size)
        Assert.Equal(New Size(100, 50), Preview(setSize("100", "100", True)).Size)
        Assert.Equal(New Size(200, 100), Preview(setSize("400", "400", True)).Size)
        Assert.Equal(New Size(200, 100), Preview(setSize("0", "100", False)).Size)
    End Sub

    <Fact>
    Public Sub MarkLandsAtEachOfTheNinePositions()
        Dim expected As New Dictionary(Of String, Point) From {
            {"UL", New Point(0, 0)}, {"UC", New Point(95, 0)}, {"UR", New Point(190, 0)},
            {"CL", New Point(0, 45)}, {"CC", New Point(95, 45)}, {"CR", New Point(190, 45)},
            {"LL", New Point(0, 90)}, {"LC", New Point(95, 90)}, {"LR", New Point(190, 90)}}
        For Each position In expected
            Dim image = Preview(Sub(f) CType(f.Controls.Find("RadioButton_" & position.Key, True)(0), RadioButton).Checked = True)
            Dim corner = position.Value
            Assert.Equal(Color.Red.ToArgb(), image.GetPixel(corner.X, corner.Y).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), image.GetPixel(corner.X + 9, corner.Y + 9).ToArgb())
            Assert.Equal(10 * 10, Enumerable.Range(0, 200 * 100).Count(Function(i) image.GetPixel(i Mod 200, i \ 200).ToArgb() = Color.Red.ToArgb()))
        Next
    End Sub

    <Fact>
    Public Sub TransparencyFadesTheMarkAndKeysOutTheFirstPixelOrTheUserColour()
        Dim form = OpenMainForm()
        Dim mark As New Bitmap(4, 4)
        Using g = Graphics.FromImage(mark)
            g.Clear(Color.Red)
        End Using
        mark.SetPixel(0, 0, Color.White)
        Dim target = Function()
                         Dim bm As New Bitmap(4, 4)
                         Using g = Graphics.FromImage(bm)
                             g.Clear(Color.Blue)
                         End Using
                         Return bm
                     End Function

        form.NumericUpDown_WatermarkTransperancyPercent.Value = 40
        form.RadioButton_WatermarkTransperancy.Checked = True
        Dim faded = target()
        form.DrawWatermark(mark, faded, 0, 0)
        Assert.Equal(Color.Blue.ToArgb(), faded.GetPixel(0, 0).ToArgb())
        Dim blended = faded.GetPixel(2, 2)
        Assert.InRange(CInt(blended.R), 150, 156)
        Assert.InRange(CInt(blended.B), 99, 105)

        form.NumericUpDown_WatermarkTransperancyPercent.Value = 0
        form.RadioButton_UserDefinedColor.Checked = True
        form.TextBox_WatermarkTransperancyColor.Text = "#FF0000"
        Dim keyed = target()
        form.DrawWatermark(mark, keyed, 0, 0)
        Assert.Equal(Color.White.ToArgb(), keyed.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), keyed.GetPixel(2, 2).ToArgb())
        form.Close()
    End Sub
End Class
