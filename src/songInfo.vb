''' <summary>
''' The song-details window; Form1's Button5 fills it.
''' </summary>
Public Class songInfo

End Class
