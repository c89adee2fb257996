' Replacement for the music service's web API, which can't be reached here. The program reaches
' it as its HTTP proxy (http_proxy=http://127.0.0.1:PORT), so the service's own URLs come here
' unchanged. It answers from songs.json: charts, search, song details, lyrics, the songs' audio
' (silent MPEG frames as long as the song) and a blank cover image.
' Run: MusicServer.exe PORT
Module Server
    Const host As String = "http://music.163.com"
    Dim data As JObject

    Sub Main(args As String())
        data = JObject.Parse(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "songs.json")))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://+:" & args(0) & "/")
        listener.Start()
        Do
            Dim context = listener.GetContext()
            Threading.Tasks.Task.Run(Sub() Answer(context))
        Loop
    End Sub

    Sub Answer(context As HttpListenerContext)
        Dim query = context.Request.QueryString
        Dim urlPath = context.Request.Url.AbsolutePath
        Try
            Select Case urlPath
                Case "/api/playlist/detail"
                    Dim tracks = If(data("charts")(query("id")), New JArray()).Select(Function(id) ApiSong(FindSong(id)))
                    Send(context, New JObject From {{"result", New JObject From {{"tracks", New JArray(tracks)}}}})
                Case "/api/search/get/web"
                    Dim keyWord = query("s")
                    Dim songs = data("songs").Where(Function(s) {s("name"), s("artist"), s("album")}.Any(
                        Function(field) field.ToString().IndexOf(keyWord, StringComparison.OrdinalIgnoreCase) >= 0))
                    Dim page = songs.Skip(CInt(query("offset"))).Take(CInt(query("limit"))).Select(AddressOf ApiSong)
                    Send(context, New JObject From {{"result", New JObject From {{"songs", New JArray(page)}}}})
                Case "/api/song/detail/"
                    Dim song = FindSong(query("id"))
                    Send(context, New JObject From {{"songs", If(song Is Nothing, New JArray(), New JArray(ApiSong(song)))}})
                Case "/api/song/lyric"
                    Dim lyric = FindSong(query("id"))?("lyric")
                    Send(context, If(lyric Is Nothing, New JObject(), New JObject From {{"lrc", New JObject From {{"lyric", lyric}}}}))
                Case "/song/media/outer/url"
                    Dim song = FindSong(Path.GetFileNameWithoutExtension(query("id")))
                    If song Is Nothing Then
                        context.Response.StatusCode = 404
                    Else
                        Send(context, "audio/mpeg", SilentMp3(CInt(song("seconds"))))
                    End If
                Case Else
                    If urlPath.StartsWith("/cover/") Then
                        Send(context, "image/png", BlankCover())
                    Else
                        context.Response.StatusCode = 404
                    End If
            End Select
        Catch ex As Exception
            Console.Error.WriteLine(ex)
            context.Response.StatusCode = 500
        End Try
        context.Response.Close()
    End Sub

    Function FindSong(id As Object) As JToken
        Return data("songs").FirstOrDefault(Function(s) s("id").ToString() = id.ToString())
    End Function

    ''' <summary>
    ''' The song as the service's API gives it.
    ''' </summary>
    Function ApiSong(song As JToken) As JObject
        Dim id = song("id").ToString()
        Return New JObject From {
            {"id", song("id")},
            {"name", song("name")},
            {"artists", New JArray(New JObject From {{"name", song("artist")}})},
            {"album", New JObject From {{"name", song("album")}, {"picUrl", host & "/cover/" & id & ".png"}}},
            {"mp3Url", host & "/song/media/outer/url?id=" & id & ".mp3"}}
    End Function

    ''' <summary>
    ''' Silent MPEG-1 Layer III frames (128 kbit/s, 44.1 kHz, mono) for the given length.
    ''' </summary>
    Function SilentMp3(seconds As Integer) As Byte()
        Const frameSize = 417
        Dim frames = seconds * 44100 \ 1152
        Dim audio(frames * frameSize - 1) As Byte
        For i = 0 To frames - 1
            Array.Copy(New Byte() {&HFF, &HFB, &H90, &HC4}, 0, audio, i * frameSize, 4)
        Next
        Return audio
    End Function

    Function BlankCover() As Byte()
        Using cover As New Drawing.Bitmap(120, 120), stream As New MemoryStream()
            Drawing.Graphics.FromImage(cover).Clear(Drawing.Color.LightGray)
            cover.Save(stream, Drawing.Imaging.ImageFormat.Png)
            Return stream.ToArray()
        End Using
    End Function

    Sub Send(context As HttpListenerContext, json As JObject)
        Send(context, "application/json; charset=utf-8", Text.Encoding.UTF8.GetBytes(json.ToString()))
    End Sub

    Sub Send(context As HttpListenerContext, contentType As String, body As Byte())
        context.Response.ContentType = contentType
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub
End Module
