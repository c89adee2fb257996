''' <summary>
''' Calls the music service's web API with the shared params table of Form1.
''' </summary>
Module NetCloudMusicApi
    Const host As String = "http://music.163.com"

    ''' <summary>
    ''' Returns the JSON body of the API call that type names: "playList", "search", "detail" or "lyric".
    ''' </summary>
    Function MusicApi(type As String, params As Hashtable) As String
        Dim path As String = ""
        Select Case type
            Case "playList"
                path = "/api/playlist/detail?id=" & params("playList_id")
            Case "search"
                path = "/api/search/get/web?s=" & Uri.EscapeDataString(params("keyWord")) & "&type=1&limit=" & params("limit") &
                    "&offset=" & (params("page") - 1) * params("limit")
            Case "detail"
                path = "/api/song/detail/?id=" & params("id") & "&ids=[" & params("id") & "]"
            Case "lyric"
                path = "/api/song/lyric?os=pc&id=" & params("song_id") & "&lv=-1"
        End Select
        Using client As New System.Net.WebClient()
            client.Encoding = System.Text.Encoding.UTF8
            Return client.DownloadString(host & path)
        End Using
    End Function

    ''' <summary>
    ''' The lyric's lines, each with its time tag, joined by vbCrLf.
    ''' </summary>
    Function GetLyric(lyric As String) As String
        Return lyric.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
    End Function

    ''' <summary>
    ''' The line without its leading [..] time tag: "[00:01.50]text" gives "text".
    ''' </summary>
    Function GetUnIncludeTimeLrc(line As String) As String
        If line.StartsWith("[") Then Return line.Substring(line.IndexOf("]") + 1)
        Return line
    End Function
End Module
