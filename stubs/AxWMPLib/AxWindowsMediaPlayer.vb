' Stand-in for the Windows Media Player ActiveX control, which is Windows-only. It plays no
' sound: setting URL starts a clock, and playState and Ctlcontrols.currentPositionString report
' it the way the real control reports a song that is playing.
Public Class AxWindowsMediaPlayer
    Inherits System.Windows.Forms.Control
    Implements System.ComponentModel.ISupportInitialize

    Private urlValue As String

    Public Property OcxState As System.Windows.Forms.AxHost.State

    Public ReadOnly Property Ctlcontrols As New WMPControls()

    ''' <summary>
    ''' Setting it starts playing from the beginning.
    ''' </summary>
    Public Property URL As String
        Get
            Return urlValue
        End Get
        Set(value As String)
            urlValue = value
            Ctlcontrols.started = Date.Now
        End Set
    End Property

    ''' <summary>
    ''' 3 while playing, 0 before a URL is set.
    ''' </summary>
    Public ReadOnly Property playState As Integer
        Get
            Return If(Ctlcontrols.started.HasValue, 3, 0)
        End Get
    End Property

    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
    End Sub
End Class

Public Class WMPControls
    Friend started As Date?

    ''' <summary>
    ''' The time played as "mm:ss"; "" before a URL is set.
    ''' </summary>
    Public ReadOnly Property currentPositionString As String
        Get
            If Not started.HasValue Then Return ""
            Return (Date.Now - started.Value).ToString("mm\:ss")
        End Get
    End Property
End Class
