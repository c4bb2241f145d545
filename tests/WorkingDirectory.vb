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

    ''' <summary>Writes a solid-colour image of the given size and returns its path.</summary>
    Protected Function MakeImage(relativePath As String, width As Integer, height As Integer, colour As Color) As String
        Dim fullPath As String = Path.Combine(Dir, relativePath)
        Directory.CreateDirectory(Path.GetDirectoryName(fullPath))
        Using bm As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(bm)
                g.Clear(colour)
            End Using
            bm.Save(fullPath, Imaging.ImageFormat.Png)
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

    ''' <summary>
    ''' Answers the next file dialog as a user does: types the full file name into its name box and
    ''' presses Open or Save. The timer ticks inside the dialog's own message loop.
    ''' </summary>
    Protected Sub AnswerFileDialog(fileName As String)
        Dim t As New Timer() With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               Dim controls = dialog.Controls.Cast(Of Control)()
                               controls.OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox)).Text = fileName
                               controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                           End Sub
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(previous)
        Try
            Directory.Delete(Dir, True)
        Catch ex As IOException
        End Try
    End Sub
End Class
