' Drives Form1 through its own controls against the music server replacement (stubs/MusicServer),
' which the README's test command starts and sets as http_proxy.
Public Class Form1Tests
    ''' <summary>
    ''' Shows a new Form1 as the program's start does, so that its Load runs.
    ''' </summary>
    Private Shared Function StartForm() As Form1
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    Private Shared Function Column(form As Form1, index As Integer) As String()
        Return form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(index).Text).ToArray()
    End Function

    ''' <summary>
    ''' Raises a control's event the way Windows Forms does, through its protected On... method.
    ''' </summary>
    Private Shared Sub Raise(control As Control, method As String, args As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {args})
    End Sub

    ''' <summary>
    ''' Runs the form's events, its timer and image loads among them, until the condition holds or the time is up.
    ''' </summary>
    Private Shared Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 5)
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Waits for the cover to be shown. Mono's web requests finish on the form's thread, so its events
    ''' run a little longer to let the load give its connection back before the form goes.
    ''' </summary>
    Private Shared Sub WaitForCover(cover As PictureBox)
        WaitFor(Function() cover.Image IsNot Nothing)
        Assert.NotNull(cover.Image)
        WaitFor(Function() False, 0.3)
    End Sub

    Private Shared Sub PlayRow(form As Form1, index As Integer)
        form.ListView1.Items(index).Selected = True
        Raise(form.ListView1, "OnDoubleClick", EventArgs.Empty)
        WaitForCover(form.PictureBox1)
    End Sub

    <Fact>
    Sub StartListsTheStartUpChart()
        Using form = StartForm()
            Assert.Equal({"晴空", "Either/Or", "夜航", "City Lights", "春风十里"}, Column(form, 1))
            Assert.Equal({"林夏", "North Road", "陈默", "Neon Avenue", "王一舟"}, Column(form, 2))
        End Using
    End Sub

    <Fact>
    Sub ChartChoiceReplacesTheList()
        Using form = StartForm()
            form.ComboBox1.SelectedIndex = 1
            Assert.Equal({"City Lights", "春风十里", "Love Letter", "Summer Love"}, Column(form, 1))
        End Using
    End Sub

    <Fact>
    Sub SearchByButtonAndEnterListsPageOne()
        Using form = StartForm()
            form.keyWord.Text = "LOVE"
            form.Button1.PerformClick()
            Assert.Equal(20, form.ListView1.Items.Count)
            Assert.Equal({" 1", "Love Letter"}, {form.ListView1.Items(0).Text, Column(form, 1)(0)})
            form.keyWord.Text = "春风"
            Raise(form.keyWord, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
            Assert.Equal({"春风十里"}, Column(form, 1))
        End Using
    End Sub

    <Fact>
    Sub LoadMoreAppendsTheNextPage()
        Using form = StartForm()
            form.keyWord.Text = "love"
            form.Button1.PerformClick()
            form.Button2.PerformClick()
            Assert.Equal({" 21", " 22"}, Column(form, 0).Skip(20))
            Assert.Equal({"Endless Love", "Loveless"}, Column(form, 1).Skip(20))
        End Using
    End Sub

    <Fact>
    Sub PlayShowsTheLyricLineByLine()
        Using form = StartForm()
            PlayRow(form, 0)
            Assert.Equal("Http://music.163.com/song/media/outer/url?id=1.mp3", form.AxWindowsMediaPlayer1.URL)
            Assert.Equal(6, form.ListBox1.Items.Count)
            Assert.Equal("[00:01.00]风吹过山岗", form.ListBox1.Items(1))
            WaitFor(Function() form.Label1.Text <> "")
            Dim lines = {"晴空 - 林夏", "风吹过山岗", "云在天上慢慢走", "我在路上等你", "阳光洒满肩膀", "晴空万里"}
            Dim now = Array.IndexOf(lines, form.Label1.Text)
            Assert.InRange(now, 0, 4)
            Assert.Equal(lines(now + 1), form.Label2.Text)
        End Using
    End Sub

    <Fact>
    Sub SongWithoutLyricGetsThePlaceholder()
        Using form = StartForm()
            PlayRow(form, 2)
            Assert.Equal({"[00:00:000]未搜索到歌词"}, form.ListBox1.Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Sub DetailsFillSongInfo()
        Using form = StartForm()
            Assert.Same(form.Button5, form.GetChildAtPoint(form.Button5.Location + New Drawing.Size(5, 5)))
            form.ListView1.Items(0).Selected = True
            form.Button5.PerformClick()
            Using info = Application.OpenForms.OfType(Of songInfo)().Single()
                WaitForCover(info.PictureBox1)
                Assert.Equal({"晴空", "林夏", "夏日", "1"}, {info.TextBox1.Text, info.TextBox2.Text, info.TextBox3.Text, info.TextBox6.Text})
                Assert.StartsWith("[00:00.00]晴空 - 林夏" & vbCrLf & "[00:01.00]风吹过山岗" & vbCrLf, info.TextBox5.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Sub DownloadWritesTheSongBesideTheProgram()
        Dim saved = Path.Combine(Application.StartupPath, "Either_Or-North Road.mp3")
        File.Delete(saved)
        Using form = StartForm(), clickAgain As New Timer With {.Interval = 1}
            ' Once the file is open, a click on another song comes in through the download's DoEvents
            ' and is ignored.
            AddHandler clickAgain.Tick, Sub()
                                            If Not File.Exists(saved) Then Return
                                            clickAgain.Stop()
                                            form.ListView1.SelectedItems.Clear()
                                            form.ListView1.Items(0).Selected = True
                                            form.Button4.PerformClick()
                                        End Sub
            form.ListView1.Items(1).Selected = True
            clickAgain.Start()
            form.Button4.PerformClick()
            Assert.False(clickAgain.Enabled)
            Using client As New Net.WebClient()
                Assert.Equal(client.DownloadData("http://music.163.com/song/media/outer/url?id=2.mp3"), File.ReadAllBytes(saved))
            End Using
            Assert.Equal({"Either/Or"}, form.ListBox2.Items.Cast(Of String)())
            Assert.True(form.Button4.Enabled)
        End Using
    End Sub

    <Fact>
    Sub LyricLinesEndInCrLfAndKeepTheirTimeTags()
        Dim expected = "[00:01.00]a" & vbCrLf & "[00:02.00]b"
        Assert.Equal(expected, NetCloudMusicApi.GetLyric("[00:01.00]a" & vbLf & "[00:02.00]b"))
        Assert.Equal(expected, NetCloudMusicApi.GetLyric(expected))
    End Sub

    <Fact>
    Sub UnIncludeTimeLrcDropsOnlyTheLeadingTimeTag()
        Assert.Equal("text [x]", NetCloudMusicApi.GetUnIncludeTimeLrc("[00:01.50]text [x]"))
        Assert.Equal("未搜索到歌词", NetCloudMusicApi.GetUnIncludeTimeLrc("[00:00:000]未搜索到歌词"))
        Assert.Equal("plain", NetCloudMusicApi.GetUnIncludeTimeLrc("plain"))
    End Sub
End Class
