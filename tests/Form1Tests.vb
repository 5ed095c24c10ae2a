''' <summary>Each of Form1's jobs, through the form against the video site's stand-in.</summary>
Public Class Form1Tests

    Private Const Storage As String = "http://storage.example/u5/videos/7."

    <Fact>
    Public Sub ShowsBannerAndIconFromResources()
        ' The program's main form is My.Forms' default instance, which OnCreateMainForm takes.
        Using form = WindowsApplication1.My.MyProject.Forms.Form1
            form.Show()
            ' DoEvents lets the freshly shown form handle its pending load and paint messages
            ' before its images are checked.
            Application.DoEvents()
            Assert.Equal(New Size(318, 142), form.PictureBox1.BackgroundImage.Size)
            Assert.Equal(New Size(16, 16), form.Icon.Size)
        End Using
    End Sub

    <Fact>
    Public Sub AboutMenuItemShowsTitleAndVersion()
        Using form As New Form1()
            form.Show()
            form.AboutToolStripMenuItem.PerformClick()
            ' PerformClick has to return with the about box open, or this line is never reached,
            ' and Single fails if no about box or more than one is open.
            Dim about = Application.OpenForms.OfType(Of AboutBox1)().Single()
            Dim program = GetType(Form1).Assembly
            ' The expected values come from the assembly's title attribute and version, which
            ' My.Application.Info also reports.
            Assert.Equal(program.GetCustomAttribute(Of AssemblyTitleAttribute)().Title, about.LabelProductName.Text)
            Assert.Equal("Version " & program.GetName().Version.ToString(), about.LabelVersion.Text)
            about.Close()
        End Using
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub GetLinksListsThePresentVariants(throughPage As Boolean)
        Dim page = "http://vk.com/video5_7"
        ' The page is fetched through the proxy that Site points WebRequest at, and its iframe src
        ' is taken as the player link.
        Dim player = Regex.Match(New WebClient().DownloadString(page), "src=""([^""]+)""").Groups(1).Value
        Assert.Contains("&amp;", player)
        Using form As New Form1()
            form.Show()
            form.TextBox1.Text = If(throughPage, page, player)
            form.Button1.PerformClick()
            ' Folder 5_7 holds only 240.mp4 and 480.mp4, so only those two rows are expected, in
            ' that order.
            Assert.Equal({"240 Px Download", "480 Px Download"}, form.ListBox1.Items.Cast(Of String)())
            Assert.Equal({Storage & "240.mp4", Storage & "480.mp4"}, form.llist.Cast(Of String)())
            ' title.txt holds "My Clip! 2", but the label is expected to read only "My Clip".
            Assert.Equal("My Clip", form.Label3.Text)
            ' A 2x3 image is the thumbnail Site wrote, so the picture must have been loaded from
            ' the player page's thumb link.
            Assert.Equal(New Size(2, 3), form.PictureBox2.BackgroundImage.Size)
        End Using
    End Sub

    <Fact>
    Public Sub GetLinksRefusesALinkWithoutHttp()
        Using form As New Form1()
            form.Show()
            Dim requests = Site.Log.ToString().Length
            form.TextBox1.Text = "vk.com/video5_7"
            Dim shown = Modals(Sub() form.Button1.PerformClick(), Sub(box) box.Close())
            Assert.Equal("Link must start with http://", MessageText(shown.Single()))
            Assert.Empty(form.ListBox1.Items)
            Assert.Equal(requests, Site.Log.ToString().Length)
        End Using
    End Sub

    <Fact>
    Public Sub GetLinksListsNoRowsForAVideoTheSiteLacks()
        Using form As New Form1()
            form.Show()
            ' The player page of a video the site lacks can't be had: no uid, vtag or host to build rows from.
            form.TextBox1.Text = "http://vk.com/video_ext.php?oid=5&amp;id=9&amp;hash=0"
            Modals(Sub() form.Button1.PerformClick(), Sub(box) box.Close())
            Assert.Empty(form.ListBox1.Items)
            Assert.Empty(form.llist)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadsTheChosenRowsOneAfterAnother()
        Dim target = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Using form As New Form1()
            form.Show()
            form.TextBox1.Text = "http://vk.com/video5_7"
            form.Button1.PerformClick()
            For Each row In {0, 1}
                Dim expected = File.ReadAllBytes(Path.Combine(Site.Folder, {"240.mp4", "480.mp4"}(row)))
                Dim saved = Path.Combine(target, row & ".mp4")
                form.ListBox1.SelectedIndex = row
                ' The bar is reset so that Pump's check for 100 can only pass once this row's
                ' download has finished.
                form.ProgressBar1.Value = 0
                Modals(Sub() form.İndirToolStripMenuItem.PerformClick(), Sub(dialog) Save(form.sd, saved))
                If row = 0 Then
                    ' A second Download while this one runs is refused, and this one goes on.
                    Dim refused = Modals(Sub() form.İndirToolStripMenuItem.PerformClick(), Sub(box) box.Close())
                    Assert.Equal("Wait for the running download to finish", MessageText(refused.Single()))
                End If
                ' The test waits up to 30 seconds until the progress bar reads 100 and the saved
                ' file has reached full length.
                Pump(Function() form.ProgressBar1.Value = 100 AndAlso New FileInfo(saved).Length = expected.Length, 30)
                ' 240.mp4 holds 5,767,168 bytes, which is 5.5 MiB and is expected to show as "6
                ' Mb"; 480.mp4 holds 1,000 bytes, which is expected to show as "0 Mb".
                Assert.Equal({"6 Mb", "0 Mb"}(row), form.Label4.Text)
                Assert.Equal(100, form.ProgressBar1.Value)
                Assert.Equal(expected.Length, New FileInfo(saved).Length)
                Assert.Equal(expected, File.ReadAllBytes(saved))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub DownloadWithoutARowOrFileShowsWhy()
        Dim file480 = Path.Combine(Site.Folder, "480.mp4")
        Using form As New Form1()
            form.Show()
            form.TextBox1.Text = "http://vk.com/video5_7"
            form.Button1.PerformClick()
            Dim shown = Modals(Sub() form.İndirToolStripMenuItem.PerformClick(), Sub(box) box.Close())
            Assert.Equal("Choose a video first", MessageText(shown.Single()))

            ' The site no longer has the listed 480 variant: its error is shown.
            form.ListBox1.SelectedIndex = 1
            File.Move(file480, file480 & ".gone")
            Try
                Dim answered = 0
                shown = Modals(Sub() form.İndirToolStripMenuItem.PerformClick(),
                               Sub(modal)
                                   answered += 1
                                   ' The first modal is the save dialog, which is answered with a
                                   ' fresh temp path; any later modal, such as the error box, is
                                   ' closed.
                                   If answered = 1 Then Save(form.sd, Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())) Else modal.Close()
                               End Sub)
                Assert.Contains("(404)", MessageText(shown.Last()))
            Finally
                ' The file is restored even if the test fails, because every test shares the one
                ' site that is started once.
                File.Move(file480 & ".gone", file480)
            End Try
        End Using
    End Sub

End Class
