' Fetches a video page or an embedded player page, pulls the video's host, uid, vtag, title and
' thumbnail parameters out of the player source, and offers those 240, 360, 480 and 720 MP4
' addresses that answer a request as download choices. Button1_Click puts the player source into
' RichTextBox1, and linkgetir parses that text, so the source must be stored before linkgetir
' runs. linkgetir fills llist and ListBox1 in the same order, which lets the download menu map a
' selected row to its address. The single WC client downloads the file asynchronously and reports
' progress through its event handler.
Imports System.Net
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Globalization

Public Class Form1




    ''' <summary>
    ''' 1-based Collection of reachable video addresses, kept in step with the ListBox1 rows and
    ''' cleared on each new lookup.
    ''' </summary>
    Public llist As New Collection
    ''' <summary>
    ''' File name suggested when saving, set by linkgetir from the title or to "vkvideo".
    ''' </summary>
    Public vidname As String
    ''' <summary>
    ''' One shared client for file downloads; WithEvents routes its progress to
    ''' WC_DownloadProgressChanged, and its IsBusy flag blocks a second download while one runs.
    ''' </summary>
    WithEvents WC As New WebClient

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If Not TextBox1.Text.Contains("http://") Then
            MsgBox("Link must start with http://")
        Else
            ' From here on a failing statement is skipped and execution continues with the next
            ' one, so a failed fetch or match does not stop the handler.
            On Error Resume Next
            llist.Clear()
            ListBox1.Items.Clear()
            Me.UseWaitCursor = True
            ProgressBar1.Value = 0
            Label2.Text = ""

            ' When the input is itself the embedded player address, it is fetched directly and the
            ' page search below is skipped.
            If TextBox1.Text.Contains("http://vk.com/video_ext.php?") Then

                ' Captures the text between the first "&" and ";" and removes it with its ";",
                ' so "a=1&amp;b=2" becomes "a=1&b=2".
                Dim entities As MatchCollection = Regex.Matches(TextBox1.Text, "&(.+?);", RegexOptions.Singleline)
                Dim playerLink As String = TextBox1.Text.Replace(entities.Item(0).Groups(1).ToString & ";", "")

                ' With no entity found, the unmodified input is fetched instead.
                If entities.Count > 0 Then
                Else
                    playerLink = TextBox1.Text

                End If

                Dim src As String = New WebClient().DownloadString(playerLink)
                If src Is Nothing Then MsgBox(Err.Description, MsgBoxStyle.Critical)
                ' linkgetir parses RichTextBox1, so the source has to be stored here before the
                ' call.
                RichTextBox1.Text = src
                linkgetir()

                Me.UseWaitCursor = False
                Exit Sub
            End If
            Dim pageSource As String = New WebClient().DownloadString(TextBox1.Text)
            If pageSource Is Nothing Then MsgBox(Err.Description, MsgBoxStyle.Critical)
            RichTextBox1.Text = pageSource


            ' Splitting on double quotes makes each quoted attribute value, such as a frame
            ' source, its own piece.
            Dim pieces = RichTextBox1.Text.Split(""""c)


            For Each piece As String In pieces

                ' Only the first piece containing the player address is used, because Exit Sub
                ' below ends the loop once it is handled; if no piece matches, the list stays
                ' empty.
                If piece.Contains("http://vk.com/video_ext.php?") Then
                    Dim entities As MatchCollection = Regex.Matches(piece, "&(.+?);", RegexOptions.Singleline)
                    Dim playerLink As String = piece.Replace(entities.Item(0).Groups(1).ToString & ";", "")

                    If entities.Count > 0 Then
                    Else
                        playerLink = piece
                    End If

                    Dim src As String = New WebClient().DownloadString(playerLink)
                    If src Is Nothing Then MsgBox(Err.Description, MsgBoxStyle.Critical)
                    RichTextBox1.Text = src
                    linkgetir()

                    Me.UseWaitCursor = False
                    Exit Sub
                End If
            Next

            Me.UseWaitCursor = False
        End If
    End Sub


    Private Sub linkgetir()
        On Error Resume Next
        ' Each pattern takes the shortest text between "name=" and the next "&", and only the
        ' first match of each is used.
        Dim uidMatches As MatchCollection = Regex.Matches(RichTextBox1.Text, "uid=(.+?)&", RegexOptions.Singleline)
        Dim vtagMatches As MatchCollection = Regex.Matches(RichTextBox1.Text, "vtag=(.+?)&", RegexOptions.Singleline)
        Dim hostMatches As MatchCollection = Regex.Matches(RichTextBox1.Text, "host=(.+?)&", RegexOptions.Singleline)
        Dim titleMatches As MatchCollection = Regex.Matches(RichTextBox1.Text, "title=(.+?)&", RegexOptions.Singleline)
        Dim thumbMatches As MatchCollection = Regex.Matches(RichTextBox1.Text, "thumb=(.+?)&", RegexOptions.Singleline)

        Dim link As String
        Dim link2 As String
        Dim link3 As String
        Dim link4 As String

        ' The four addresses differ only in the quality suffix; for example host "h/", uid "12"
        ' and vtag "ab" give "h/u12/videos/ab.240.mp4".
        link = hostMatches.Item(0).Groups(1).ToString & "u" & uidMatches.Item(0).Groups(1).ToString & "/videos/" & vtagMatches.Item(0).Groups(1).ToString & ".240.mp4"
        link2 = hostMatches.Item(0).Groups(1).ToString & "u" & uidMatches.Item(0).Groups(1).ToString & "/videos/" & vtagMatches.Item(0).Groups(1).ToString & ".360.mp4"
        link3 = hostMatches.Item(0).Groups(1).ToString & "u" & uidMatches.Item(0).Groups(1).ToString & "/videos/" & vtagMatches.Item(0).Groups(1).ToString & ".480.mp4"
        link4 = hostMatches.Item(0).Groups(1).ToString & "u" & uidMatches.Item(0).Groups(1).ToString & "/videos/" & vtagMatches.Item(0).Groups(1).ToString & ".720.mp4"

        If titleMatches.Count > 0 Then
            vidname = ayir2(titleMatches.Item(0).Groups(1).ToString, "")
            Label3.Text = vidname
        Else
            vidname = "vkvideo"
        End If

        ' A candidate is listed only if it answers; llist and ListBox1 gain entries together, so
        ' row n maps to llist item n+1.
        If bak(link) = True Then
            llist.Add(link)
            ListBox1.Items.Add("240 Px Download")
        End If


        If bak(link2) = True Then
            llist.Add(link2)
            ListBox1.Items.Add("360 Px Download")
        End If


        If bak(link3) = True Then
            llist.Add(link3)
            ListBox1.Items.Add("480 Px Download")
        End If
        If bak(link4) = True Then
            llist.Add(link4)
            ListBox1.Items.Add("720 Px Download")
        End If
        Dim thumbLink = thumbMatches.Item(0).Groups(1).ToString
        ' The thumbnail bytes are downloaded into memory and decoded into the preview image.
        PictureBox2.BackgroundImage = New Bitmap(New MemoryStream(New WebClient().DownloadData(thumbLink)))

    End Sub


    ''' <summary>
    ''' Returns True if a request to the address produces a response, and False on any exception,
    ''' such as a malformed address, a failed connection or an HTTP error status; the response is
    ''' closed right away.
    ''' </summary>
    Private Function bak(ByVal url2 As String)
        Dim uri As System.Uri
        Dim req As WebRequest
        Try
            uri = New System.Uri(url2)
            req = WebRequest.Create(uri)
            Dim resp As WebResponse = req.GetResponse()
            resp.Close()
            req = Nothing
            Return True
        Catch ex As System.Exception
            req = Nothing
            Return False
        End Try
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens the home page in the embedded browser at startup.
        WebBrowser1.Navigate("http://homepage.example/")
    End Sub


    Private Sub WC_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WC.DownloadProgressChanged
        ' The percentage runs from 0 to 100; for example 42 shows "%42".
        ProgressBar1.Value = e.ProgressPercentage
        Label2.Text = "%" & e.ProgressPercentage.ToString()
        If ProgressBar1.Value = ProgressBar1.Maximum Then
        Else
        End If

    End Sub

    ''' <summary>
    ''' Returns the first run of letters, digits and spaces after prefix, or Nothing if there is
    ''' none. With prefix = "", "My Clip%20x" gives "My Clip".
    ''' </summary>
    Private Function ayir2(value As String, prefix As String)
        Dim result As Object
        Dim strMatch As Match = Regex.Match(value, prefix & "([A-Za-z0-9 ]+)", RegexOptions.IgnoreCase)
        If strMatch.Success Then

            result = strMatch.Groups(1).Value
        Else
            Exit Function
        End If
        Return result
    End Function

    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub İndirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles İndirToolStripMenuItem.Click
        ' Empty ListBox1 text means no quality row is selected.
        If ListBox1.Text = "" Then
            MsgBox("Choose a video first", MsgBoxStyle.Critical)
            Exit Sub
        End If
        If WC.IsBusy Then
            MsgBox("Wait for the running download to finish", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim linkIndex As Integer

        ' The Collection is 1-based, so the first row (index 0) reads llist item 1.
        linkIndex = ListBox1.SelectedIndex + 1

        sd.Filter = "Video|*.mp4||"
        sd.FileName = vidname
        If sd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim strFile As String = sd.FileName


        ' This separate request exists only to read the Content-Length for the size label; it is
        ' closed before the real download starts.
        Dim webReq As WebRequest = WebRequest.Create(llist.Item(linkIndex))

        Dim webRes As WebResponse
        Try
            webRes = webReq.GetResponse()
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try

        ' returns the size of this file in bytes.
        Dim fileSize As Long = webRes.ContentLength
        ' Closing here releases the connection without reading the body.
        webRes.Close()

        ' You may wish to display the size in megabytes.
        Dim displaySize As Long = System.Math.Round(fileSize / 1024 / 1024)

        ' This will display with 0 decimal precision.
        Label4.Text = displaySize.ToString("0", CultureInfo.InvariantCulture) & " Mb"


        ' Starts in the background and returns at once; progress arrives through
        ' WC_DownloadProgressChanged.
        WC.DownloadFileAsync(New Uri(llist.Item(linkIndex)), strFile)
    End Sub

    Private Sub AnaSayfaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnaSayfaToolStripMenuItem.Click
        ' Opens the home page with the system's default handler for the address.
        Process.Start("http://homepage.example/")
    End Sub

    ''' <summary>
    ''' End stops the application at once, without the normal form closing sequence.
    ''' </summary>
    Private Sub KapatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KapatToolStripMenuItem.Click
        End
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub
End Class
