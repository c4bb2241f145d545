<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs in a fresh temporary working directory, where the forms keep default.wmi and
''' WatermarkImage.ini. The ini is written first so that no first-run question blocks the test.
''' </summary>
Public MustInherit Class WorkingDirectory
    Implements IDisposable

    Private ReadOnly previous As String = Directory.GetCurrentDirectory()
    Protected ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Protected Sub New()
        Directory.CreateDirectory(Dir)
        Directory.SetCurrentDirectory(Dir)
        File.WriteAllText("WatermarkImage.ini", "<WatermarkImage><CheckBoxUpdateCheck>0</CheckBoxUpdateCheck></WatermarkImage>")
    End Sub

    ''' <summary>Writes a solid-colour image of the given size (a .gif as GIF, else PNG) and returns its path.</summary>
    Protected Function MakeImage(relativePath As String, width As Integer, height As Integer, colour As Color) As String
        Dim fullPath As String = Path.Combine(Dir, relativePath)
        Directory.CreateDirectory(Path.GetDirectoryName(fullPath))
        Using bm As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(bm)
                g.Clear(colour)
            End Using
            bm.Save(fullPath, If(fullPath.EndsWith(".gif"), Imaging.ImageFormat.Gif, Imaging.ImageFormat.Png))
        End Using
        Return fullPath
    End Function

    ''' <summary>Makes the main form as the program does and shows it, so its Load runs.</summary>
    Protected Function OpenMainForm() As WatermarkImage_MainForm
        Dim form As New WatermarkImage_MainForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>An image watermark: a solid red 10x10 square, with a key colour that it does not hold.</summary>
    Protected Sub UseRedImageMark(form As WatermarkImage_MainForm)
        form.RadioButton_UserDefinedColor.Checked = True
        form.TextBox_WatermarkTransperancyColor.Text = "#00FF00"
        form.TextBox_WatermarkImagePath.Text = MakeImage("mark.png", 10, 10, Color.Red)
        form.RadioButton_UseImage.Checked = True
    End Sub

    ''' <summary>
    ''' Acts on the next modal window (a dialog or message box) as a user does when it has this
    ''' title, and closes it when it has another, so the test fails instead of waiting. The timer
    ''' ticks inside that window's own message loop.
    ''' </summary>
    Protected Sub Answer(title As String, act As Action(Of Form))
        Dim t As New Timer() With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim window As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               If window.Modal Then
                                   t.Stop()
                                   If window.Text = title Then act(window) Else window.Close()
                               End If
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Presses the button with this text in a window.</summary>
    Protected Shared Sub Press(window As Form, buttonText As String)
        window.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = buttonText).PerformClick()
    End Sub

    ''' <summary>Types the full file name into a file dialog's name box and presses its Open or Save button.</summary>
    Protected Sub AnswerFileDialog(title As String, fileName As String)
        Answer(title, Sub(dialog)
                          dialog.Controls.OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = fileName
                          Press(dialog, If(title = "Save As", "Save", "Open"))
                      End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(previous)
        Try
            Directory.Delete(Dir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
