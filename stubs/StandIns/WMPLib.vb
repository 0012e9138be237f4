' Stand-in for Windows Media Player (WMPLib and AxWMPLib), a device this build can't have. It plays
' nothing aloud: while it plays, the position runs with the clock up to the file's own duration,
' which TagLibSharp reads.
Namespace WMPLib

    ''' <summary>
    ''' The real WMPPlayState also has scanning, buffering, waiting, media-ended (8) and
    ''' reconnecting states, which this stub never reports.
    ''' </summary>
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsTransitioning = 9
        wmppsReady = 10
    End Enum

    Public Class WMPSettings
        Public autoStart As Boolean = True
        Public volume As Integer = 50
        Public mute As Boolean
    End Class

    Public Class WMPMedia
        Public ReadOnly duration As Double

        Friend Sub New(ByVal path As String)
            Using f As TagLib.File = TagLib.File.Create(path)
                duration = f.Properties.Duration.TotalSeconds
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' The player's transport. The position is kept as the place it was last set, plus the time
    ''' played since then.
    ''' </summary>
    Public Class WMPControls
        Private ReadOnly player As AxWMPLib.AxWindowsMediaPlayer
        Private ReadOnly clock As New Diagnostics.Stopwatch
        Private startposition As Double

        Friend Sub New(ByVal owner As AxWMPLib.AxWindowsMediaPlayer)
            player = owner
        End Sub

        Public Sub play()
            SyncLock Me
                If player.currentMedia Is Nothing Then Exit Sub
                player.state = WMPPlayState.wmppsPlaying
                clock.Restart()
            End SyncLock
        End Sub

        Public Sub pause()
            SyncLock Me
                If player.state <> WMPPlayState.wmppsPlaying Then Exit Sub
                startposition = currentPosition
                clock.Reset()
                player.state = WMPPlayState.wmppsPaused
            End SyncLock
        End Sub

        Public Sub [stop]()
            SyncLock Me
                If player.currentMedia Is Nothing Then Exit Sub
                startposition = 0
                clock.Reset()
                player.state = WMPPlayState.wmppsStopped
            End SyncLock
        End Sub

        Public Property currentPosition() As Double
            Get
                SyncLock Me
                    If player.currentMedia Is Nothing Then Return 0
                    Dim position As Double = startposition + clock.Elapsed.TotalSeconds
                    ' On reaching the duration, this stub goes straight to wmppsStopped at
                    ' position 0, whereas the real player reports wmppsMediaEnded first.
                    If position >= player.currentMedia.duration Then
                        ' The end of the media stops the player back at the start.
                        [stop]()
                        Return 0
                    End If
                    Return position
                End SyncLock
            End Get
            Set(ByVal value As Double)
                SyncLock Me
                    startposition = value
                    If clock.IsRunning Then clock.Restart()
                End SyncLock
            End Set
        End Property
    End Class

End Namespace

Namespace AxWMPLib

    Public Class AxWindowsMediaPlayer
        Inherits Windows.Forms.Control
        Implements ComponentModel.ISupportInitialize

        Private ReadOnly transport As New WMPLib.WMPControls(Me)
        Private ReadOnly playersettings As New WMPLib.WMPSettings
        Private media As WMPLib.WMPMedia
        Private mediaurl As String = ""
        Friend state As WMPLib.WMPPlayState = WMPLib.WMPPlayState.wmppsUndefined

        ''' <summary>
        ''' In this stub, OcxState is only stored and BeginInit and EndInit are empty. On AxHost,
        ''' which the real control derives from, they carry and apply the ActiveX control's saved
        ''' state.
        ''' </summary>
        Public Property OcxState() As Windows.Forms.AxHost.State

        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' Opening a file reads its duration; with autoStart on, it starts playing.
        ''' </summary>
        Public Property URL() As String
            Get
                Return mediaurl
            End Get
            Set(ByVal value As String)
                close()
                mediaurl = value
                media = New WMPLib.WMPMedia(value)
                state = WMPLib.WMPPlayState.wmppsReady
                If playersettings.autoStart Then transport.play()
            End Set
        End Property

        Public Sub close()
            transport.stop()
            transport.currentPosition = 0
            media = Nothing
            mediaurl = ""
            state = WMPLib.WMPPlayState.wmppsUndefined
        End Sub

        Public ReadOnly Property playState() As WMPLib.WMPPlayState
            Get
                Return state
            End Get
        End Property

        Public ReadOnly Property Ctlcontrols() As WMPLib.WMPControls
            Get
                Return transport
            End Get
        End Property

        Public ReadOnly Property currentMedia() As WMPLib.WMPMedia
            Get
                Return media
            End Get
        End Property

        Public ReadOnly Property settings() As WMPLib.WMPSettings
            Get
                Return playersettings
            End Get
        End Property
    End Class

End Namespace
