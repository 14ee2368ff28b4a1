' Stand-in for NAudio's AudioFileReader and WaveOutEvent, which for net48 need Windows DLLs
' (winmm.dll, msacm32.dll). Built over the managed NAudio.Core and the NLayer MP3 decoder.
Imports System.IO
Imports System.Threading
Imports NAudio.Wave.SampleProviders

Namespace NAudio.Wave

    ''' <summary>Reads a .wav (WaveFileReader) or .mp3 (NLayer) file as 32-bit float samples.</summary>
    Public Class AudioFileReader
        Inherits WaveStream

        Private ReadOnly _source As WaveStream
        ' The file's own reader, under _source when that reads it in another format.
        Private ReadOnly _file As WaveStream
        Private ReadOnly _channel As SampleChannel
        Private ReadOnly _lock As New Object()
        Private _floats As Single() = New Single(-1) {}

        Public Sub New(fileName As String)
            ' Only .mp3 is told apart by its extension, and every other file is opened as a .wav.
            ' The real reader also opens .aiff itself and passes other types to Media Foundation.
            If Path.GetExtension(fileName).Equals(".mp3", StringComparison.OrdinalIgnoreCase) Then
                _source = New Mp3Stream(fileName)
            Else
                _file = New WaveFileReader(fileName)
                Dim format As WaveFormat = _file.WaveFormat
                If format.Encoding = WaveFormatEncoding.Extensible Then
                    ' SampleChannel takes only plain PCM and IEEE float, so the extensible layout is
                    ' read as the plain format its sub-format names: the sub-format's first two
                    ' bytes, after the valid bits and the channel mask, are that format's tag.
                    Dim tag As WaveFormatEncoding = CType(BitConverter.ToUInt16(CType(format, WaveFormatExtraData).ExtraData, 6), WaveFormatEncoding)
                    _source = New RawSourceWaveStream(_file, WaveFormat.CreateCustomFormat(tag, format.SampleRate, format.Channels, format.AverageBytesPerSecond, format.BlockAlign, format.BitsPerSample))
                Else
                    _source = _file
                End If
            End If
            _channel = New SampleChannel(_source, False)
        End Sub

        Public Overrides ReadOnly Property WaveFormat As WaveFormat
            Get
                Return _channel.WaveFormat
            End Get
        End Property

        Public Overrides ReadOnly Property Length As Long
            Get
                Return (_source.Length \ _source.WaveFormat.BlockAlign) * WaveFormat.BlockAlign
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                Return (_source.Position \ _source.WaveFormat.BlockAlign) * WaveFormat.BlockAlign
            End Get
            Set(value As Long)
                SyncLock _lock
                    _source.Position = (value \ WaveFormat.BlockAlign) * _source.WaveFormat.BlockAlign
                End SyncLock
            End Set
        End Property

        Public Overrides Function Read(buffer As Byte(), offset As Integer, count As Integer) As Integer
            Dim wanted As Integer = count \ 4
            If _floats.Length < wanted Then _floats = New Single(wanted - 1) {}
            SyncLock _lock
                Dim got As Integer = _channel.Read(_floats, 0, wanted)
                System.Buffer.BlockCopy(_floats, 0, buffer, offset, got * 4)
                Return got * 4
            End SyncLock
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                _source.Dispose()
                If _file IsNot Nothing AndAlso _file IsNot _source Then _file.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>MP3 decoded by NLayer as IEEE float.</summary>
    Friend Class Mp3Stream
        Inherits WaveStream

        Private ReadOnly _file As NLayer.MpegFile
        Private ReadOnly _format As WaveFormat

        Public Sub New(fileName As String)
            _file = New NLayer.MpegFile(fileName)
            If _file.SampleRate <= 0 OrElse _file.Channels <= 0 OrElse _file.Length <= 0 Then
                _file.Dispose()
                Throw New InvalidDataException("No MP3 frames in " & fileName)
            End If
            _format = WaveFormat.CreateIeeeFloatWaveFormat(_file.SampleRate, _file.Channels)
        End Sub

        Public Overrides ReadOnly Property WaveFormat As WaveFormat
            Get
                Return _format
            End Get
        End Property

        Public Overrides ReadOnly Property Length As Long
            Get
                Return _file.Length
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                Return _file.Position
            End Get
            Set(value As Long)
                _file.Position = value
            End Set
        End Property

        Public Overrides Function Read(buffer As Byte(), offset As Integer, count As Integer) As Integer
            Return _file.ReadSamples(buffer, offset, count - count Mod _format.BlockAlign)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _file.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

    ''' <summary>
    ''' The sound device: plays the provider at real-time pace on a worker thread. The samples go to a
    ''' numbered .wav in the folder named by AUDIO_OUT, if set, and are dropped otherwise.
    ''' PlaybackStopped is posted once per play to the context that created the device.
    ''' </summary>
    Public Class WaveOutEvent
        Implements IWavePlayer

        Private Shared ReadOnly FileLock As New Object()
        Private ReadOnly _context As SynchronizationContext = SynchronizationContext.Current
        Private ReadOnly _gate As New Object()
        Private _provider As IWaveProvider
        Private _state As PlaybackState = PlaybackState.Stopped
        Private _stopRequested As Boolean
        Private _worker As Thread

        Public Event PlaybackStopped As EventHandler(Of StoppedEventArgs) Implements IWavePlayer.PlaybackStopped

        ''' <summary>
        ''' Any value is accepted and used as a sample gain. The real device sets its volume on the
        ''' output and rejects values outside 0 to 1.
        ''' </summary>
        Public Property Volume As Single = 1.0F Implements IWavePlayer.Volume

        Public ReadOnly Property PlaybackState As PlaybackState Implements IWavePlayer.PlaybackState
            Get
                Return _state
            End Get
        End Property

        Public ReadOnly Property OutputWaveFormat As WaveFormat Implements IWavePlayer.OutputWaveFormat
            Get
                Return If(_provider Is Nothing, Nothing, _provider.WaveFormat)
            End Get
        End Property

        Public Sub Init(waveProvider As IWaveProvider) Implements IWavePlayer.Init
            _provider = waveProvider
        End Sub

        Public Sub Play() Implements IWavePlayer.Play
            If _provider Is Nothing Then Throw New InvalidOperationException("Must call Init first")
            SyncLock _gate
                If _state = PlaybackState.Playing Then Return
                Dim wasPaused As Boolean = _state = PlaybackState.Paused
                _state = PlaybackState.Playing
                Monitor.PulseAll(_gate)
                If wasPaused Then Return
                _stopRequested = False
            End SyncLock
            _worker = New Thread(AddressOf PlayLoop) With {.IsBackground = True}
            _worker.Start()
        End Sub

        Public Sub Pause() Implements IWavePlayer.Pause
            SyncLock _gate
                If _state = PlaybackState.Playing Then _state = PlaybackState.Paused
            End SyncLock
        End Sub

        Public Sub [Stop]() Implements IWavePlayer.Stop
            Dim worker As Thread
            SyncLock _gate
                If _state = PlaybackState.Stopped Then Return
                _stopRequested = True
                _state = PlaybackState.Stopped
                Monitor.PulseAll(_gate)
                worker = _worker
            End SyncLock
            If worker IsNot Nothing AndAlso worker IsNot Thread.CurrentThread Then worker.Join()
        End Sub

        Private Sub PlayLoop()
            Dim format As WaveFormat = _provider.WaveFormat
            ' Each pass reads about 1/20 s, rounded down to whole blocks but never less than one
            ' block. For example, 44100 Hz stereo float at 352800 bytes per second gives 17640
            ' bytes. The real device instead sizes its buffers from DesiredLatency split across
            ' NumberOfBuffers.
            Dim buffer(Math.Max(format.BlockAlign, (format.AverageBytesPerSecond \ 20 \ format.BlockAlign) * format.BlockAlign) - 1) As Byte
            Dim writer As WaveFileWriter = OpenOutputFile(format)
            Dim failure As Exception = Nothing
            Dim clock As Stopwatch = Stopwatch.StartNew()
            Dim playedMs As Double = 0
            Try
                Do
                    SyncLock _gate
                        While _state = PlaybackState.Paused AndAlso Not _stopRequested
                            clock.Stop()
                            Monitor.Wait(_gate)
                            clock.Start()
                        End While
                        If _stopRequested Then Exit Do
                    End SyncLock
                    Dim read As Integer = _provider.Read(buffer, 0, buffer.Length)
                    If read <= 0 Then Exit Do
                    ApplyVolume(buffer, read, format)
                    If writer IsNot Nothing Then writer.Write(buffer, 0, read)
                    playedMs += read * 1000.0 / format.AverageBytesPerSecond
                    Dim ahead As Integer = CInt(playedMs - clock.Elapsed.TotalMilliseconds)
                    If ahead > 0 Then
                        SyncLock _gate
                            If Not _stopRequested Then Monitor.Wait(_gate, ahead)
                        End SyncLock
                    End If
                Loop
            Catch ex As Exception
                failure = ex
            Finally
                If writer IsNot Nothing Then writer.Dispose()
            End Try
            SyncLock _gate
                _state = PlaybackState.Stopped
            End SyncLock
            Dim args As New StoppedEventArgs(failure)
            If _context IsNot Nothing Then
                _context.Post(Sub(o) RaiseEvent PlaybackStopped(Me, args), Nothing)
            Else
                RaiseEvent PlaybackStopped(Me, args)
            End If
        End Sub

        Private Sub ApplyVolume(buffer As Byte(), count As Integer, format As WaveFormat)
            Dim gain As Single = Volume
            If gain = 1.0F Then Return
            ' Only IEEE float and 16-bit samples are scaled, so any other format plays at full
            ' level whatever Volume holds. The real device applies its volume regardless of the
            ' format.
            If format.Encoding = WaveFormatEncoding.IeeeFloat Then
                For i As Integer = 0 To count - 4 Step 4
                    BitConverter.GetBytes(BitConverter.ToSingle(buffer, i) * gain).CopyTo(buffer, i)
                Next
            ElseIf format.BitsPerSample = 16 Then
                For i As Integer = 0 To count - 2 Step 2
                    BitConverter.GetBytes(CShort(BitConverter.ToInt16(buffer, i) * gain)).CopyTo(buffer, i)
                Next
            End If
        End Sub

        Private Shared Function OpenOutputFile(format As WaveFormat) As WaveFileWriter
            Dim folder As String = Environment.GetEnvironmentVariable("AUDIO_OUT")
            If String.IsNullOrEmpty(folder) Then Return Nothing
            SyncLock FileLock
                Directory.CreateDirectory(folder)
                Dim number As Integer = 1
                While File.Exists(Path.Combine(folder, number.ToString("0000") & ".wav"))
                    number += 1
                End While
                Return New WaveFileWriter(Path.Combine(folder, number.ToString("0000") & ".wav"), format)
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub

    End Class

End Namespace
