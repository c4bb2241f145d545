''' <summary>The rules the main window's jobs rest on: colours, the setup store, resizing, positions and transparency.</summary>
Public Class RuleTests
    Inherits WorkingDirectory

    <Fact>
    Public Sub HexToColorReadsRrggbbWithOrWithoutHashAndGivesBlackWhenTooShort()
        ' HexToColor is called on a form that is never shown, so its Load does not run.
        Dim form As New WatermarkImage_MainForm()
        ' #FF8000 gives R 255, G 128, B 0; the hash is optional and case does not matter, while
        ' three, five or no digits give black.
        Assert.Equal(Color.FromArgb(255, 128, 0).ToArgb(), form.HexToColor("#FF8000").ToArgb())
        Assert.Equal(Color.FromArgb(255, 128, 0).ToArgb(), form.HexToColor("ff8000").ToArgb())
        Assert.Equal(Color.Black.ToArgb(), form.HexToColor("#FFF").ToArgb())
        Assert.Equal(Color.Black.ToArgb(), form.HexToColor("#FFFFF").ToArgb())
        Assert.Equal(Color.Black.ToArgb(), form.HexToColor("").ToArgb())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub SetupIgnoresWritesWhileInitialisingAndStoresBooleansAsOneAndZero()
        ' A new SetupClass starts out initialising, so this first write of A is dropped and
        ' reading it gives an empty string.
        Dim setup As New SetupClass()
        setup.SetKeyValuePair("A", "x")
        Assert.Equal("", setup.GetKeyValue("A"))

        ' Once isInitialising is false, writes land: booleans become 1 and 0, numbers their text,
        ' and a key never written reads as empty.
        setup.isInitialising = False
        setup.SetKeyValuePair("A", True)
        setup.SetKeyValuePair("B", False)
        setup.SetKeyValuePair("C", 12)
        Assert.Equal("1", setup.GetKeyValue("A"))
        Assert.Equal("0", setup.GetKeyValue("B"))
        Assert.Equal("12", setup.GetKeyValue("C"))
        Assert.Equal("", setup.GetKeyValue("Missing"))

        ' A save and load through s.wmi keeps the stored values.
        Assert.True(setup.SaveSetup(Path.Combine(Dir, "s.wmi")))
        Dim loaded As New SetupClass()
        Assert.True(loaded.LoadSetup(Path.Combine(Dir, "s.wmi")))
        Assert.Equal("12", loaded.GetKeyValue("C"))
    End Sub

    <Fact>
    Public Sub UnreadableSetupGivesAnEmptyRootAndIsWrittenOnSave()
        ' broken.wmi is a relative name, so it lands in the test's working directory; content that
        ' is not a setup must not throw but read as an empty root.
        File.WriteAllText("broken.wmi", "not a setup")
        Dim setup As New SetupClass("broken.wmi")
        Assert.Equal("", setup.GetKeyValue("TextBox_SourcePath"))
        setup.isInitialising = False
        setup.SetKeyValuePair("TextBox_SourcePath", "p")
        ' Save with no path writes to the file given at construction, replacing the broken content
        ' with a readable setup.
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
        ' MakeImage returns the full file path, so its directory is in/.
        form.TextBox_SourcePath.Text = Path.GetDirectoryName(MakeImage("in/a.png", 200, 100, Color.Blue))
        form.CheckBox_SourceIncludeSubDir.Checked = True
        UseRedImageMark(form)
        setControls(form)
        form.Button_WatermarkPreview.PerformClick()
        ' The bitmap is read before Close, and the caller keeps using it after the form is gone.
        Dim result = CType(form.PictureBox_Preview.Image, Bitmap)
        form.Close()
        Return result
    End Function

    <Fact>
    Public Sub ResizeKeepsAspectOnlyWhenAskedAndLeavesSmallImagesAlone()
        ' setSize builds the resize settings for one Preview; width and height are typed as text
        ' into the masked boxes.
        Dim setSize = Function(w As String, h As String, aspect As Boolean) _
            New Action(Of WatermarkImage_MainForm)(Sub(f)
                                                       f.CheckBox_ResizeImages.Checked = True
                                                       f.CheckBox_ResizeMaintainAspect.Checked = aspect
                                                       f.MaskedTextBox_ResizeWidth.Text = w
                                                       f.MaskedTextBox_ResizeHeight.Text = h
                                                   End Sub)
        ' On the 200x100 source: without aspect it stretches to exactly 100x100, with aspect the
        ' width limit wins for 100x50, a 400x400 box is larger so the image stays 200x100, and a
        ' zero width leaves it unresized.
        Assert.Equal(New Size(100, 100), Preview(setSize("100", "100", False)).Size)
        Assert.Equal(New Size(100, 50), Preview(setSize("100", "100", True)).Size)
        Assert.Equal(New Size(200, 100), Preview(setSize("400", "400", True)).Size)
        Assert.Equal(New Size(200, 100), Preview(setSize("0", "100", False)).Size)
    End Sub

    <Fact>
    Public Sub MarkLandsAtEachOfTheNinePositions()
        ' Each corner follows from the 200x100 image and the 10x10 mark: centred at (200 - 10) / 2
        ' = 95 and (100 - 10) / 2 = 45, far edges at 190 and 90.
        Dim expected As New Dictionary(Of String, Point) From {
            {"UL", New Point(0, 0)}, {"UC", New Point(95, 0)}, {"UR", New Point(190, 0)},
            {"CL", New Point(0, 45)}, {"CC", New Point(95, 45)}, {"CR", New Point(190, 45)},
            {"LL", New Point(0, 90)}, {"LC", New Point(95, 90)}, {"LR", New Point(190, 90)}}
        For Each position In expected
            ' The radio button is found by its name built from the key, searching nested
            ' containers too.
            Dim image = Preview(Sub(f) CType(f.Controls.Find("RadioButton_" & position.Key, True)(0), RadioButton).Checked = True)
            Dim corner = position.Value
            Assert.Equal(Color.Red.ToArgb(), image.GetPixel(corner.X, corner.Y).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), image.GetPixel(corner.X + 9, corner.Y + 9).ToArgb())
            ' Both corners red and exactly 100 pure red pixels mean the mark is drawn whole, once
            ' and unscaled.
            Assert.Equal(10 * 10, Enumerable.Range(0, 200 * 100).Count(Function(i) image.GetPixel(i Mod 200, i \ 200).ToArgb() = Color.Red.ToArgb()))
        Next
    End Sub

    <Fact>
    Public Sub TransparencyFadesTheMarkAndKeysOutTheFirstPixelOrTheUserColour()
        Dim form = OpenMainForm()
        ' A 4x4 red mark with a white top-left pixel, drawn over a 4x4 blue target.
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

        ' At 40 percent, the mark's white top-left colour is keyed out so (0, 0) stays blue, and
        ' red blends with blue at about 60 percent: R near 255 * 0.6 = 153, B near 255 * 0.4 =
        ' 102.
        form.NumericUpDown_WatermarkTransperancyPercent.Value = 40
        form.RadioButton_WatermarkTransperancy.Checked = True
        Dim faded = target()
        form.DrawWatermark(mark, faded, 0, 0)
        Assert.Equal(Color.Blue.ToArgb(), faded.GetPixel(0, 0).ToArgb())
        Dim blended = faded.GetPixel(2, 2)
        Assert.InRange(CInt(blended.R), 150, 156)
        Assert.InRange(CInt(blended.B), 99, 105)

        form.NumericUpDown_WatermarkTransperancyPercent.Value = 0
        ' With the user key #FF0000 and no fading, the red pixels vanish and leave blue, while
        ' white, no longer the key, is drawn as it is.
        form.RadioButton_UserDefinedColor.Checked = True
        form.TextBox_WatermarkTransperancyColor.Text = "#FF0000"
        Dim keyed = target()
        form.DrawWatermark(mark, keyed, 0, 0)
        Assert.Equal(Color.White.ToArgb(), keyed.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), keyed.GetPixel(2, 2).ToArgb())
        form.Close()
    End Sub

    ''' <summary>Runs Start over in/ into out/ with resizing off and the mark at upper left.</summary>
    Private Sub RunWithoutResizing(form As WatermarkImage_MainForm)
        form.TextBox_SourcePath.Text = Path.Combine(Dir, "in")
        form.CheckBox_SourceIncludeSubDir.Checked = True
        form.TextBox_DestinationPath.Text = Path.Combine(Dir, "out")
        form.CheckBox_ResizeImages.Checked = False
        form.RadioButton_UL.Checked = True
        form.Button_RunCancel.PerformClick()
    End Sub

    <Fact>
    Public Sub UserDefinedColorRemovesTheKeyWithoutABoxAroundTheMark()
        MakeImage("in/a.png", 200, 100, Color.Blue)
        MakeImage("in/b.png", 200, 100, Color.Blue)
        Dim form = OpenMainForm()
        form.RadioButton_UserDefinedColor.Checked = True
        form.TextBox_WatermarkTransperancyColor.Text = "#FFFFFF"
        form.NumericUpDown_WatermarkTransperancyPercent.Value = 25
        form.RadioButton_UseText.Checked = True
        form.TextBox_TextColor.Text = "#FF0000"
        form.NumericUpDown_TextSize.Value = 30
        form.TextBox_WatermarkText.Text = "W"
        form.ComboBox_Font.SelectedIndex = 0
        ' markSize is taken from the shown text mark before the run, so only the mark's rectangle
        ' at the upper left is scanned afterwards.
        Dim markSize = form.PictureBox_WatermarkImage.Image.Size
        RunWithoutResizing(form)
        Using result As New Bitmap(Path.Combine(Dir, "out", "b.png"))
            ' Red over blue keeps R + B near 255; a dark box around the text lowers it.
            Dim darkest = Enumerable.Range(0, markSize.Width * markSize.Height).Select(Function(i) result.GetPixel(i Mod markSize.Width, i \ markSize.Width)).Min(Function(c) CInt(c.R) + c.B)
            ' The lowest R + B in that rectangle must be at least 150; 510 is the largest sum
            ' possible.
            Assert.InRange(darkest, 150, 510)
        End Using

        ' A 20x20 lime mark with a red 10x10 centre; with #00FF00 as the key, only the red square
        ' should remain over the blue image.
        Dim mark As New Bitmap(20, 20)
        Using g = Graphics.FromImage(mark)
            g.Clear(Color.Lime)
            g.FillRectangle(Brushes.Red, 5, 5, 10, 10)
        End Using
        mark.Save(Path.Combine(Dir, "mark-on-green.png"), Imaging.ImageFormat.Png)
        form.TextBox_WatermarkTransperancyColor.Text = "#00FF00"
        form.TextBox_WatermarkImagePath.Text = Path.Combine(Dir, "mark-on-green.png")
        form.RadioButton_UseImage.Checked = True
        ' Overwrite lets the second run replace the files written by the first.
        form.RadioButton_Overwrite.Checked = True
        RunWithoutResizing(form)
        For Each name In {"a.png", "b.png"}
            Using result As New Bitmap(Path.Combine(Dir, "out", name))
                ' At the upper-left placement, (10, 10) lies inside the red centre.
                Assert.True(result.GetPixel(10, 10).R > 150)
                ' Neither green nor white, only red and blue, in the mark's rectangle.
                Assert.All(Enumerable.Range(0, 20 * 20), Sub(i) Assert.InRange(result.GetPixel(i Mod 20, i \ 20).G, 0, 100))
            End Using
        Next
        form.Close()
    End Sub

    <Fact>
    Public Sub GifSourceWithoutResizingIsMarkedAndWrittenAsJpeg()
        ' A GIF source written without resizing must still be marked and come out as JPEG bytes
        ' under its .gif name.
        MakeImage("in/a.gif", 200, 100, Color.Blue)
        Dim form = OpenMainForm()
        UseRedImageMark(form)
        RunWithoutResizing(form)
        Dim written = Path.Combine(Dir, "out", "a.gif")
        ' The file opens with FF D8; the mark's red sits at (5, 5) and the source blue stays at
        ' the centre (100, 50).
        Assert.Equal(New Byte() {&HFF, &HD8}, File.ReadAllBytes(written).Take(2))
        Using result As New Bitmap(written)
            Assert.True(result.GetPixel(5, 5).R > 150)
            Assert.True(result.GetPixel(100, 50).B > 150)
        End Using
        form.Close()
    End Sub
End Class
