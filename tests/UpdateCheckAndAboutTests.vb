''' <summary>Job 1's first-run question, the update check (job 10) and the About box (job 11).</summary>
Public Class UpdateCheckAndAboutTests
    Inherits WorkingDirectory

    ''' <summary>
    ''' The running assembly's version; serving it means the check finds nothing different.
    ''' </summary>
    Private Shared ReadOnly OwnVersion As String = GetType(WatermarkImage_MainForm).Assembly.GetName().Version.ToString()

    ''' <summary>
    ''' Listens on 127.0.0.1, made the program's proxy, and answers one request with this version.
    ''' The task gives the request line that arrived.
    ''' </summary>
    Private Shared Function ServeVersionOnce(version As String) As Task(Of String)
        ' Port 0 lets the system pick a free port, read back from LocalEndpoint to point the
        ' default proxy at it, so requests using that proxy reach this listener.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        Return Task.Run(Function()
                            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                                Dim reader As New StreamReader(stream)
                                ' Through a proxy the request line holds the full target, which
                                ' the caller compares; the headers are then read up to the blank
                                ' line before replying.
                                Dim requestLine = reader.ReadLine()
                                Do While reader.ReadLine() <> ""
                                Loop
                                ' An HTTP/1.0 reply whose Content-Length equals the version's
                                ' ASCII length lets the client read the whole body; the listener
                                ' stops after this one answer.
                                Dim reply = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & version.Length & vbCrLf & vbCrLf & version)
                                stream.Write(reply, 0, reply.Length)
                                listener.Stop()
                                Return requestLine
                            End Using
                        End Function)
    End Function

    ''' <summary>Keeps the window responsive until the update check's thread has ended.</summary>
    Private Shared Sub WaitForUpdateCheck(form As WatermarkImage_MainForm)
        ' Reads the private theThread field by reflection; the 20 ms Join and DoEvents keep
        ' messages flowing, so the Answer timer can still reach a question the check raises.
        Dim check = CType(GetType(WatermarkImage_MainForm).GetField("theThread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), Threading.Thread)
        Do While Not check.Join(20)
            Application.DoEvents()
        Loop
    End Sub

    <Fact>
    Public Sub FirstRunAsksWhetherToCheckForUpdatesAndStoresTheAnswer()
        ' Without the ini the form asks on its first run, and answering No stores 0.
        File.Delete("WatermarkImage.ini")
        Answer("Automatic update", Sub(question) Press(question, "No"))
        OpenMainForm().Close()
        Assert.Contains("<CheckBoxUpdateCheck>0</CheckBoxUpdateCheck>", File.ReadAllText("WatermarkImage.ini"))
    End Sub

    <Fact>
    Public Sub UpdateCheckAsksOnlyWhenTheServedVersionDiffers()
        ' With checking on, Answer records whether the New Version question appears at all.
        File.WriteAllText("WatermarkImage.ini", "<WatermarkImage><CheckBoxUpdateCheck>1</CheckBoxUpdateCheck></WatermarkImage>")
        Dim asked As Boolean = False
        Answer("New Version", Sub(question)
                                  asked = True
                                  Press(question, "No")
                              End Sub)

        Dim request = ServeVersionOnce(OwnVersion)
        Dim form = OpenMainForm()
        Assert.True(request.Wait(10000))
        Assert.Equal("GET http://www.product-updates.example/version.txt HTTP/1.1", request.Result)
        WaitForUpdateCheck(form)
        Assert.False(asked)
        ' The check leaves no version.txt behind in the working directory.
        Assert.False(File.Exists("version.txt"))
        form.Close()

        ' A different version served makes the form ask, and the answer is No.
        request = ServeVersionOnce("9.9.9.9")
        form = OpenMainForm()
        WaitForUpdateCheck(form)
        Assert.True(asked)
        Assert.False(File.Exists("version.txt"))
        form.Close()
    End Sub

    <Fact>
    Public Sub AboutShowsTheAssemblyAndStoresTheUpdateChoiceOnOk()
        File.WriteAllText("WatermarkImage.ini", "<WatermarkImage><CheckBoxUpdateCheck>1</CheckBoxUpdateCheck></WatermarkImage>")
        ' The form is never shown, so its Load and the update check do not run.
        Dim form As New WatermarkImage_MainForm()
        Dim shownChecked As Boolean
        Dim version As String = ""
        ' The modal About box is inspected, its update box unchecked, and OK must then store 0 in
        ' the ini.
        Answer("About WatermarkImage", Sub(about)
                                           Dim box = CType(about, AboutBox)
                                           shownChecked = box.CheckBoxUpdateCheck.Checked
                                           version = box.LabelVersion.Text
                                           box.CheckBoxUpdateCheck.Checked = False
                                           box.OKButton.PerformClick()
                                       End Sub)
        form.AboutToolStripMenuItem.PerformClick()
        Assert.True(shownChecked)
        Assert.Equal("Version " & OwnVersion, version)
        Assert.Contains("<CheckBoxUpdateCheck>0</CheckBoxUpdateCheck>", File.ReadAllText("WatermarkImage.ini"))
        form.Dispose()
    End Sub
End Class
