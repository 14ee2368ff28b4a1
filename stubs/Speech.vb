' Stand-in for System.Speech.Synthesis, which Mono does not have. espeak-ng does the synthesis and
' the WaveOutEvent stand-in plays it.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports NAudio.Wave

Namespace System.Speech.Synthesis

    Public Enum VoiceGender
        NotSet
        Male
        Female
        Neutral
    End Enum

    ''' <summary>
    ''' Only NotSet is defined, whereas the real enum also has Child, Teen, Adult and Senior.
    ''' </summary>
    Public Enum VoiceAge
        NotSet = 0
    End Enum

    Public Class VoiceInfo
        Public ReadOnly Property Name As String
        Public ReadOnly Property Culture As CultureInfo
        Public ReadOnly Property Gender As VoiceGender
        ''' <summary>
        ''' Every voice reports this fixed vendor. The real VoiceInfo takes its vendor from the
        ''' installed voice, and its Id is public rather than Friend.
        ''' </summary>
        Public ReadOnly Property Vendor As String = "eSpeak NG"
        ' The voice argument that espeak-ng takes.
        Friend ReadOnly Property Id As String

        Friend Sub New(id As String, name As String, culture As CultureInfo, gender As VoiceGender)
            Me.Id = id
            Me.Name = name
            Me.Culture = culture
            Me.Gender = gender
        End Sub
    End Class

    Public Class InstalledVoice
        Public ReadOnly Property VoiceInfo As VoiceInfo
        Public Property Enabled As Boolean = True

        Friend Sub New(info As VoiceInfo)
            VoiceInfo = info
        End Sub
    End Class

    ''' <summary>
    ''' These arguments lack the Prompt property that the real ones carry, so a handler cannot tell
    ''' which prompt finished.
    ''' </summary>
    Public Class SpeakCompletedEventArgs
        Inherits AsyncCompletedEventArgs

        Friend Sub New([error] As Exception, cancelled As Boolean)
            MyBase.New([error], cancelled, Nothing)
        End Sub
    End Class

    Public Class SpeechSynthesizer
        Implements IDisposable

        Private Shared _voices As List(Of VoiceInfo)
        Private ReadOnly _context As SynchronizationContext = SynchronizationContext.Current
        Private ReadOnly _gate As New Object()
        ' Each prompt: the espeak-ng arguments and the SSML.
        Private ReadOnly _prompts As New Queue(Of KeyValuePair(Of String, String))()
        Private _worker As Thread
        Private _process As Process
        Private _device As WaveOutEvent
        Private _generation As Integer
        Private _rate As Integer
        Private _volume As Integer = 100

        Public Event SpeakCompleted As EventHandler(Of SpeakCompletedEventArgs)

        Public Sub New()
            Dim all As List(Of VoiceInfo) = InstalledVoiceInfos()
            ' The voice of the user's language, else espeak-ng's default voice.
            Dim language As String = CultureInfo.CurrentUICulture.Name
            ' The real synthesizer starts with the voice chosen in the system's speech settings
            ' rather than one picked by UI culture.
            Voice = If(all.FirstOrDefault(Function(v) language <> "" AndAlso v.Culture.Name.Equals(language, StringComparison.OrdinalIgnoreCase)),
                       If(all.FirstOrDefault(Function(v) v.Id = "en-gb"), all.FirstOrDefault()))
        End Sub

        Public ReadOnly Property Voice As VoiceInfo

        Public Property Rate As Integer
            Get
                Return _rate
            End Get
            Set(value As Integer)
                If value < -10 OrElse value > 10 Then Throw New ArgumentOutOfRangeException(NameOf(Rate))
                _rate = value
            End Set
        End Property

        Public Property Volume As Integer
            Get
                Return _volume
            End Get
            Set(value As Integer)
                If value < 0 OrElse value > 100 Then Throw New ArgumentOutOfRangeException(NameOf(Volume))
                _volume = value
            End Set
        End Property

        ''' <summary>
        ''' This does nothing here, because speech always plays through a new WaveOutEvent, whereas
        ''' the real method redirects output that was sent elsewhere.
        ''' </summary>
        Public Sub SetOutputToDefaultAudioDevice()
        End Sub

        Public Function GetInstalledVoices() As ReadOnlyCollection(Of InstalledVoice)
            Return InstalledVoiceInfos().Select(Function(v) New InstalledVoice(v)).ToList().AsReadOnly()
        End Function

        Public Sub SelectVoice(name As String)
            Dim found As VoiceInfo = InstalledVoiceInfos().FirstOrDefault(Function(v) v.Name = name)
            If found Is Nothing Then Throw New ArgumentException("Cannot set voice. No matching voice is installed or the voice was disabled.", NameOf(name))
            _Voice = found
        End Sub

        Public Sub SelectVoiceByHints(gender As VoiceGender, Optional age As VoiceAge = VoiceAge.NotSet, Optional voiceAlternate As Integer = 0, Optional culture As CultureInfo = Nothing)
            Dim found As VoiceInfo = InstalledVoiceInfos().FirstOrDefault(
                Function(v) (culture Is Nothing OrElse v.Culture.Name.Equals(culture.Name, StringComparison.OrdinalIgnoreCase)) AndAlso
                            (gender = VoiceGender.NotSet OrElse gender = VoiceGender.Neutral OrElse v.Gender = gender))
            If found IsNot Nothing AndAlso (culture IsNot Nothing OrElse gender = VoiceGender.Male OrElse gender = VoiceGender.Female) Then _Voice = found
        End Sub

        ''' <summary>Queues the SSML; SpeakCompleted follows once it has been played.</summary>
        Public Sub SpeakSsmlAsync(textToSpeak As String)
            ' This returns nothing, whereas the real method returns the Prompt it queued.
            Dim arguments As String = $"-m -v {Voice.Id} -s {CInt(175 * Math.Pow(3, _rate / 10.0))} -a {_volume} --stdin --stdout"
            SyncLock _gate
                _prompts.Enqueue(New KeyValuePair(Of String, String)(arguments, textToSpeak))
                If _worker Is Nothing Then
                    _worker = New Thread(AddressOf SpeakLoop) With {.IsBackground = True}
                    _worker.Start()
                End If
            End SyncLock
        End Sub

        ''' <summary>Stops the prompt playing and drops the queued ones, each completed as cancelled.</summary>
        Public Sub SpeakAsyncCancelAll()
            Dim cancelled As Integer
            SyncLock _gate
                cancelled = _prompts.Count
                _prompts.Clear()
                _generation += 1
                Try
                    If _process IsNot Nothing Then _process.Kill()
                Catch ex As InvalidOperationException
                End Try
                If _device IsNot Nothing Then _device.Stop()
            End SyncLock
            For i As Integer = 1 To cancelled
                Complete(Nothing, True)
            Next
        End Sub

        Private Sub SpeakLoop()
            Do
                Dim prompt As KeyValuePair(Of String, String)
                Dim generation As Integer
                SyncLock _gate
                    If _prompts.Count = 0 Then
                        _worker = Nothing
                        Return
                    End If
                    prompt = _prompts.Dequeue()
                    generation = _generation
                End SyncLock
                Dim failure As Exception = Nothing
                Try
                    Speak(prompt, generation)
                Catch ex As Exception
                    failure = ex
                End Try
                SyncLock _gate
                    Complete(failure, generation <> _generation)
                End SyncLock
            Loop
        End Sub

        Private Sub Speak(prompt As KeyValuePair(Of String, String), generation As Integer)
            Dim info As New ProcessStartInfo("espeak-ng", prompt.Key) With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
            Dim wav As New MemoryStream()
            SyncLock _gate
                If generation <> _generation Then Return
                _process = Process.Start(info)
            End SyncLock
            _process.StandardInput.Write(prompt.Value)
            _process.StandardInput.Close()
            _process.StandardOutput.BaseStream.CopyTo(wav)
            _process.WaitForExit()
            Dim exitCode As Integer = _process.ExitCode
            SyncLock _gate
                _process = Nothing
                If generation <> _generation Then Return
            End SyncLock
            If exitCode <> 0 Then Throw New InvalidOperationException($"espeak-ng exited with {exitCode}")
            wav.Position = 0
            Using reader As New WaveFileReader(wav), done As New ManualResetEvent(False)
                SyncLock _gate
                    If generation <> _generation Then Return
                    _device = New WaveOutEvent()
                End SyncLock
                Dim failure As Exception = Nothing
                AddHandler _device.PlaybackStopped, Sub(s, e)
                                                        failure = e.Exception
                                                        done.Set()
                                                    End Sub
                _device.Init(reader)
                _device.Play()
                done.WaitOne()
                SyncLock _gate
                    _device = Nothing
                End SyncLock
                If failure IsNot Nothing Then Throw failure
            End Using
        End Sub

        Private Sub Complete([error] As Exception, cancelled As Boolean)
            Dim args As New SpeakCompletedEventArgs([error], cancelled)
            If _context IsNot Nothing Then
                _context.Post(Sub(o) RaiseEvent SpeakCompleted(Me, args), Nothing)
            Else
                RaiseEvent SpeakCompleted(Me, args)
            End If
        End Sub

        Private Shared Function InstalledVoiceInfos() As List(Of VoiceInfo)
            If _voices Is Nothing Then
                Dim list As New List(Of VoiceInfo)
                Dim info As New ProcessStartInfo("espeak-ng", "--voices") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using p As Process = Process.Start(info)
                    p.StandardOutput.ReadLine()
                    Do
                        Dim line As String = p.StandardOutput.ReadLine()
                        If line Is Nothing Then Exit Do
                        ' Pty Language Age/Gender VoiceName File Other-Languages
                        Dim cols As String() = line.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                        If cols.Length < 5 Then Continue Do
                        Dim culture As CultureInfo
                        Try
                            culture = CultureInfo.GetCultureInfo(cols(1))
                        Catch ex As CultureNotFoundException
                            culture = CultureInfo.InvariantCulture
                        End Try
                        Dim gender As VoiceGender = If(cols(2).EndsWith("F"), VoiceGender.Female, If(cols(2).EndsWith("M"), VoiceGender.Male, VoiceGender.NotSet))
                        list.Add(New VoiceInfo(cols(1), cols(3).Replace("_"c, " "c), culture, gender))
                    Loop
                    p.WaitForExit()
                End Using
                _voices = list
            End If
            Return _voices
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SpeakAsyncCancelAll()
        End Sub

    End Class

End Namespace
