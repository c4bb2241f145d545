' Batch-watermarks the images in a source folder into a destination folder from one Windows Forms
' window. updateSourceImagesLocated lists the files, and renderPreviewOfWatermarkImage puts the
' mark (a picture file or rendered text) into PictureBox_WatermarkImage. For each file, doMarking
' optionally resizes bmpImage, then DrawWatermark fades the mark, removes a key colour and draws
' it at one of nine positions, and the run loop saves JPEG output. Most control changes are also
' written into the setup object under the control's name, which LoadSetupInformation reads back at
' start, on Open and on New. All image work runs on the window's thread, kept responsive with
' DoEvents; only the version check uses a second thread.
Imports System.Collections.ObjectModel

Public Class WatermarkImage_MainForm
    ''' <summary>
    ''' Holds every setting under the name of its control. Handlers write into it on each change,
    ''' LoadSetupInformation reads it back into the controls, and doMarking reads the resize keys
    ''' from it directly. New replaces this object and Open reloads it, so code must go through this
    ''' field rather than keep its own reference.
    ''' </summary>
    Private setup As New SetupClass("default.wmi")
    ''' <summary>
    ''' Wildcard patterns handed to GetFiles; a file is listed when its name matches any one of
    ''' them.
    ''' </summary>
    Private FromFileFormats() As String = Split("*.jpg,*.jpeg,*.gif,*.png,*.bmp,*.tif,*.tiff", ",")
    ''' <summary>
    ''' Full paths found by the last scan. It stays Nothing until a scan runs, and a skipped scan
    ''' (empty or missing source folder) leaves the previous list in place; Preview and Run both
    ''' check it for Nothing before use.
    ''' </summary>
    Private filesToConvert As ReadOnlyCollection(Of String)
    ''' <summary>
    ''' Set only by Updatecheck for the background version check; the thread is started and never
    ''' awaited.
    ''' </summary>
    Private theThread As Threading.Thread
    ''' <summary>
    ''' The image being worked on. doMarking replaces it when resizing, and DrawWatermark's ByRef
    ''' parameter replaces it when the source has an indexed pixel format, so callers must read it
    ''' again after doMarking instead of keeping an earlier reference.
    ''' </summary>
    Private bmpImage As Image
    ''' <summary>
    ''' True while the batch loop in Button_RunCancel_Click runs. A second click sets it False, and
    ''' the loop sees that at its next file because DoEvents lets the click through.
    ''' </summary>
    Private bRunning As Boolean = False

    Private Sub Button_SourceDirSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_SourceDirSelect.Click
        Dim DialogResult As System.Windows.Forms.DialogResult
        ' The folder dialog is seeded with the current text. If that assignment throws, the box is
        ' emptied, which through its TextChanged handler also stores an empty source path.
        If TextBox_SourcePath.Text <> "" Then
            Try
                FolderBrowserDialog.SelectedPath = TextBox_SourcePath.Text
            Catch ex As Exception
                TextBox_SourcePath.Text = ""
            End Try
        End If
        DialogResult = FolderBrowserDialog.ShowDialog(Me)
        If DialogResult = Windows.Forms.DialogResult.OK Then
            TextBox_SourcePath.Text = FolderBrowserDialog.SelectedPath
            ' The path itself is stored by TextBox_SourcePath_TextChanged; here only the file list
            ' is refreshed, and only after the user confirmed a folder.
            updateSourceImagesLocated()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds filesToConvert from the source folder and shows the count in both labels. It
    ''' returns without touching the list or the labels while settings load, when the source text is
    ''' empty or when the folder does not exist.
    ''' </summary>
    Private Sub updateSourceImagesLocated()
        If setup.isInitialising = False Then
            If TextBox_SourcePath.Text <> "" Then
                If My.Computer.FileSystem.DirectoryExists(TextBox_SourcePath.Text) Then

                    ' With subfolders, every matching file below the source folder is listed;
                    ' otherwise only the files directly inside it. These full names begin with the
                    ' source text, which filenamePathFromToTo relies on when it cuts that prefix
                    ' off.
                    If CheckBox_SourceIncludeSubDir.Checked Then
                        filesToConvert = My.Computer.FileSystem.GetFiles(TextBox_SourcePath.Text, FileIO.SearchOption.SearchAllSubDirectories, FromFileFormats)
                    Else
                        filesToConvert = My.Computer.FileSystem.GetFiles(TextBox_SourcePath.Text, FileIO.SearchOption.SearchTopLevelOnly, FromFileFormats)
                    End If
                    Label_SourceImagesLocated.Text = "Located " & filesToConvert.Count & " images"
                    ' The progress label restarts at zero of the new count, e.g. 37 files found
                    ' shows "(0/37)".
                    Label_MainProgressStatus.Text = "(0/" & filesToConvert.Count & ")"
                End If
            End If
        End If
    End Sub

    Private Sub CheckBox_SourceIncludeSubDir_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_SourceIncludeSubDir.CheckedChanged
        ' Keeping the folder structure only matters when subfolders are scanned, so that box is
        ' enabled only then. Its Checked value is kept either way, and filenamePathFromToTo still
        ' reads it.
        If CheckBox_SourceIncludeSubDir.Checked Then
            CheckBox_MaintainDirStructure.Enabled = True
        Else
            CheckBox_MaintainDirStructure.Enabled = False
        End If
        setup.SetKeyValuePair("CheckBox_SourceIncludeSubDir", CheckBox_SourceIncludeSubDir.Checked)
        ' Calling the other handler directly stores the structure box's value again after its
        ' Enabled state changed.
        CheckBox_MaintainDirStructure_CheckedChanged(sender, e)
        updateSourceImagesLocated()
    End Sub

    Private Sub Button_DestinationDirSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DestinationDirSelect.Click
        Dim DialogResult As System.Windows.Forms.DialogResult
        If TextBox_DestinationPath.Text <> "" Then
            Try
                FolderBrowserDialog.SelectedPath = TextBox_DestinationPath.Text
            Catch ex As Exception
                TextBox_DestinationPath.Text = ""
            End Try
        End If
        DialogResult = FolderBrowserDialog.ShowDialog(Me)
        If DialogResult = Windows.Forms.DialogResult.OK Then
            TextBox_DestinationPath.Text = FolderBrowserDialog.SelectedPath
        End If
        ' Runs whether or not the user confirmed, so the stored destination always equals the
        ' current text.
        setup.SetKeyValuePair("TextBox_DestinationPath", TextBox_DestinationPath.Text)
    End Sub

    Private Sub CheckBox_MaintainDirStructure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_MaintainDirStructure.CheckedChanged
        If CheckBox_MaintainDirStructure.Checked = False AndAlso CheckBox_MaintainDirStructure.Enabled Then
        End If
        ' The run reads the control itself, not this key, when it builds output paths.
        setup.SetKeyValuePair("CheckBox_MaintainDirStructure", CheckBox_MaintainDirStructure.Checked)
    End Sub

    Private Sub CheckBox_ResizeImages_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ResizeImages.CheckedChanged
        ' Width, height and aspect follow the resize box. Blank sizes become "0" so that
        ' Convert.ToInt32 in doMarking gets a number; a 0 then fails its greater-than-zero test,
        ' and the image keeps its size.
        If CheckBox_ResizeImages.Checked Then
            CheckBox_ResizeMaintainAspect.Enabled = True
            MaskedTextBox_ResizeHeight.Enabled = True
            MaskedTextBox_ResizeWidth.Enabled = True
            If MaskedTextBox_ResizeHeight.Text = "" Then MaskedTextBox_ResizeHeight.Text = "0"
            If MaskedTextBox_ResizeWidth.Text = "" Then MaskedTextBox_ResizeWidth.Text = "0"
        Else
            CheckBox_ResizeMaintainAspect.Enabled = False
            MaskedTextBox_ResizeHeight.Enabled = False
            MaskedTextBox_ResizeWidth.Enabled = False
        End If
        ' doMarking decides whether to resize from this stored key, not from the check box.
        setup.SetKeyValuePair("CheckBox_ResizeImages", CheckBox_ResizeImages.Checked)
    End Sub

    Private Sub Button_WatermarkImageSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_WatermarkImageSelect.Click
        Dim DialogResult As System.Windows.Forms.DialogResult
        If TextBox_WatermarkImagePath.Text <> "" Then
            Try
                ' If seeding throws, the error is ignored and the dialog keeps its previous
                ' starting folder.
                OpenFileDialog.InitialDirectory = TextBox_WatermarkImagePath.Text
            Catch ex As Exception
            End Try
        End If
        ' Open leaves its setup-file filter on the shared dialog; no filter lists every file again.
        OpenFileDialog.Filter = ""
        DialogResult = OpenFileDialog.ShowDialog(Me)
        If DialogResult = Windows.Forms.DialogResult.OK Then
            TextBox_WatermarkImagePath.Text = OpenFileDialog.FileName
        End If
        ' The path is stored and the mark re-rendered even after Cancel, so the watermark box
        ' follows the current path text.
        setup.SetKeyValuePair("TextBox_WatermarkImagePath", TextBox_WatermarkImagePath.Text)
        renderPreviewOfWatermarkImage()
    End Sub

    ''' <summary>
    ''' Refreshes the watermark preview box, which doMarking later uses as the mark. It does nothing
    ''' while setup is still loading, and a watermark image file that is not there leaves the box
    ''' as it is.
    ''' </summary>
    Public Sub renderPreviewOfWatermarkImage()
        If Not (setup.isInitialising) Then
            ' Image and text modes are tested separately; with neither option checked, the box
            ' keeps whatever it showed.
            If RadioButton_UseImage.Checked AndAlso My.Computer.FileSystem.FileExists(TextBox_WatermarkImagePath.Text) Then
                Dim bmImage As New Bitmap(TextBox_WatermarkImagePath.Text)
                PictureBox_WatermarkImage.Image = bmImage
            End If
            ' Text mode builds the mark only when three checks pass: a font is selected, the
            ' colour is "#" plus six hex digits, and the size is at least 1. The first failing
            ' check leaves showImage False and the box unchanged.
            If RadioButton_UseText.Checked Then
                Dim showImage As Boolean
                Dim strFont As String = ""
                Dim strColor As String
                strColor = TextBox_TextColor.Text.ToUpper

                showImage = True
                If showImage Then
                    If ComboBox_Font.SelectedIndex >= 0 Then
                        strFont = ComboBox_Font.SelectedItem.ToString
                    Else
                        showImage = False
                    End If
                End If

                If showImage Then
                    ' The pattern needs the leading "#" and exactly six hex digits. "#FF8000"
                    ' passes, but "FF8000" and "#F80" do not, even though HexToColor would accept
                    ' "FF8000".
                    Dim HTMLColor As New System.Text.RegularExpressions.Regex("^\#([a-fA-F0-9]{6})$")
                    If String.IsNullOrEmpty(strColor) Then
                        showImage = False
                    Else
                        showImage = HTMLColor.IsMatch(strColor)
                    End If
                End If

                If showImage Then
                    If NumericUpDown_TextSize.Value < 1 Then showImage = False
                    If NumericUpDown_TextSize.Value > Single.MaxValue Then showImage = False
                End If

                If showImage Then
                    Dim bmImage As Bitmap
                    ' The NumericUpDown value is a Decimal and fontSize is an Integer, so a
                    ' fractional size is rounded on the way in under the round-to-even rule; 12.5
                    ' becomes 12.
                    bmImage = genBitmapFromText(TextBox_WatermarkText.Text, strFont, strColor, NumericUpDown_TextSize.Value)
                    PictureBox_WatermarkImage.Image = bmImage
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renders the text in a bold font and the given colour onto a transparent bitmap sized to fit
    ''' it. The first 1x1 surface exists only to measure the string, because the final size is
    ''' unknown until then. The font is sized in pixels, so a size of 40 means an em height of 40
    ''' pixels whatever the screen's DPI.
    ''' </summary>
    Private Function genBitmapFromText(ByVal strWatermarkText As String, ByVal strFont As String, ByVal strColor As String, ByVal fontSize As Integer) As Bitmap
        'step 1: create a 1x1 , then check it's watermark size
        Dim bmImageWatermark As New Bitmap(1, 1)
        bmImageWatermark.SetResolution(72, 72)
        Dim iSizeX As Integer
        Dim iSizeY As Integer
        iSizeX = 0
        iSizeY = 0
        Dim objFont As New Font(strFont, fontSize, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim objGraphics As Drawing.Graphics
        objGraphics = Drawing.Graphics.FromImage(bmImageWatermark)
        objGraphics.PageUnit = System.Drawing.GraphicsUnit.Pixel

        ' MeasureString returns fractional sizes, and storing them in Integer rounds to whole
        ' pixels; 183.6 becomes 184.
        iSizeX = objGraphics.MeasureString(strWatermarkText, objFont).Width
        iSizeY = objGraphics.MeasureString(strWatermarkText, objFont).Height
        objGraphics.Dispose()

        ' Empty text measures 0x0, which no Bitmap can have, so each side is at least one pixel.
        Dim textSize = New Size(Math.Max(iSizeX, 1), Math.Max(iSizeY, 1))
        ' This constructor scales the 1x1 measuring bitmap up to the text size. Its content does
        ' not matter, because Clear below paints every pixel transparent.
        bmImageWatermark = New Bitmap(bmImageWatermark, textSize)
        objGraphics = Drawing.Graphics.FromImage(bmImageWatermark)
        objGraphics.PageUnit = System.Drawing.GraphicsUnit.Pixel

        ' Pixels not covered by a glyph stay fully transparent. DrawWatermark later turns them
        ' into faded white and may remove them as the key colour.
        objGraphics.Clear(Color.Transparent)
        objGraphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
        objGraphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' The string is drawn from the top-left corner. HexToColor gets the already checked
        ' "#RRGGBB" text, and its three-argument FromArgb always gives full opacity.
        objGraphics.DrawString(strWatermarkText, objFont, New SolidBrush(HexToColor(strColor)), 0, 0)
        objGraphics.Flush()
        objGraphics.Dispose()
        objFont.Dispose()

        genBitmapFromText = bmImageWatermark
    End Function

    ''' <summary>
    ''' Turns "#RRGGBB" or "RRGGBB" into an opaque colour; "#FF8000" gives R=255, G=128, B=0.
    ''' Fewer than six characters besides the "#" return black.
    ''' </summary>
    Function HexToColor(HexColor As String) As Color
        ' Each holder receives one two-digit base-16 value. Color.FromArgb takes them as Integers,
        ' so two valid hex digits always give 0 to 255.
        Dim rInteger, gInteger, bInteger As Double
        Dim result As Color

        Dim MyHex As String = HexColor

        ' The "#" is removed before the length check and the slicing, so the three Substring
        ' calls read positions 0, 2 and 4 of the bare digits.
        MyHex = MyHex.Replace("#", "")

        ' Characters after the sixth digit are ignored, so "#FF8000AA" is read as FF8000.
        If MyHex.Length < 6 Then
            Return Color.FromArgb(0, 0, 0)
        End If

        ' The "&H" prefix makes Val read the pair as hexadecimal; "80" gives 128.
        rInteger = Val("&H" & MyHex.Substring(0, 2))
        gInteger = Val("&H" & MyHex.Substring(2, 2))
        bInteger = Val("&H" & MyHex.Substring(4, 2))

        result = Color.FromArgb(rInteger, gInteger, bInteger)

        Return result
    End Function

    ''' <summary>
    ''' Marks the first listed file in memory for preview only; nothing is written to disk. Without
    ''' a mark in the watermark box there is nothing to preview.
    ''' </summary>
    Private Sub Button_WatermarkPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_WatermarkPreview.Click
        'if there are images selected preview watermark on top
        If filesToConvert IsNot Nothing AndAlso (filesToConvert.Count > 0) AndAlso PictureBox_WatermarkImage.Image IsNot Nothing Then
            'load image
            ProgressBar_Single.Value = 25
            ' Read through memory, so the file is not held open and a run may write over it.
            bmpImage = New Bitmap(New IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(filesToConvert(0))))
            ' doMarking works on bmpImage in place, so the preview shows the first file resized
            ' (when that option is on) and marked with the current settings.
            doMarking()
            PictureBox_Preview.Image = bmpImage
        End If
    End Sub

    ''' <summary>
    ''' Field initializers, including the settings object for "default.wmi" and the pattern list,
    ''' run before this body, so setup exists by the time InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub TextBox_SourcePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_SourcePath.TextChanged
        ' Saved on every keystroke, but the list is not rescanned here. A typed path takes effect
        ' only when a later action scans, such as the folder dialog, the subfolder box, Open or
        ' New.
        setup.SetKeyValuePair("TextBox_SourcePath", TextBox_SourcePath.Text)
    End Sub

    Private Sub WatermarkImage_MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Writes the settings each time the window closes, with no file name passed, so Exit and
        ' the close box both save.
        setup.SaveSetup()
    End Sub

    ''' <summary>
    ''' Refills the list with the name of every installed font family, clearing it first so repeated
    ''' loads from Open or New add no duplicates. LoadSetupInformation calls this just before it
    ''' selects the stored font, so that name must match a family name exactly.
    ''' </summary>
    Private Sub loadFontList()
        ComboBox_Font.Items.Clear()
        Dim strSampleText As String
        Dim fntSize As Font
        Dim fam() As FontFamily
        Dim ff As New FontFamily("Arial")

        fntSize = New Font(ff, 8, FontStyle.Regular, GraphicsUnit.Point)
        Dim rectf As New RectangleF(10, 10, 500, 500)
        Dim brush As New SolidBrush(Color.Black)

        strSampleText = ""

        Dim installedFontCollection As New System.Drawing.Text.InstalledFontCollection()

        ' Get the array of FontFamily objects.
        fam = installedFontCollection.Families
        ' Add the name of each installed font to the list.
        For Each family As FontFamily In fam
            ComboBox_Font.Items.Add(family.Name)
        Next
    End Sub

    Private Sub RadioButton_Overwrite_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Overwrite.CheckedChanged
        ' Overwrite and Skip are stored as two keys, but the run tests only Overwrite; any state
        ' other than Overwrite checked means existing outputs are skipped.
        setup.SetKeyValuePair("RadioButton_Overwrite", RadioButton_Overwrite.Checked)
    End Sub

    Private Sub RadioButton_Rename_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub RadioButton_Skip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_Skip.CheckedChanged
        setup.SetKeyValuePair("RadioButton_Skip", RadioButton_Skip.Checked)
    End Sub

    Private Sub TextBox_WatermarkText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_WatermarkText.TextChanged
        ' Each text-mode setting re-renders the watermark box before it is stored, so the box
        ' tracks every edit.
        renderPreviewOfWatermarkImage()
        setup.SetKeyValuePair("TextBox_WatermarkText", TextBox_WatermarkText.Text)
    End Sub

    Private Sub ComboBox_Font_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Font.SelectedIndexChanged
        renderPreviewOfWatermarkImage()
        setup.SetKeyValuePair("ComboBox_Font", ComboBox_Font.SelectedItem.ToString)
    End Sub

    Private Sub TextBox_TextColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_TextColor.TextChanged
        renderPreviewOfWatermarkImage()
        ' Stored upper-cased; the colour pattern in renderPreviewOfWatermarkImage accepts either
        ' case anyway.
        setup.SetKeyValuePair("TextBox_TextColor", TextBox_TextColor.Text.ToUpper)
    End Sub

    Private Sub RadioButton_UseText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_UseText.CheckedChanged
        renderPreviewOfWatermarkImage()
        setup.SetKeyValuePair("RadioButton_UseText", RadioButton_UseText.Checked)
    End Sub

    Private Sub NumericUpDown_TextSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_TextSize.ValueChanged
        renderPreviewOfWatermarkImage()
        ' Stored as the Decimal's text; LoadSetupInformation reads it back with CInt, which rounds
        ' any fraction.
        setup.SetKeyValuePair("NumericUpDown_TextSize", NumericUpDown_TextSize.Value.ToString)
    End Sub

    Private Sub NumericUpDown_WatermarkTransperancyPercent_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown_WatermarkTransperancyPercent.ValueChanged
        ' Only stored here; DrawWatermark reads the control itself for every image.
        setup.SetKeyValuePair("NumericUpDown_WatermarkTransperancyPercent", NumericUpDown_WatermarkTransperancyPercent.Value.ToString)
    End Sub

    Private Sub RadioButton_WatermarkTransperancy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_WatermarkTransperancy.CheckedChanged
        ' Chooses the key colour DrawWatermark removes: the mark's top-left pixel when this is
        ' checked, otherwise the colour typed in TextBox_WatermarkTransperancyColor.
        setup.SetKeyValuePair("RadioButton_WatermarkTransperancy", RadioButton_WatermarkTransperancy.Checked)
    End Sub

    Private Sub RadioButton_UserDefinedColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_UserDefinedColor.CheckedChanged
        setup.SetKeyValuePair("RadioButton_UserDefinedColor", RadioButton_UserDefinedColor.Checked)
    End Sub

    Private Sub TextBox_WatermarkTransperancyColor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_WatermarkTransperancyColor.TextChanged
        ' Not checked here; HexToColor turns text with fewer than six digits (after "#" is
        ' removed) into black, which then becomes the removed colour.
        setup.SetKeyValuePair("TextBox_WatermarkTransperancyColor", TextBox_WatermarkTransperancyColor.Text.ToUpper)
    End Sub

    Private Sub CheckBox_ResizeMaintainAspect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ResizeMaintainAspect.CheckedChanged
        setup.SetKeyValuePair("CheckBox_ResizeMaintainAspect", CheckBox_ResizeMaintainAspect.Checked)
    End Sub

    Private Sub RadioButton_UseImage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_UseImage.CheckedChanged
        setup.SetKeyValuePair("RadioButton_UseImage", RadioButton_UseImage.Checked)
        renderPreviewOfWatermarkImage()
    End Sub

    Private Sub CheckBox_ShowPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_ShowPreview.CheckedChanged
        setup.SetKeyValuePair("CheckBox_ShowPreview", CheckBox_ShowPreview.Checked)
    End Sub

    Private Sub WatermarkImage_MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'check for updates
        Updatecheck()

        ' The title gets the running version, the same string doUpdateCheckThreaded compares with
        ' the downloaded text.
        Me.Text = Me.Text & " " & My.Application.Info.Version.ToString()
        'load settings from setup file
        LoadSetupInformation()
        ' The flag is cleared only after every control has been filled, so the two calls below
        ' render and scan with the complete settings.
        setup.isInitialising = False
        'updating the preview and checking what files we have
        renderPreviewOfWatermarkImage()
        updateSourceImagesLocated()

    End Sub

    Private Sub MaskedTextBox_ResizeWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox_ResizeWidth.TextChanged
        ' Stored as typed; doMarking converts the control's own text with Convert.ToInt32 when
        ' resizing.
        setup.SetKeyValuePair("MaskedTextBox_ResizeWidth", MaskedTextBox_ResizeWidth.Text)
    End Sub

    Private Sub MaskedTextBox_ResizeHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox_ResizeHeight.TextChanged
        setup.SetKeyValuePair("MaskedTextBox_ResizeHeight", MaskedTextBox_ResizeHeight.Text)
    End Sub

    ''' <summary>
    ''' Fades a copy of the mark to one alpha, removes a key colour and draws it onto result_bm with
    ''' its top-left corner at (x, y). result_bm is ByRef because an indexed-format target is
    ''' swapped for a full-colour copy, and the caller's variable must then point to that copy.
    ''' watermark_bm is only read; doMarking disposes it afterwards.
    ''' </summary>
    Public Sub DrawWatermark(ByRef watermark_bm As Bitmap, _
                        ByRef result_bm As Bitmap, _
                        ByVal x As Integer, ByVal y As Integer)

        Dim alpha As Byte
        Dim from_pixel As Color
        Dim alpha_pixel As Color
        Dim i, j As Integer
        Dim result_graphics As Graphics
        Dim watermark_bm2 As Bitmap

        'get a value between 0 and 255 from the % input
        alpha = 255 - Int(NumericUpDown_WatermarkTransperancyPercent.Value * 2.55)

        ' The alpha above maps 0% to 255 and 100% to 0; for 30%, 30 × 2.55 is about 76.5, Int
        ' drops the fraction to 76, and the mark gets alpha 179. The copy uses the default 32-bit
        ' ARGB format, so that alpha survives per pixel.
        watermark_bm2 = New Bitmap(watermark_bm.Width, watermark_bm.Height)
        watermark_bm2.SetResolution(72, 72)
        ' Every pixel is copied with the same alpha and its own colour (a fully transparent one as
        ' Color.Transparent, white), so the whole mark fades evenly before the key colour is removed.
        For j = 0 To watermark_bm.Height - 1
            For i = 0 To watermark_bm.Width - 1
                'step 4: get color value and make it semi transparent
                from_pixel = watermark_bm.GetPixel(i, j)
                If from_pixel.A = 0 Then from_pixel = Color.Transparent
                If Not (from_pixel.R = 255) Then
                    from_pixel = from_pixel
                End If
                alpha_pixel = Color.FromArgb(alpha, from_pixel.R, from_pixel.G, from_pixel.B)
                watermark_bm2.SetPixel(i, j, alpha_pixel)
            Next i
        Next j

        ' The corner pixel is read from the faded copy, so it already carries the new alpha and
        ' matches every pixel that had the same colour in the source mark.
        If RadioButton_WatermarkTransperancy.Checked Then
            watermark_bm2.MakeTransparent(watermark_bm2.GetPixel(0, 0))
        Else
            watermark_bm2.MakeTransparent(HexToColor(TextBox_WatermarkTransperancyColor.Text))
        End If
        watermark_bm2.SetResolution(72, 72)
        ' Graphics.FromImage cannot draw on indexed formats such as GIF palettes, so such a target
        ' is first replaced by a non-indexed copy, which the ByRef parameter carries back to
        ' bmpImage.
        If (result_bm.PixelFormat And Imaging.PixelFormat.Indexed) <> 0 Then result_bm = New Bitmap(result_bm)
        result_graphics = Graphics.FromImage(result_bm)

        result_graphics.PageUnit = System.Drawing.GraphicsUnit.Pixel

        ' Any part of the mark outside the target, as with a mark larger than the image, is
        ' clipped.
        result_graphics.DrawImage(watermark_bm2, x, y)
        result_graphics.Dispose()
        watermark_bm2.Dispose()
    End Sub

    Private Sub RadioButton_UL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_UL.CheckedChanged
        setup.SetKeyValuePair("RadioButton_UL", RadioButton_UL.Checked)
    End Sub

    Private Sub RadioButton_UC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_UC.CheckedChanged
        setup.SetKeyValuePair("RadioButton_UC", RadioButton_UC.Checked)
    End Sub

    Private Sub RadioButton_UR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_UR.CheckedChanged
        setup.SetKeyValuePair("RadioButton_UR", RadioButton_UR.Checked)
    End Sub

    Private Sub RadioButton_CL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_CL.CheckedChanged
        setup.SetKeyValuePair("RadioButton_CL", RadioButton_CL.Checked)
    End Sub

    Private Sub RadioButton_CC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_CC.CheckedChanged
        setup.SetKeyValuePair("RadioButton_CC", RadioButton_CC.Checked)
    End Sub

    Private Sub RadioButton_CR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_CR.CheckedChanged
        setup.SetKeyValuePair("RadioButton_CR", RadioButton_CR.Checked)
    End Sub

    Private Sub RadioButton_LL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_LL.CheckedChanged
        setup.SetKeyValuePair("RadioButton_LL", RadioButton_LL.Checked)
    End Sub

    Private Sub RadioButton_LC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_LC.CheckedChanged
        setup.SetKeyValuePair("RadioButton_LC", RadioButton_LC.Checked)
    End Sub

    Private Sub RadioButton_LR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton_LR.CheckedChanged
        setup.SetKeyValuePair("RadioButton_LR", RadioButton_LR.Checked)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.ShowDialog()
    End Sub

    Private Sub Updatecheck()
        ' Uses a settings file of its own, apart from the watermark settings, and finds it
        ' relative to the working directory.
        Dim tmpSetup As New SetupClass("WatermarkImage.ini")
        Dim Result As MsgBoxResult
        tmpSetup.isInitialising = False
        ' The question is asked only while that file is missing; the answer goes into the
        ' settings, and SaveSetup is called below.
        If My.Computer.FileSystem.FileExists("WatermarkImage.ini") = False Then
            Result = MessageBox.Show("This software can check for new versions automatically." & ControlChars.NewLine & ControlChars.NewLine & "The software will connect to the internet to check (this feature can be disabled in the help->about menu.)" & ControlChars.NewLine & ControlChars.NewLine & "Would you like to enable this feature?", "Automatic update", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' MessageBox.Show returns a DialogResult, whose Yes shares the value 6 with
            ' MsgBoxResult.Yes, so this comparison holds.
            If (Result = MsgBoxResult.Yes) Then
                'user wants to do updates
                tmpSetup.SetKeyValuePair("CheckBoxUpdateCheck", True)
            Else
                tmpSetup.SetKeyValuePair("CheckBoxUpdateCheck", False)
            End If
        End If
        ' The check starts only when the stored answer reads back as "1", the form's reading of a
        ' stored True throughout.
        If (tmpSetup.GetKeyValue("CheckBoxUpdateCheck") = "1") Then
            theThread = New System.Threading.Thread(AddressOf doUpdateCheckThreaded)
            theThread.Start()
        End If
        tmpSetup.SaveSetup()
        tmpSetup = Nothing
    End Sub

    Private Sub newVersionAlert()
        Dim Result As MsgBoxResult
        ' Only Yes opens the download page in the default browser; No and Cancel just close the
        ' prompt.
        Result = MessageBox.Show("A new version of WatermarkImage is available, do you want to download it?", "New Version", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If (Result = MsgBoxResult.Yes) Then
            Process.Start("http://www.product-updates.example")
        End If
    End Sub

    ''' <summary>
    ''' Lets the worker thread run newVersionAlert on the window's own thread through Invoke.
    ''' </summary>
    Delegate Sub SetCallback()

    Public Sub doUpdateCheckThreaded()
        Dim WC As New System.Net.WebClient
        Dim NewVersion As String
        Try
            ' The text lands in the working directory and is read back whole. Any difference from
            ' the running version string, even a trailing line break, counts as a new version.
            WC.DownloadFile("http://www.product-updates.example/version.txt", "version.txt")
            NewVersion = My.Computer.FileSystem.ReadAllText("version.txt")
            If (NewVersion <> My.Application.Info.Version.ToString()) Then
                ' The message box must run on the window's thread, so the alert is marshalled
                ' there, and Invoke blocks this worker until the user answers.
                If (Me.InvokeRequired) Then
                    Dim d As New SetCallback(AddressOf newVersionAlert)
                    Me.Invoke(d)
                Else
                    newVersionAlert()
                End If
            End If
            ' The downloaded file is deleted only when every step before it succeeded. Every
            ' exception, network or file, is discarded, and the check simply ends.
            My.Computer.FileSystem.DeleteFile("version.txt")
        Catch ex As Exception
        End Try
    End Sub

    'actual code starts here

    Private Sub Button_RunCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RunCancel.Click
        ' Starts or cancels the batch. A run handles each listed file on the window's thread,
        ' calling DoEvents so the window repaints and this same button can cancel. Each file is
        ' loaded, marked by doMarking, optionally shown, and saved under the path
        ' filenamePathFromToTo gives.
        Dim iCount As Integer
        Dim strFilename As String
        Dim strCurFolder As String
        Dim showImage As Boolean
        Dim previousImage As Image
        If bRunning Then
            ' Only the flag is cleared here; the loop notices it before its next file and calls
            ' stopRun, so the file in progress is finished first.
            bRunning = False
            Button_RunCancel.Text = "Stopping"
        Else
            ' A run needs listed files, a destination and a mark in the watermark box.
            If filesToConvert Is Nothing OrElse TextBox_DestinationPath.Text = "" OrElse PictureBox_WatermarkImage.Image Is Nothing Then Exit Sub
            ' Settings controls are locked for the run, so doMarking sees the same options for
            ' every file; this button stays enabled for cancelling.
            startRun()
            Button_RunCancel.Text = "Stop"
            bRunning = True
            iCount = 0
            strCurFolder = ""
            ' The bar's maximum is the full count, skipped files included. With an empty list the
            ' loop body never runs, and stopRun resets the window at once.
            ProgressBar_Main.Maximum = filesToConvert.Count
            For Each strFilename In filesToConvert
                iCount = iCount + 1
                ProgressBar_Main.Value = iCount

                If Not (bRunning) Then
                    stopRun()
                    Exit Sub
                End If
                showImage = True

                ' Unless Overwrite is chosen, a file whose output path already exists is left
                ' alone, though it still advances the counters.
                If RadioButton_Overwrite.Checked = False Then
                    'need to test that the file doesn't already exist
                    If My.Computer.FileSystem.FileExists(filenamePathFromToTo(strFilename)) Then
                        showImage = False
                    End If
                End If

                If showImage Then

                    ' Holds the outgoing image until the new one has been marked and saved.
                    previousImage = bmpImage
                    ' Read through memory, so the file is not held open while it is written over.
                    bmpImage = New Bitmap(New IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(strFilename)))
                    ProgressBar_Single.Value = 25
                    System.Windows.Forms.Application.DoEvents()
                    doMarking()
                    If CheckBox_ShowPreview.Checked Then
                        PictureBox_Preview.Image = bmpImage
                    End If
                    ' The folder is created only when it differs from the previous file's, which
                    ' avoids repeat calls within one folder. CreateDirectory also builds missing
                    ' parents and accepts an existing folder.
                    If strCurFolder <> OnlyDir(filenamePathFromToTo(strFilename)) Then
                        strCurFolder = OnlyDir(filenamePathFromToTo(strFilename))
                        My.Computer.FileSystem.CreateDirectory(strCurFolder)
                    End If
                    ' Output is always JPEG data, whatever the source type, under the original
                    ' name and extension; "b.png" receives JPEG bytes.
                    bmpImage.Save(filenamePathFromToTo(strFilename), System.Drawing.Imaging.ImageFormat.Jpeg)
                    ' The previous file's image is freed once the preview box no longer shows it.
                    If previousImage IsNot Nothing AndAlso previousImage IsNot PictureBox_Preview.Image Then previousImage.Dispose()
                End If
                ' Skipped files count too, so the label always reaches the full total.
                Label_MainProgressStatus.Text = "(" & iCount & "/" & filesToConvert.Count & ")"
                System.Windows.Forms.Application.DoEvents()
            Next
            stopRun()
        End If
    End Sub

    ''' <summary>
    ''' Everything before the last directory separator: "D:\out\a\b.jpg" gives "D:\out\a". The
    ''' path must contain a separator, or Substring gets -1 and throws.
    ''' </summary>
    Private Function OnlyDir(ByVal PathWithFile As String) As String
        OnlyDir = PathWithFile.Substring(0, PathWithFile.LastIndexOf(IO.Path.DirectorySeparatorChar))
    End Function

    ''' <summary>
    ''' Maps a source file to its output path. With the structure kept, the part after the source
    ''' text is appended: source "C:\pics", file "C:\pics\trip\x.jpg" and destination "E:\marked"
    ''' give "E:\marked\trip\x.jpg". Otherwise only the name is kept, giving "E:\marked\x.jpg". It
    ''' reads the controls on each call, and a run calls it several times per file while they are
    ''' locked.
    ''' </summary>
    Private Function filenamePathFromToTo(ByVal filenameandpath As String) As String
        Dim endPath As String
        Dim endFilename As String
        Dim neededSlash As Boolean
        endPath = TextBox_DestinationPath.Text
        endFilename = ""
        If CheckBox_MaintainDirStructure.Checked Then
            ' The file path must begin with the source text exactly. A source typed as "C:\pics\"
            ' leaves "trip\x.jpg" with no leading separator, and the separator added below joins
            ' the parts.
            endFilename = filenameandpath.Substring(TextBox_SourcePath.Text.Length)
        Else
            ' The leading separator is kept, so only the file name lands directly in the
            ' destination folder.
            endFilename = filenameandpath.Substring(filenameandpath.LastIndexOf(IO.Path.DirectorySeparatorChar))
        End If
        neededSlash = True
        ' The destination text must not be empty, or Substring is called with -1 and throws.
        ' neededSlash stays True when the destination already ends in a separator, and then
        ' nothing is appended.
        If TextBox_DestinationPath.Text.Substring(TextBox_DestinationPath.Text.Length - 1, 1) <> IO.Path.DirectorySeparatorChar Then
            neededSlash = False
        End If
        If Not (neededSlash) Then endPath = endPath & IO.Path.DirectorySeparatorChar
        endPath = endPath & endFilename
        ' The suffix starts with a separator, so "D:\out" & "\" & "\a\b.jpg" first gives
        ' "D:\out\\a\b.jpg"; this collapses the pair.
        endPath = endPath.Replace(IO.Path.DirectorySeparatorChar & IO.Path.DirectorySeparatorChar, IO.Path.DirectorySeparatorChar)
        filenamePathFromToTo = endPath
    End Function

    ''' <summary>
    ''' Prepares bmpImage for saving: resizes it when the stored option is on, then copies the
    ''' watermark box's image, takes the position from the nine position buttons and draws the mark
    ''' through DrawWatermark. It needs bmpImage loaded and the watermark box filled, which both
    ''' callers check; the single progress bar steps through 50, 75 and 100.
    ''' </summary>
    Private Sub doMarking()
        Dim x As Integer
        Dim y As Integer
        Dim w, h As Integer
        Dim bmWatermark As Bitmap
        Dim memory As System.IO.MemoryStream

        ProgressBar_Single.Value = 50
        System.Windows.Forms.Application.DoEvents()

        'run through resize code
        If setup.GetKeyValue("CheckBox_ResizeImages") = "1" Then
            w = Convert.ToInt32(MaskedTextBox_ResizeWidth.Text)
            h = Convert.ToInt32(MaskedTextBox_ResizeHeight.Text)
            ' A zero or negative value in either field skips resizing altogether, which is what
            ' the "0" defaults rely on.
            If w > 0 AndAlso h > 0 Then
                'set image to resized size
                If setup.GetKeyValue("CheckBox_ResizeMaintainAspect") = "1" Then
                    ' Aspect mode fits the image inside the w by h box without enlarging it: the
                    ' larger shrink factor divides both sides. 4000x2000 into 1024x768 gives
                    ' factors 3.90625 and about 2.6, so the result is 1024x512. For 800x600 both
                    ' factors are below 1, large stays 1, and the image is redrawn at its own
                    ' size.
                    Dim large As Double = 1
                    Dim xfactor As Double = bmpImage.Width / w
                    Dim yfactor As Double = bmpImage.Height / h

                    If xfactor > 1 Or yfactor > 1 Then
                        'no scaling if the image is already small enough
                        If xfactor > yfactor Then
                            large = xfactor
                        Else
                            large = yfactor
                        End If
                    End If
                    w = bmpImage.Width / large
                    h = bmpImage.Height / large
                End If

                ' Without aspect mode the image is stretched to exactly w by h. The 24-bit format
                ' drops any alpha channel and is never indexed.
                Dim resizedBitmap As New System.Drawing.Bitmap(w, h, Drawing.Imaging.PixelFormat.Format24bppRgb)
                resizedBitmap.SetResolution(72, 72)
                Dim graphic As System.Drawing.Graphics
                graphic = Graphics.FromImage(resizedBitmap)
                graphic.PageUnit = GraphicsUnit.Pixel

                graphic.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                graphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                graphic.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                graphic.CompositingQuality = Drawing2D.CompositingQuality.HighQuality

                graphic.DrawImage(bmpImage, New Rectangle(0, 0, w, h), 0, 0, bmpImage.Width, bmpImage.Height, Drawing.GraphicsUnit.Pixel)
                graphic.Dispose()
                memory = New System.IO.MemoryStream
                resizedBitmap.Save(memory, Drawing.Imaging.ImageFormat.Jpeg)
                ' The source image is released and replaced, so bmpImage now refers to the resized
                ' copy.
                bmpImage.Dispose()
                bmpImage = resizedBitmap


                ' The preview box takes the resized image whether or not the show-preview box is
                ' checked.
                PictureBox_Preview.Image = bmpImage
                ProgressBar_Single.Value = 75
                System.Windows.Forms.Application.DoEvents()
            End If
        End If

        ' The mark is drawn from a copy, so fading and key-colour removal never alter the box's
        ' own picture; the copy is released after drawing.
        bmWatermark = New Bitmap(PictureBox_WatermarkImage.Image)
        bmWatermark.SetResolution(72, 72)
        'find the watermark position from the selected location
        x = 0
        y = 0
        ' Each position sets both coordinates. With no button checked the mark stays top-left, and
        ' if several were checked, the last one tested wins. Centred example: a 1024x512 image and
        ' a 200x50 mark give x = 412 and y = 231. A mark larger than the image gets negative
        ' offsets and is partly clipped.
        If RadioButton_UL.Checked Then
            x = 0
            y = 0
        End If
        If RadioButton_CL.Checked Then
            x = 0
            y = (bmpImage.Height - bmWatermark.Height) / 2
        End If
        If RadioButton_LL.Checked Then
            x = 0
            y = (bmpImage.Height - bmWatermark.Height)
        End If
        If RadioButton_UC.Checked Then
            x = (bmpImage.Width - bmWatermark.Width) / 2
            y = 0
        End If
        If RadioButton_CC.Checked Then
            x = (bmpImage.Width - bmWatermark.Width) / 2
            y = (bmpImage.Height - bmWatermark.Height) / 2
        End If
        If RadioButton_LC.Checked Then
            x = (bmpImage.Width - bmWatermark.Width) / 2
            y = (bmpImage.Height - bmWatermark.Height)
        End If
        If RadioButton_UR.Checked Then
            x = (bmpImage.Width - bmWatermark.Width)
            y = 0
        End If
        If RadioButton_CR.Checked Then
            x = (bmpImage.Width - bmWatermark.Width)
            y = (bmpImage.Height - bmWatermark.Height) / 2
        End If
        If RadioButton_LR.Checked Then
            x = (bmpImage.Width - bmWatermark.Width)
            y = (bmpImage.Height - bmWatermark.Height)
        End If
        ProgressBar_Single.Value = 100
        System.Windows.Forms.Application.DoEvents()

        ' bmpImage is passed ByRef and may come back as a different bitmap, so callers read it
        ' only after this returns.
        DrawWatermark(bmWatermark, bmpImage, x, y)
        bmWatermark.Dispose()
    End Sub

    Private Sub startRun()
        ' Every settings control and selection button is disabled so nothing changes mid-run;
        ' stopRun enables the same list again.
        TextBox_SourcePath.Enabled = False
        TextBox_DestinationPath.Enabled = False
        TextBox_WatermarkImagePath.Enabled = False
        CheckBox_SourceIncludeSubDir.Enabled = False
        CheckBox_MaintainDirStructure.Enabled = False
        RadioButton_Overwrite.Enabled = False
        RadioButton_Skip.Enabled = False
        CheckBox_ResizeImages.Enabled = False
        CheckBox_ResizeMaintainAspect.Enabled = False
        RadioButton_WatermarkTransperancy.Enabled = False
        RadioButton_UserDefinedColor.Enabled = False
        RadioButton_UseImage.Enabled = False
        RadioButton_UseText.Enabled = False
        CheckBox_ShowPreview.Enabled = False
        RadioButton_UL.Enabled = False
        RadioButton_CL.Enabled = False
        RadioButton_LL.Enabled = False
        RadioButton_UC.Enabled = False
        RadioButton_CC.Enabled = False
        RadioButton_LC.Enabled = False
        RadioButton_UR.Enabled = False
        RadioButton_CR.Enabled = False
        RadioButton_LR.Enabled = False

        MaskedTextBox_ResizeWidth.Enabled = False
        MaskedTextBox_ResizeHeight.Enabled = False
        TextBox_WatermarkTransperancyColor.Enabled = False
        TextBox_WatermarkText.Enabled = False
        TextBox_WatermarkImagePath.Enabled = False
        TextBox_TextColor.Enabled = False

        MaskedTextBox_ResizeWidth.Enabled = False
        MaskedTextBox_ResizeHeight.Enabled = False
        NumericUpDown_WatermarkTransperancyPercent.Enabled = False
        NumericUpDown_TextSize.Enabled = False
        ComboBox_Font.Enabled = False
        Button_DestinationDirSelect.Enabled = False
        Button_SourceDirSelect.Enabled = False
        Button_WatermarkPreview.Enabled = False
        Button_WatermarkImageSelect.Enabled = False
    End Sub

    Private Sub stopRun()
        ' The common end of both a finished and a cancelled run: the button text, both progress
        ' bars and the controls are reset.
        Button_RunCancel.Text = "Start"
        ProgressBar_Main.Value = 0
        ProgressBar_Single.Value = 0
        TextBox_SourcePath.Enabled = True
        TextBox_DestinationPath.Enabled = True
        TextBox_WatermarkImagePath.Enabled = True
        CheckBox_SourceIncludeSubDir.Enabled = True
        CheckBox_MaintainDirStructure.Enabled = True
        RadioButton_Overwrite.Enabled = True
        RadioButton_Skip.Enabled = True
        CheckBox_ResizeImages.Enabled = True
        CheckBox_ResizeMaintainAspect.Enabled = True
        RadioButton_WatermarkTransperancy.Enabled = True
        RadioButton_UserDefinedColor.Enabled = True
        RadioButton_UseImage.Enabled = True
        RadioButton_UseText.Enabled = True
        CheckBox_ShowPreview.Enabled = True
        RadioButton_UL.Enabled = True
        RadioButton_CL.Enabled = True
        RadioButton_LL.Enabled = True
        RadioButton_UC.Enabled = True
        RadioButton_CC.Enabled = True
        RadioButton_LC.Enabled = True
        RadioButton_UR.Enabled = True
        RadioButton_CR.Enabled = True
        RadioButton_LR.Enabled = True

        MaskedTextBox_ResizeWidth.Enabled = True
        MaskedTextBox_ResizeHeight.Enabled = True
        TextBox_WatermarkTransperancyColor.Enabled = True
        TextBox_WatermarkText.Enabled = True
        TextBox_WatermarkImagePath.Enabled = True
        TextBox_TextColor.Enabled = True

        MaskedTextBox_ResizeWidth.Enabled = True
        MaskedTextBox_ResizeHeight.Enabled = True
        NumericUpDown_WatermarkTransperancyPercent.Enabled = True
        NumericUpDown_TextSize.Enabled = True
        ComboBox_Font.Enabled = True
        Button_DestinationDirSelect.Enabled = True
        Button_SourceDirSelect.Enabled = True
        Button_WatermarkPreview.Enabled = True
        Button_WatermarkImageSelect.Enabled = True

        ' Cleared here too, so a run that finishes without a cancel leaves the flag the same way a
        ' cancelled one does.
        bRunning = False
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        'do a file save dialog, then run setup.save(<<filename>>)
        Dim result As DialogResult
        ' Setup files use the .wmi extension, and the dialog starts in the program's own folder.
        SaveFileDialog.Filter = "Setup file|*.wmi"
        SaveFileDialog.InitialDirectory = System.AppDomain.CurrentDomain.BaseDirectory
        result = SaveFileDialog.ShowDialog()
        ' Nothing is saved on Cancel or an empty name; otherwise the current settings are written
        ' to the chosen file.
        If result = Windows.Forms.DialogResult.OK AndAlso SaveFileDialog.FileName <> "" Then
            'save the setup file to this name
            setup.SaveSetup(SaveFileDialog.FileName)
        End If
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Close raises FormClosing, so exiting this way saves the settings too.
        Me.Close()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        'save the current setup to its own file
        setup.SaveSetup()
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim DialogResult As DialogResult
        'use open file dialog code, then run setup.open(<<filename>>)
        OpenFileDialog.Filter = "Setup file|*.wmi"
        OpenFileDialog.InitialDirectory = System.AppDomain.CurrentDomain.BaseDirectory
        DialogResult = OpenFileDialog.ShowDialog()
        If DialogResult = Windows.Forms.DialogResult.OK AndAlso OpenFileDialog.FileName <> "" Then
            ' The flag is set while the controls are refilled, so their handlers neither render
            ' nor scan, then cleared so the two calls below do both once with the loaded values.
            setup.LoadSetup(OpenFileDialog.FileName)
            setup.isInitialising = True
            LoadSetupInformation()
            setup.isInitialising = False
            renderPreviewOfWatermarkImage()
            updateSourceImagesLocated()
        End If
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        'create a new setup and run code, with no args this should get defaults
        setup = New SetupClass
        ' The new object gets no file name. Its flag is cleared before the controls are filled, so
        ' handlers that fire during filling already render, and only the scan is repeated
        ' afterwards.
        setup.isInitialising = False
        LoadSetupInformation()
        updateSourceImagesLocated()
    End Sub


    ''' <summary>
    ''' Copies each stored key into the control of the same name. Each assignment that changes a
    ''' control fires its handler, which stores the value again; check boxes and radio buttons are
    ''' checked only for a stored "1".
    ''' </summary>
    Private Sub LoadSetupInformation()
        TextBox_SourcePath.Text = setup.GetKeyValue("TextBox_SourcePath")
        TextBox_DestinationPath.Text = setup.GetKeyValue("TextBox_DestinationPath")
        TextBox_WatermarkImagePath.Text = setup.GetKeyValue("TextBox_WatermarkImagePath")

        If setup.GetKeyValue("CheckBox_SourceIncludeSubDir") = "1" Then
            CheckBox_SourceIncludeSubDir.Checked = True
        Else
            CheckBox_SourceIncludeSubDir.Checked = False
        End If

        If setup.GetKeyValue("CheckBox_MaintainDirStructure") = "1" Then
            CheckBox_MaintainDirStructure.Checked = True
        Else
            CheckBox_MaintainDirStructure.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_Overwrite") = "1" Then
            RadioButton_Overwrite.Checked = True
        Else
            RadioButton_Overwrite.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_Skip") = "1" Then
            RadioButton_Skip.Checked = True
        Else
            RadioButton_Skip.Checked = False
        End If

        If setup.GetKeyValue("CheckBox_ResizeImages") = "1" Then
            CheckBox_ResizeImages.Checked = True
        Else
            CheckBox_ResizeImages.Checked = False
        End If

        If setup.GetKeyValue("CheckBox_ResizeMaintainAspect") = "1" Then
            CheckBox_ResizeMaintainAspect.Checked = True
        Else
            CheckBox_ResizeMaintainAspect.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_WatermarkTransperancy") = "1" Then
            RadioButton_WatermarkTransperancy.Checked = True
        Else
            RadioButton_WatermarkTransperancy.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_UserDefinedColor") = "1" Then
            RadioButton_UserDefinedColor.Checked = True
        Else
            RadioButton_UserDefinedColor.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_UseImage") = "1" Then
            RadioButton_UseImage.Checked = True
        Else
            RadioButton_UseImage.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_UseText") = "1" Then
            RadioButton_UseText.Checked = True
        Else
            RadioButton_UseText.Checked = False
        End If

        If setup.GetKeyValue("CheckBox_ShowPreview") = "1" Then
            CheckBox_ShowPreview.Checked = True
        Else
            CheckBox_ShowPreview.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_UL") = "1" Then
            RadioButton_UL.Checked = True
        Else
            RadioButton_UL.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_CL") = "1" Then
            RadioButton_CL.Checked = True
        Else
            RadioButton_CL.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_LL") = "1" Then
            RadioButton_LL.Checked = True
        Else
            RadioButton_LL.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_UC") = "1" Then
            RadioButton_UC.Checked = True
        Else
            RadioButton_UC.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_CC") = "1" Then
            RadioButton_CC.Checked = True
        Else
            RadioButton_CC.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_LC") = "1" Then
            RadioButton_LC.Checked = True
        Else
            RadioButton_LC.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_UR") = "1" Then
            RadioButton_UR.Checked = True
        Else
            RadioButton_UR.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_CR") = "1" Then
            RadioButton_CR.Checked = True
        Else
            RadioButton_CR.Checked = False
        End If

        If setup.GetKeyValue("RadioButton_LR") = "1" Then
            RadioButton_LR.Checked = True
        Else
            RadioButton_LR.Checked = False
        End If

        MaskedTextBox_ResizeWidth.Text = setup.GetKeyValue("MaskedTextBox_ResizeWidth")
        MaskedTextBox_ResizeHeight.Text = setup.GetKeyValue("MaskedTextBox_ResizeHeight")

        TextBox_WatermarkTransperancyColor.Text = setup.GetKeyValue("TextBox_WatermarkTransperancyColor")
        TextBox_WatermarkText.Text = setup.GetKeyValue("TextBox_WatermarkText")
        TextBox_WatermarkImagePath.Text = setup.GetKeyValue("TextBox_WatermarkImagePath")
        TextBox_TextColor.Text = setup.GetKeyValue("TextBox_TextColor")

        ' Missing sizes fall back to 1024 by 768 after the stored values are applied.
        If (MaskedTextBox_ResizeWidth.Text = "") Then MaskedTextBox_ResizeWidth.Text = "1024"
        If (MaskedTextBox_ResizeHeight.Text = "") Then MaskedTextBox_ResizeHeight.Text = "768"

        ' Numeric values are applied only when stored. CInt converts the text, and a value outside
        ' the control's Minimum to Maximum range makes NumericUpDown throw.
        If setup.GetKeyValue("NumericUpDown_WatermarkTransperancyPercent") <> "" Then _
            NumericUpDown_WatermarkTransperancyPercent.Value = CInt(setup.GetKeyValue("NumericUpDown_WatermarkTransperancyPercent"))
        If setup.GetKeyValue("NumericUpDown_TextSize") <> "" Then _
            NumericUpDown_TextSize.Value = CInt(setup.GetKeyValue("NumericUpDown_TextSize"))

        loadFontList()
        ' The stored name selects one of the family names just added; when the selection changes,
        ' ComboBox_Font_SelectedIndexChanged renders the preview unless settings are loading.
        ComboBox_Font.SelectedItem = setup.GetKeyValue("ComboBox_Font")
    End Sub


End Class
