''' <summary>Jobs 2 to 9 of the main window, each run through the form as a user runs it.</summary>
Public Class MainFormJobTests
    Inherits WorkingDirectory

    ''' <summary>
    ''' Counts a pixel as red when red is above 150 and green and blue stay under 100, so blended or
    ''' smoothed red still counts: (200, 40, 60) passes, pure blue (0, 0, 255) does not.
    ''' </summary>
    Private Shared Function IsRed(c As Color) As Boolean
        Return c.R > 150 AndAlso c.G < 100 AndAlso c.B < 100
    End Function

    ''' <summary>A form whose source is in/ (a.png, sub/b.png, sub/c.png) and destination out/.</summary>
    Private Function FormWithSourceAndDestination() As WatermarkImage_MainForm
        ' a.png and sub/b.png are landscape 200x100 and sub/c.png is portrait 100x200, so the
        ' resize checks can tell which side the aspect rule limits.
        MakeImage("in/a.png", 200, 100, Color.Blue)
        MakeImage("in/sub/b.png", 200, 100, Color.Blue)
        MakeImage("in/sub/c.png", 100, 200, Color.Blue)
        Dim form = OpenMainForm()
        form.TextBox_SourcePath.Text = Path.Combine(Dir, "in")
        form.TextBox_DestinationPath.Text = Path.Combine(Dir, "out")
        ' Including subdirectories makes all three images count; the listing test unchecks this
        ' again.
        form.CheckBox_SourceIncludeSubDir.Checked = True
        Return form
    End Function

    <Fact>
    Public Sub ListsSourceImagesWithAndWithoutSubDirectories()
        Dim form = FormWithSourceAndDestination()
        Assert.Equal("Located 3 images", form.Label_SourceImagesLocated.Text)
        form.CheckBox_SourceIncludeSubDir.Checked = False
        ' Unchecking leaves only in/a.png, and the progress label resets to zero out of that new
        ' count.
        Assert.Equal("Located 1 images", form.Label_SourceImagesLocated.Text)
        Assert.Equal("(0/1)", form.Label_MainProgressStatus.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub DestinationKeepsOrFlattensTheDirectoryStructure()
        Dim form = FormWithSourceAndDestination()
        ' Start with no watermark chosen yet must write nothing, since out/ is still absent at the
        ' check below.
        form.Button_RunCancel.PerformClick()
        UseRedImageMark(form)
        form.TextBox_DestinationPath.Text = ""
        ' With an empty destination, Start processes no file: progress stays at (0/3) and no out/
        ' directory is made.
        form.Button_RunCancel.PerformClick()
        Assert.Equal("(0/3)", form.Label_MainProgressStatus.Text)
        Assert.False(Directory.Exists(Path.Combine(Dir, "out")))

        form.TextBox_DestinationPath.Text = Path.Combine(Dir, "out")
        ' Keeping the structure rebuilds sub/ under out/, so b.png lands at out/sub/b.png.
        form.CheckBox_MaintainDirStructure.Checked = True
        form.Button_RunCancel.PerformClick()
        Assert.True(File.Exists(Path.Combine(Dir, "out", "sub", "b.png")))

        form.CheckBox_MaintainDirStructure.Checked = False
        ' The trailing separator must not matter; with flattening, all three names land directly
        ' in flat/, and sorting makes the check independent of the order the file system lists
        ' them in.
        form.TextBox_DestinationPath.Text = Path.Combine(Dir, "flat") & Path.DirectorySeparatorChar
        form.Button_RunCancel.PerformClick()
        Assert.Equal({"a.png", "b.png", "c.png"}, Directory.GetFiles(Path.Combine(Dir, "flat")).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
        form.Close()
    End Sub

    <Fact>
    Public Sub ImageWatermarkIsChosenWithSelectAndShown()
        Dim form = OpenMainForm()
        form.RadioButton_UseImage.Checked = True
        Dim mark = MakeImage("mark.png", 12, 8, Color.Red)
        ' The dialog answer is armed before the click because the modal Open dialog blocks
        ' PerformClick until it closes.
        AnswerFileDialog("Open", mark)
        form.Button_WatermarkImageSelect.PerformClick()
        Assert.Equal(mark, form.TextBox_WatermarkImagePath.Text)
        ' The chosen file is shown at its own 12x8 size, not scaled.
        Assert.Equal(New Size(12, 8), form.PictureBox_WatermarkImage.Image.Size)
        form.Close()
    End Sub

    <Fact>
    Public Sub TextWatermarkRendersInTheFirstFontAndChosenColour()
        Dim form = OpenMainForm()
        form.RadioButton_UseText.Checked = True
        ' Lowercase hex is accepted the same as uppercase.
        form.TextBox_TextColor.Text = "#ff0000"
        form.NumericUpDown_TextSize.Value = 30
        form.TextBox_WatermarkText.Text = "WM"
        form.ComboBox_Font.SelectedIndex = 0
        Dim mark = CType(form.PictureBox_WatermarkImage.Image, Bitmap)
        Assert.NotNull(mark)
        ' The rendered mark is at least as tall as the chosen size, and more than 20 pixels must
        ' pass IsRed, so the #ff0000 colour was used.
        Assert.True(mark.Height >= 30)
        ' Walks every pixel with one index, x = i Mod width and y = i \ width; in a 40-wide image,
        ' i = 85 is pixel (5, 2).
        Dim redPixels = Enumerable.Range(0, mark.Width * mark.Height).Count(Function(i) IsRed(mark.GetPixel(i Mod mark.Width, i \ mark.Width)))
        Assert.True(redPixels > 20)
        form.TextBox_WatermarkText.Text = ""
        ' Clearing the text still leaves an image, but its top-left pixel is fully transparent.
        Assert.Equal(0, CType(form.PictureBox_WatermarkImage.Image, Bitmap).GetPixel(0, 0).A)
        form.Close()
    End Sub

    <Fact>
    Public Sub PreviewMarksTheFirstImageInMemoryOnly()
        Dim form = FormWithSourceAndDestination()
        Dim empty = form.PictureBox_Preview.Image
        form.Button_WatermarkPreview.PerformClick()
        ' With no watermark chosen, Preview leaves the existing preview image object in place,
        ' checked by reference.
        Assert.Same(empty, form.PictureBox_Preview.Image)
        UseRedImageMark(form)
        form.RadioButton_LR.Checked = True
        form.Button_WatermarkPreview.PerformClick()
        Dim preview = CType(form.PictureBox_Preview.Image, Bitmap)
        Assert.Equal(New Size(200, 100), preview.Size)
        ' The 10x10 mark at lower right of the 200x100 a.png covers x 190..199 and y 90..99, so
        ' (195, 95) is red while (5, 5) keeps the source blue exactly.
        Assert.True(IsRed(preview.GetPixel(195, 95)))
        Assert.Equal(Color.Blue.ToArgb(), preview.GetPixel(5, 5).ToArgb())
        ' Preview works in memory only and never creates out/.
        Assert.False(Directory.Exists(Path.Combine(Dir, "out")))
        form.Close()
    End Sub

    <Fact>
    Public Sub StartMarksResizesAndWritesJpegsThenSkipLeavesThem()
        Dim form = FormWithSourceAndDestination()
        form.CheckBox_MaintainDirStructure.Checked = True
        form.RadioButton_UseText.Checked = True
        form.TextBox_TextColor.Text = "#FF0000"
        form.NumericUpDown_TextSize.Value = 20
        form.TextBox_WatermarkText.Text = "W"
        form.ComboBox_Font.SelectedIndex = 0
        form.RadioButton_WatermarkTransperancy.Checked = True
        form.RadioButton_LR.Checked = True
        form.CheckBox_ResizeImages.Checked = True
        form.CheckBox_ResizeMaintainAspect.Checked = True
        ' A 100x100 box with aspect kept halves each image: the 100x200 c.png becomes 50x100 and
        ' the 200x100 a.png becomes 100x50.
        form.MaskedTextBox_ResizeWidth.Text = "100"
        form.MaskedTextBox_ResizeHeight.Text = "100"
        form.RadioButton_Overwrite.Checked = True
        form.Button_RunCancel.PerformClick()

        ' These checks right after the click rely on the run having finished by the time
        ' PerformClick returns.
        Assert.Equal("(3/3)", form.Label_MainProgressStatus.Text)
        Assert.Equal("Start", form.Button_RunCancel.Text)
        Dim written = Path.Combine(Dir, "out", "sub", "c.png")
        Dim bytes = File.ReadAllBytes(written)
        ' The output starts with the JPEG marker bytes FF D8 though it keeps its .png name; the
        ' bytes are widened to Short to match the Short literals.
        Assert.Equal({&HFFS, &HD8S}, {CShort(bytes(0)), CShort(bytes(1))})
        Using result As New Bitmap(written)
            Assert.Equal(New Size(50, 100), result.Size)
            ' In the 50x100 result some red pixel must lie in x 25..49, y 75..99, the lower right,
            ' while the upper-left corner stays unmarked.
            Dim lowerRight = Enumerable.Range(25, 25).Any(Function(x) Enumerable.Range(75, 25).Any(Function(y) IsRed(result.GetPixel(x, y))))
            Assert.True(lowerRight)
            Assert.False(IsRed(result.GetPixel(2, 2)))
        End Using
        Using result As New Bitmap(Path.Combine(Dir, "out", "a.png"))
            Assert.Equal(New Size(100, 50), result.Size)
        End Using

        ' A known old write time shows whether a run touched the file: Skip must leave the
        ' existing output alone, while Overwrite rewrites it and moves the time.
        Dim stamp As New DateTime(2020, 1, 1, 0, 0, 0, DateTimeKind.Utc)
        File.SetLastWriteTimeUtc(written, stamp)
        form.RadioButton_Skip.Checked = True
        form.Button_RunCancel.PerformClick()
        Assert.Equal(stamp, File.GetLastWriteTimeUtc(written))
        form.RadioButton_Overwrite.Checked = True
        form.Button_RunCancel.PerformClick()
        Assert.NotEqual(stamp, File.GetLastWriteTimeUtc(written))
        form.Close()
    End Sub

    <Fact>
    Public Sub StopEndsTheRunBeforeTheNextFile()
        Dim form = FormWithSourceAndDestination()
        UseRedImageMark(form)
        ' Clicking the run button again as soon as progress reads (1/3) acts as Stop from inside
        ' the run.
        AddHandler form.Label_MainProgressStatus.TextChanged,
            Sub() If form.Label_MainProgressStatus.Text = "(1/3)" Then form.Button_RunCancel.PerformClick()
        form.Button_RunCancel.PerformClick()
        ' Exactly one file anywhere under out/ shows the run ended before the second file.
        Assert.Single(Directory.GetFiles(Path.Combine(Dir, "out"), "*", SearchOption.AllDirectories))
        Assert.Equal("Start", form.Button_RunCancel.Text)
        Assert.True(form.TextBox_SourcePath.Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub SetupSavedAsComesBackWithOpen()
        MakeImage("in/a.png", 20, 20, Color.Blue)
        Dim form = OpenMainForm()
        form.TextBox_SourcePath.Text = Path.Combine(Dir, "in")
        form.NumericUpDown_TextSize.Value = 42
        Dim saved = Path.Combine(Dir, "mine.wmi")
        AnswerFileDialog("Save As", saved)
        form.SaveAsToolStripMenuItem.PerformClick()
        ' Save As writes the setup as XML with one element per control name, so the size 42
        ' appears as its own element.
        Assert.Contains("<NumericUpDown_TextSize>42</NumericUpDown_TextSize>", File.ReadAllText(saved))

        ' New clears the controls; with no file name then known, Save asks through a Save As
        ' dialog.
        form.NewToolStripMenuItem.PerformClick()
        Assert.Equal("", form.TextBox_SourcePath.Text)
        Dim fresh = Path.Combine(Dir, "fresh.wmi")
        AnswerFileDialog("Save As", fresh)
        form.SaveToolStripMenuItem.PerformClick()
        Assert.True(File.Exists(fresh))
        ' other/ holds a different count, 2, so reopening can be seen to recount from the restored
        ' path.
        MakeImage("other/b.png", 20, 20, Color.Blue)
        MakeImage("other/c.png", 20, 20, Color.Blue)
        form.TextBox_SourcePath.Text = Path.Combine(Dir, "other")
        form.CheckBox_SourceIncludeSubDir.Checked = True
        Assert.Equal("Located 2 images", form.Label_SourceImagesLocated.Text)

        AnswerFileDialog("Open", saved)
        form.OpenToolStripMenuItem.PerformClick()
        Assert.Equal(Path.Combine(Dir, "in"), form.TextBox_SourcePath.Text)
        Assert.Equal(42D, form.NumericUpDown_TextSize.Value)
        ' Open restores the saved path and size and recounts, finding the single image in in/.
        Assert.Equal("Located 1 images", form.Label_SourceImagesLocated.Text)

        form.NumericUpDown_TextSize.Value = 7
        ' Save after Open writes back to the opened file; no dialog is answered here, replacing 42
        ' by 7.
        form.SaveToolStripMenuItem.PerformClick()
        Assert.Contains("<NumericUpDown_TextSize>7</NumericUpDown_TextSize>", File.ReadAllText(saved))
        form.Close()
    End Sub

    <Fact>
    Public Sub ExitClosesAndTheSetupIsRestoredAtTheNextStart()
        Dim form = OpenMainForm()
        form.TextBox_WatermarkText.Text = "kept"
        form.RadioButton_CC.Checked = True
        ' Exit disposes the form, and the current controls are stored on closing.
        form.ExitToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)

        ' A new form in the same working directory reads that setup on Load, bringing back the
        ' text and the RadioButton_CC choice.
        Dim again = OpenMainForm()
        Assert.Equal("kept", again.TextBox_WatermarkText.Text)
        Assert.True(again.RadioButton_CC.Checked)
        again.Close()
    End Sub
End Class
