''' <summary>
''' The tests' video site: the stand-in in stubs/, started once on a folder made here, with
''' WebRequest's proxy pointed at it as http_proxy points the program at it.
''' </summary>
Module Site

    Public ReadOnly Log As New StringWriter()
    Public ReadOnly Folder As String = Start()

    ''' <summary>Video 5_7: a title, a 2x3 thumbnail, and only the 240 and 480 variants.</summary>
    Private Function Start() As String
        Dim root = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Dim video = Directory.CreateDirectory(Path.Combine(root, "5_7")).FullName
        File.WriteAllText(Path.Combine(video, "title.txt"), "My Clip! 2")
        Using thumb As New Bitmap(2, 3)
            thumb.Save(Path.Combine(video, "thumb.png"), Imaging.ImageFormat.Png)
        End Using
        ' 5.5 MB, which the form rounds to 6 Mb.
        File.WriteAllBytes(Path.Combine(video, "240.mp4"), Enumerable.Range(0, 5767168).Select(Function(i) CByte(i Mod 251)).ToArray())
        File.WriteAllBytes(Path.Combine(video, "480.mp4"), Enumerable.Range(0, 1000).Select(Function(i) CByte(i Mod 7)).ToArray())
        Console.SetOut(TextWriter.Synchronized(Log))
        Dim listener = VideoSite.Start(0, root)
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        Return video
    End Function

    ''' <summary>Pumps the form's messages until done is true or the seconds run out.</summary>
    Public Sub Pump(done As Func(Of Boolean), seconds As Integer)
        Dim deadline = DateTime.Now.AddSeconds(seconds)
        Do Until done() OrElse DateTime.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Runs action while a timer answers each modal form it opens; returns those forms.</summary>
    Public Function Modals(action As Action, answer As Action(Of Form)) As List(Of Form)
        Dim shown As New List(Of Form)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each modal In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not shown.Contains(f)).ToList()
                                           shown.Add(modal)
                                           answer(modal)
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return shown
    End Function

    ''' <summary>The text of a MsgBox, which Mono's WinForms draws rather than showing in a control.</summary>
    Public Function MessageText(box As Form) As String
        Return box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
    End Function

    ''' <summary>Answers the form's save dialog with fileName and Save.</summary>
    Public Sub Save(dialog As SaveFileDialog, fileName As String)
        Dim part = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
        CType(part("fileNameComboBox"), ComboBox).Text = fileName
        CType(part("openSaveButton"), Button).PerformClick()
    End Sub

End Module
