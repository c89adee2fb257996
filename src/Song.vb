''' <summary>
''' A song as the music service's JSON gives it; the property names are the JSON's own.
''' </summary>
Public Class Song
    Public Property id As Long
    Public Property name As String
    Public Property artists As List(Of Artist)
    Public Property album As Album
    Public Property mp3Url As String
End Class

Public Class Artist
    Public Property name As String
End Class

Public Class Album
    Public Property name As String
    Public Property picUrl As String
End Class
