' Stand-in for the Windows Media Player ActiveX control (AxWMPLib, WMPLib), which needs COM. It plays
' through the AudioFileReader and WaveOutEvent stand-ins and posts its state changes to the UI thread.
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports NAudio.Wave
Imports WMPLib

Namespace WMPLib

    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
    End Enum

    Public Class IWMPMedia
        Public ReadOnly Property duration As Double

        Friend Sub New(duration As Double)
            Me.duration = duration
        End Sub
    End Class

    Public Class IWMPSettings
        Private ReadOnly _player As AxWMPLib.AxWindowsMediaPlayer
        Private _volume As Integer = 50

        Friend Sub New(player As AxWMPLib.AxWindowsMediaPlayer)
            _player = player
        End Sub

        Public Property volume As Integer
            Get
                Return _volume
            End Get
            Set(value As Integer)
                _volume = Math.Max(0, Math.Min(100, value))
                _player.ApplyVolume()
            End Set
        End Property
    End Class

    Public Class IWMPControls
        Private ReadOnly _player As AxWMPLib.AxWindowsMediaPlayer

        Friend Sub New(player As AxWMPLib.AxWindowsMediaPlayer)
            _player = player
        End Sub

        Public Sub play()
            _player.PlayMedia()
        End Sub

        Public Sub pause()
            _player.PauseMedia()
        End Sub

        Public Sub [stop]()
            _player.StopMedia()
        End Sub

        Public Property currentPosition As Double
            Get
                Return _player.Position
            End Get
            Set(value As Double)
                _player.Position = value
            End Set
        End Property
    End Class

End Namespace

Namespace AxWMPLib

    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer

        Public Sub New(newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _context As SynchronizationContext
        Private _reader As AudioFileReader
        Private _device As WaveOutEvent
        Private _url As String = ""
        ' Counts the close() calls: a state change posted before one of them is dropped.
        Private _closings As Integer

        Public Event PlayStateChange(sender As Object, e As _WMPOCXEvents_PlayStateChangeEvent)

        Public Sub New()
            _context = If(SynchronizationContext.Current, New WindowsFormsSynchronizationContext())
            settings = New IWMPSettings(Me)
            Ctlcontrols = New IWMPControls(Me)
        End Sub

        ''' <summary>
        ''' The value is stored but never applied, unlike the real control, which restores its
        ''' persisted settings from it.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public ReadOnly Property settings As IWMPSettings
        Public ReadOnly Property Ctlcontrols As IWMPControls
        Public ReadOnly Property currentMedia As IWMPMedia
        Public ReadOnly Property playState As WMPPlayState = WMPPlayState.wmppsUndefined

        ''' <summary>Opens the file; it starts by itself unless the last song has just ended.</summary>
        Public Property URL As String
            Get
                Return _url
            End Get
            Set(value As String)
                Unload()
                _url = If(value, "")
                If _url.Length = 0 Then Return
                Try
                    _reader = New AudioFileReader(_url)
                Catch
                    ' The next URL and play() find the control as after a stop.
                    _playState = WMPPlayState.wmppsStopped
                    ' A file that cannot be read throws here, whereas the real control loads the
                    ' media asynchronously and reports a bad file through its MediaError event
                    ' instead of throwing.
                    Throw
                End Try
                _currentMedia = New IWMPMedia(_reader.TotalTime.TotalSeconds)
                OpenDevice()
                ' The real control starts any new URL while settings.autoStart is true, which is
                ' its default. Here, a URL set right after a song has ended waits in the Ready
                ' state until play() is called.
                If _playState = WMPPlayState.wmppsMediaEnded Then
                    SetState(WMPPlayState.wmppsReady)
                Else
                    SetState(WMPPlayState.wmppsTransitioning)
                    PlayMedia()
                End If
            End Set
        End Property

        Public Sub close()
            Unload()
            _url = ""
            _playState = WMPPlayState.wmppsUndefined
            _closings += 1
        End Sub

        Friend Sub PlayMedia()
            If _device Is Nothing OrElse _playState = WMPPlayState.wmppsPlaying Then Return
            _device.Play()
            SetState(WMPPlayState.wmppsPlaying)
        End Sub

        Friend Sub PauseMedia()
            If _playState <> WMPPlayState.wmppsPlaying Then Return
            _device.Pause()
            SetState(WMPPlayState.wmppsPaused)
        End Sub

        Friend Sub StopMedia()
            If _device Is Nothing OrElse _playState = WMPPlayState.wmppsStopped Then Return
            CloseDevice()
            _reader.Position = 0
            OpenDevice()
            SetState(WMPPlayState.wmppsStopped)
        End Sub

        Friend Property Position As Double
            Get
                Return If(_reader Is Nothing, 0, _reader.CurrentTime.TotalSeconds)
            End Get
            Set(value As Double)
                If _reader IsNot Nothing Then _reader.CurrentTime = TimeSpan.FromSeconds(Math.Max(0, Math.Min(value, _reader.TotalTime.TotalSeconds)))
            End Set
        End Property

        Friend Sub ApplyVolume()
            If _device IsNot Nothing Then _device.Volume = settings.volume / 100.0F
        End Sub

        Private Sub OpenDevice()
            _device = New WaveOutEvent()
            AddHandler _device.PlaybackStopped, AddressOf Device_PlaybackStopped
            _device.Init(_reader)
            ApplyVolume()
        End Sub

        Private Sub CloseDevice()
            If _device IsNot Nothing Then
                RemoveHandler _device.PlaybackStopped, AddressOf Device_PlaybackStopped
                _device.Dispose()
                _device = Nothing
            End If
        End Sub

        Private Sub Unload()
            CloseDevice()
            If _reader IsNot Nothing Then
                _reader.Dispose()
                _reader = Nothing
            End If
            _currentMedia = Nothing
        End Sub

        ' The device reports the end of the song on the UI thread.
        Private Sub Device_PlaybackStopped(sender As Object, e As StoppedEventArgs)
            If sender Is _device Then SetState(WMPPlayState.wmppsMediaEnded)
        End Sub

        Private Sub SetState(state As WMPPlayState)
            _playState = state
            Dim closings As Integer = _closings
            _context.Post(Sub(o)
                              If closings = _closings Then RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(state))
                          End Sub, Nothing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Unload()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
