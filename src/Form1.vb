' Runs a music player window: it loads a default playlist into a five-column list, searches by
' keyword with paging, shows song details and lyrics, plays a double-clicked song in the embedded
' Windows Media Player control, and saves the selected song to a file beside the executable. Every
' request goes through NetCloudMusicApi.MusicApi with the one shared params Hashtable, so each
' handler overwrites only the keys it needs and leaves the others for later calls. The song ID
' sits in a hidden fifth column and is read back from SubItems(4) by the detail, play and download
' handlers. A one-second timer matches the player position against the lyric lines held in
' ListBox1.
Imports Newtonsoft.Json
Imports System.Net
Imports System.IO
Imports Newtonsoft.Json.Linq
Public Class Form1
    'params,music api 参数
    Dim params As Hashtable
    Dim currentPosition As String
    ''' <summary>
    ''' Holds the playState read on the last tick; Timer1_Tick acts only when it is 3, the playing
    ''' state.
    ''' </summary>
    Dim playerState As Integer
    Dim hwq As System.Net.HttpWebRequest
    Dim hwp As System.Net.HttpWebResponse
    Dim colHeader As System.Net.WebHeaderCollection
    ''' <summary>
    ''' lngSize is the Content-Length total, lngCurSize the bytes written so far, and lngNet the
    ''' bytes since the caption last showed a speed.
    ''' </summary>
    Dim lngSize As Long
    Dim lngCurSize As Long
    Dim lngNet As Long
    Dim stRespones As System.IO.Stream
    Dim st As System.IO.FileStream
    Dim intCurSize As Long
    ''' <summary>
    ''' VB array bounds are upper indices, so this buffer has 513 bytes, and each Read asks for up
    ''' to that many.
    ''' </summary>
    Dim bytBuffer(512) As Byte
    Dim datLast As DateTime
    Dim intDiff As Integer
    ''' <summary>
    ''' The trailing backslash lets fileName be appended directly to build the full path.
    ''' </summary>
    Dim fileName As String, filePath As String = Application.StartupPath & "\"
    ''' <summary>
    ''' Builds the download URL from the ID in the selected row's hidden column, so a row must be
    ''' selected or SelectedIndices(0) throws. It copies the response to a file in chunks and
    ''' refreshes the caption with speed and progress once at least a whole second has passed.
    ''' </summary>
    Private Sub FileDownLoad(ByVal url As String, songName As String, artist As String)

        lngCurSize = 0
        lngSize = 0
        Application.DoEvents()

        Dim indexTable As Integer
        Dim indexList As Integer = ListView1.SelectedIndices(0)
        Dim item As ListViewItem = ListView1.Items(indexList)
        Dim song_id As String = item.SubItems(4).Text
        Dim ch As String = "Http://music.163.com/song/media/outer/url?id=" & song_id & ".mp3"

        '--文件名
        indexTable = InStrRev(ch, ".")
        ' The extension is everything after the last dot of the URL, here "mp3", so "Song/A" by
        ' "B" becomes "Song_A-B.mp3".
        fileName = ToFileNamePart(songName) & "-" & ToFileNamePart(artist) & "." & Microsoft.VisualBasic.Right(ch, Len(ch) - indexTable)

        ' Starts the first speed interval before the request is sent.
        datLast = Now()
        '--下载准备
        hwq = CType(System.Net.WebRequest.Create(ch), HttpWebRequest)
        ' GetResponse throws on an error status, so in that case the file is never created.
        hwp = CType(hwq.GetResponse, HttpWebResponse)
        colHeader = hwp.Headers
        '--文件总大小
        lngSize = colHeader.Get("Content-Length")
        '--下载
        stRespones = hwp.GetResponseStream
        ' FileMode.Create overwrites an earlier download with the same song and artist names.
        st = New System.IO.FileStream(filePath & fileName, FileMode.Create)
        Try
            ' Read returns 0 only at the end of the stream, which is the loop's exit condition.
            intCurSize = stRespones.Read(bytBuffer, 0, bytBuffer.Length)

            '--下载中
            Do While intCurSize > 0
                '--写入文件
                st.Write(bytBuffer, 0, intCurSize)
                '--间隔时间
                intDiff = DateDiff(DateInterval.Second, datLast, Now())
                '--块大小
                lngCurSize += intCurSize
                lngNet += intCurSize
                '--下载速度
                If intDiff >= 1 Then
                    ' Example: 204800 bytes read over 2 seconds gives CInt(204800 / 2 / 1024) =
                    ' 100 k/s, and 3145728 bytes written shows as 3 MB.
                    Me.Text = "网易云音乐 | 下载进度 " & CInt(lngNet / intDiff / 1024) & "（k/s） " & Math.Round(lngCurSize / 1024 / 1024, 2) & "/" & Math.Round(lngSize / 1024 / 1024, 2) & "（MB）"
                    datLast = Now()
                    lngNet = 0
                End If
                '--释放控制权
                Application.DoEvents()
                ' DoEvents keeps the form responsive, so other handlers can run while the shared
                ' download fields are still in use; Button4_Click keeps Button4 off until then.
                intCurSize = stRespones.Read(bytBuffer, 0, bytBuffer.Length)
            Loop
        Finally
            '--关闭连接
            st.Close()
            ' Finally closes both streams even if a Read or Write throws, leaving whatever was
            ' written on disk.
            stRespones.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Replaces each character that the file system rejects in a name with an underscore; Nothing
    ''' is returned unchanged and concatenates as an empty string in FileDownLoad.
    ''' </summary>
    Private Function ToFileNamePart(ByVal text As String) As String
        If text Is Nothing Then Return text
        For Each c As Char In Path.GetInvalidFileNameChars()
            text = text.Replace(c, "_"c)
        Next
        Return text
    End Function
    ''' <summary>
    ''' Numbering continues from listCount, and callers pass the current row count, so a second page
    ''' of 20 appended to 20 rows is numbered 21 to 40; Str adds a leading space to positive
    ''' numbers. Only the first artist is shown, and the subitem order must match the columns added
    ''' in Form1_Load and the SubItems(4) reads.
    ''' </summary>
    Sub AddToListview(songs As List(Of Song), listCount As Integer)
        For Each song In songs
            listCount = listCount + 1
            Dim item As ListViewItem = ListView1.Items.Add(Str(listCount))
            With item
                .SubItems.Add(song.name)
                .SubItems.Add(song.artists(0).name)
                .SubItems.Add(song.album.name)
                .SubItems.Add(song.id)
            End With
        Next
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        params = New Hashtable()
        params.Add("limit", 20)
        ListView1.Columns.Add("序号", 40, HorizontalAlignment.Center)
        ListView1.Columns.Add("歌曲名字", 170, HorizontalAlignment.Center)
        ListView1.Columns.Add("歌手名字", 100, HorizontalAlignment.Center)
        ListView1.Columns.Add("专辑名字", 150, HorizontalAlignment.Center)
        ' Width 0 hides the ID column while its text stays readable for the other handlers.
        ListView1.Columns.Add("歌曲ID", 0, HorizontalAlignment.Center)
        ListView1.View = View.Details

        ' params was just created holding only limit, so this always takes the Add branch; it
        ' keeps the same pattern as the other handlers.
        If (params.ContainsKey("playList_id")) Then
            params("playList_id") = "19723756"
        Else
            params.Add("playList_id", "19723756")
        End If

        ' Playlist responses carry their songs under result.tracks, whereas search responses use
        ' result.songs.
        Dim jObject As JObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("playList", params))
        Dim sngs As List(Of Song) = JsonConvert.DeserializeObject(Of List(Of Song))(jObject("result")("tracks").ToString())
        AddToListview(sngs, ListView1.Items.Count)
        Timer1.Enabled = True
        Timer1.Interval = 1000

    End Sub


    ''' <summary>
    ''' Loads the next page and appends it rather than replacing the list. The keyword is re-read
    ''' from the box, so editing it first continues the page count under the new text.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If (params.ContainsKey("keyWord")) Then
            params("keyWord") = keyWord.Text
        Else
            params.Add("keyWord", keyWord.Text)
        End If

        If (params.ContainsKey("page")) Then
            ' Val reads the stored page, so the first press after a search sends page 2.
            params("page") = Val(params("page")) + 1
        Else
            params.Add("page", 1)
        End If

        Dim jObject As JObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("search", params))
        Dim sngs As List(Of Song) = JsonConvert.DeserializeObject(Of List(Of Song))(jObject("result")("songs").ToString())
        AddToListview(sngs, ListView1.Items.Count)

    End Sub
    ''' <summary>
    ''' Starts a new search at page 1. The request and parse happen before Clear, so if either
    ''' throws, the old rows stay.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If (params.ContainsKey("keyWord")) Then
            params("keyWord") = keyWord.Text
        Else
            params.Add("keyWord", keyWord.Text)
        End If

        If (params.ContainsKey("page")) Then
            params("page") = 1
        Else
            params.Add("page", 1)
        End If

        Dim jObject As JObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("search", params))
        Dim sngs As List(Of Song) = JsonConvert.DeserializeObject(Of List(Of Song))(jObject("result")("songs").ToString())
        ListView1.Items.Clear()
        AddToListview(sngs, ListView1.Items.Count)

        ' Paging, download and details only make sense once rows exist, so they are enabled here.
        Button2.Enabled = True
        Button4.Enabled = True
        Button5.Enabled = True

    End Sub

    ''' <summary>
    ''' Fills the songInfo form with the selected song's detail and, if present, its lyric; the ID
    ''' is written under both id and song_id before the two requests.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim indexList As Integer = ListView1.SelectedIndices(0)
        Dim item As ListViewItem = ListView1.Items(indexList)
        Dim song_id As String = item.SubItems(4).Text
        If (params.ContainsKey("id")) Then
            params("id") = song_id
        Else
            params.Add("id", song_id)
        End If
        If (params.ContainsKey("song_id")) Then
            params("song_id") = song_id
        Else
            params.Add("song_id", song_id)
        End If
        Dim jObject As JObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("detail", params))
        Dim sng As List(Of Song) = JsonConvert.DeserializeObject(Of List(Of Song))(jObject("songs").ToString())
        songInfo.Show()
        songInfo.PictureBox1.ImageLocation = sng(0).album.picUrl
        songInfo.TextBox1.Text = sng(0).name
        songInfo.TextBox2.Text = sng(0).artists(0).name
        songInfo.TextBox3.Text = sng(0).album.name
        songInfo.TextBox4.Text = sng(0).mp3Url
        songInfo.TextBox6.Text = sng(0).id
        jObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("lyric", params))
        ' When no lrc section comes back, TextBox5 keeps whatever text it already had.
        If (jObject("lrc") IsNot Nothing) Then
            songInfo.TextBox5.Text = NetCloudMusicApi.GetLyric(jObject("lrc")("lyric").ToString())
        End If
    End Sub

    ''' <summary>
    ''' Plays the selected song, shows its album picture and loads its lyric lines for the timer to
    ''' match.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim indexList As Integer = ListView1.SelectedIndices(0)
        Dim item As ListViewItem = ListView1.Items(indexList)
        Dim song_id As String = item.SubItems(4).Text
        ListBox1.Items.Clear() 'clear last lrc


        If (params.ContainsKey("id")) Then
            params("id") = song_id
        Else
            params.Add("id", song_id)
        End If

        If (params.ContainsKey("song_id")) Then
            params("song_id") = song_id
        Else
            params.Add("song_id", song_id)
        End If

        Dim jObject As JObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("detail", params))
        Dim sng As List(Of Song) = JsonConvert.DeserializeObject(Of List(Of Song))(jObject("songs").ToString())

        ' The player streams the same ID-based URL that FileDownLoad saves.
        Dim song_url = "Http://music.163.com/song/media/outer/url?id=" & song_id & ".mp3"
        AxWindowsMediaPlayer1.URL = song_url

        PictureBox1.ImageLocation = sng(0).album.picUrl


        jObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("lyric", params))
        If (jObject("lrc") IsNot Nothing) Then
            Dim reResult = NetCloudMusicApi.GetLyric(jObject("lrc")("lyric").ToString())
            Dim sArray() As String
            ' Blank lines are dropped, so each entry is a lyric line the timer can search.
            sArray = Split(reResult, vbCrLf)
            Dim s As String
            For Each s In sArray
                If s <> "" Then
                    ListBox1.Items.Add(s)
                End If
            Next
        Else
            ' The placeholder keeps the same bracketed timestamp form as real lyric lines.
            ListBox1.Items.Add("[00:00:000]未搜索到歌词")
        End If
        ' Both labels stay empty until the timer finds the first matching line.
        Label1.Text = ""
        Label2.Text = ""
    End Sub


    ''' <summary>
    ''' Each tick looks for the first lyric line whose text contains the player's position string,
    ''' for example "00:15". When nothing matches, the labels keep the last match, so a line stays
    ''' shown until the next one is reached.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        currentPosition = AxWindowsMediaPlayer1.Ctlcontrols.currentPositionString
        playerState = AxWindowsMediaPlayer1.playState

        If playerState = 3 Then 'play
            If currentPosition <> "" Then
                For i As Integer = 0 To ListBox1.Items.Count - 1
                    Dim LrcLine As String = ListBox1.Items(i)
                    If LrcLine.Contains(currentPosition) Then

                        Dim NowLrc = NetCloudMusicApi.GetUnIncludeTimeLrc(LrcLine)
                        Label1.Text = NowLrc
                        ' Label2 previews the following line; on the last line it is cleared.
                        If i < ListBox1.Items.Count - 1 Then
                            Dim Next1thLrc = NetCloudMusicApi.GetUnIncludeTimeLrc(ListBox1.Items(i + 1))
                            Label2.Text = Next1thLrc
                        Else
                            Label2.Text = ""
                        End If

                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The detail request supplies only the name and artist used for the file name and the ListBox2
    ''' history; the audio itself comes from the ID-based URL inside FileDownLoad.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim indexList As Integer = ListView1.SelectedIndices(0)
        Dim item As ListViewItem = ListView1.Items(indexList)
        Dim song_id As String = item.SubItems(4).Text

        If (params.ContainsKey("id")) Then
            params("id") = song_id
        Else
            params.Add("id", song_id)
        End If

        Dim jObject As JObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("detail", params))
        Dim sng As List(Of Song) = JsonConvert.DeserializeObject(Of List(Of Song))(jObject("songs").ToString())

        ListView1.Focus()
        ' A second click during the download's DoEvents would start another over the same fields.
        Button4.Enabled = False
        FileDownLoad(sng(0).mp3Url, sng(0).name, sng(0).artists(0).name)
        ' Runs only when FileDownLoad returns normally; an exception leaves Button4 disabled and
        ' skips the history entry.
        Button4.Enabled = True

        ListBox2.Items.Add(sng(0).name)
    End Sub

    Private Sub keyWord_KeyPress(sender As Object, e As KeyPressEventArgs) Handles keyWord.KeyPress
        '判断按键是不是回车键  
        Dim mykey As Char = Convert.ToChar(Keys.Enter)
        ' Enter runs the same handler as Button1, so it starts a new search at page 1 instead of
        ' loading the next page.
        If e.KeyChar.Equals(mykey) Then
            Button1_Click(sender, e)
        End If
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub AxWindowsMediaPlayer1_Enter(sender As Object, e As EventArgs) Handles AxWindowsMediaPlayer1.Enter

    End Sub

    ''' <summary>
    ''' Maps each list position to a playlist ID and reloads the list with that playlist; index 0 is
    ''' the same ID loaded at startup.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim playList_id As String
        Select Case ComboBox1.SelectedIndex
            Case 0
                playList_id = "19723756"
            Case 1
                playList_id = "3779629"
            Case 2
                playList_id = "2884035"
            Case 3
                playList_id = "3778678"
            Case 4
                playList_id = "1978921795"
            Case 5
                playList_id = "991319590"
            Case 6

                playList_id = "2023401535"
            Case 7
                playList_id = "2006508653"
            Case 8

                playList_id = "10520166"
            Case 9
                playList_id = "71385702"
            Case 10
                playList_id = "71384707"
            Case 11
                playList_id = "180106"
            Case 12
                playList_id = "60198"
            Case 13
                playList_id = "3812895"
            Case 14
                playList_id = "27135204"
            Case 15
                playList_id = "21845217"
            Case 16
                playList_id = "11641012"
            Case 17
                playList_id = "60131"
            Case 18
                playList_id = "120001"
            Case 19
                playList_id = "112463"
            Case 20
                playList_id = "112504"
            Case 21
                playList_id = "64016"
            Case 22
                playList_id = "10169002"
            Case 23
                playList_id = "1899724"
        End Select

        ' An index outside 0 to 23, such as -1 when the selection is cleared, leaves playList_id
        ' as Nothing, and the list is still cleared before that request is sent.
        ListView1.Items.Clear()

        If (params.ContainsKey("playList_id")) Then
            params("playList_id") = playList_id
        Else
            params.Add("playList_id", playList_id)
        End If

        Dim jObject As JObject = JsonConvert.DeserializeObject(NetCloudMusicApi.MusicApi("playList", params))
        Dim sngs As List(Of Song) = JsonConvert.DeserializeObject(Of List(Of Song))(jObject("result")("tracks").ToString())
        AddToListview(sngs, ListView1.Items.Count)

    End Sub

    Private Sub GroupBox4_Enter(sender As Object, e As EventArgs)

    End Sub
End Class
