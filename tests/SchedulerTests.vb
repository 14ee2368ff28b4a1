''' <summary>
''' Runs Form1's scheduler on events placed in the current minute and checks what the sound device
''' recorded. Anunciar replaces the event list and waits for the full alert panel to appear and
''' hide. It then returns the recording lengths in order. A played sound comes first and the spoken
''' message follows, so the 1 s aviso.wav gives two recordings. The tests cover missing and broken
''' sounds, an out-of-range speech rate, and music lowered under events.
''' </summary>
Public Class SchedulerTests

    ''' <summary>
    ''' Every day of the week, so the events fire whatever today is.
    ''' </summary>
    Private Shared ReadOnly TodosLosDias As List(Of DayOfWeek) = [Enum].GetValues(GetType(DayOfWeek)).Cast(Of DayOfWeek)().ToList()

    ''' <summary>Puts the events at the current minute and waits until the scheduler has played them; an empty message gives sound-only events.</summary>
    Private Shared Function Anunciar(f As AvisosPro.Form1, mensaje As String, ParamArray sonidos As String()) As Double()
        Dim salida As String = SalidaDeAudio()
        Dim eventos As List(Of AvisosPro.Eventos) = EventosDe(f)
        eventos.Clear()
        Dim minuto As TimeSpan = MinutoActual()
        For i As Integer = 0 To sonidos.Length - 1
            ' Each message gets its index appended, as in "Aviso 0" and "Aviso 1"; an empty
            ' message stays empty, giving a sound-only event.
            eventos.Add(New AvisosPro.Eventos With {.Hora = minuto, .Mensaje = If(mensaje = "", "", mensaje & " " & i), .RutaSonido = sonidos(i), .DiasSemana = TodosLosDias})
        Next
        Assert.True(Esperar(Function() f.pnlAvisoCompleto.Visible, 5000))
        Assert.True(Esperar(Function() Not f.pnlAvisoCompleto.Visible, 30000))
        Return Reproducidos(salida)
    End Function

    <Theory>
    <InlineData("aviso.wav", 2)>
    <InlineData("falta.wav", 1)>
    <InlineData("roto.mp3", 1)>
    Public Sub AnEventPlaysItsSoundThenSpeaksOrSpeaksAlone(sonido As String, reproducciones As Integer)
        SettingsPorDefecto()
        Dim roto As String = Path.Combine(Path.GetTempPath(), "roto.mp3")
        File.WriteAllBytes(roto, Enumerable.Range(0, 3000).Select(Function(i) CByte(i * 7 Mod 251)).ToArray())
        Using datos As New DatosJuntoAlHost(), f As New AvisosPro.Form1()
            f.Show()
            ' For the missing file and the generated roto.mp3, the theory expects a single
            ' recording: the spoken message alone.
            Dim ruta As String = If(sonido = "roto.mp3", roto, Path.Combine(Application.StartupPath, "Audios", sonido))
            Dim tocados As Double() = Anunciar(f, "Aviso", ruta)
            Assert.Equal(reproducciones, tocados.Length)
            ' Only when the sound plays is the first recording the 1 s aviso.wav.
            If reproducciones = 2 Then Assert.InRange(tocados(0), 0.95, 1.05)
            Assert.True(tocados.Last() > 0.3, "the message is spoken")
            Assert.True(Esperar(Function() f.lblMensajeEvento.Text = "No hay próximos eventos programados para hoy.", 2000))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ARateOutsideItsRangeEndsEachEventAndTheQueueGoesOn()
        SettingsPorDefecto()
        Using datos As New DatosJuntoAlHost(), f As New AvisosPro.Form1()
            f.Show()
            ' With the rate set to 20, both events must still play their 1 s sound and the second
            ' must follow the first. Exactly two recordings are expected, so no speech is
            ' recorded.
            AvisosPro.My.Settings.VelocidadVozTTS = "20"
            Dim aviso As String = Path.Combine(Application.StartupPath, "Audios", "aviso.wav")
            Dim tocados As Double() = Anunciar(f, "Aviso", aviso, aviso)
            Assert.Equal(2, tocados.Length)
            Assert.All(tocados, Sub(t) Assert.InRange(t, 0.95, 1.05))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MusicPlayingIsLoweredUnderQueuedEventsAndRestoredAfterThem()
        SettingsPorDefecto()
        AvisosPro.My.Settings.LastPlaylistPaths = Cancion("musica.wav", 40)
        Using datos As New DatosJuntoAlHost(), mensajes As New Guion(), f As New AvisosPro.Form1()
            f.Show()
            EventosDe(f).Clear()
            f.ReproductorMP3ToolStripMenuItem.PerformClick()
            Pump(200)
            Dim p As AvisosPro.FormReproductorMP3 = Application.OpenForms.OfType(Of AvisosPro.FormReproductorMP3)().Single()
            p.btnReproducir.PerformClick()
            Dim bajo As Boolean = False
            ' The flag is set only if the volume reaches 10 while the alert panel is still hidden,
            ' which shows the music was lowered before the first event began.
            AddHandler p.tbVolumen.ValueChanged, Sub() bajo = bajo OrElse (p.tbVolumen.Value = 10 AndAlso Not f.pnlAvisoCompleto.Visible)
            Dim aviso As String = Path.Combine(Application.StartupPath, "Audios", "aviso.wav")
            Dim tocados As Double() = Anunciar(f, "Aviso", aviso, aviso)
            Assert.True(bajo, "lowered to 10 before the events start")
            ' Four recordings: sound then speech for each of the two events, the speech of the
            ' second one last.
            Assert.Equal(4, tocados.Length)
            Assert.True(tocados(3) > 0.3, "the second event is spoken after the first")
            Assert.True(Esperar(Function() p.tbVolumen.Value = 50, 3000))
            ' A sound-only event gives a single recording, and the volume must still return to 50
            ' after it.
            Assert.Single(Anunciar(f, "", aviso))
            Assert.True(Esperar(Function() p.tbVolumen.Value = 50, 3000), "restored after a sound-only event")
            p.Close()
            f.Close()
        End Using
    End Sub

End Class
