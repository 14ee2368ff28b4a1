' Exercises the MP3 player form in demo mode on silent wav files of exact lengths, so times,
' labels and recording lengths are predictable. Abrir seeds the saved playlist, opens the player
' and checks the 30 second demo notice. Seek fakes a click on the progress bar through its
' protected mouse handlers. The tests check titles, times, selection, volume and mode behaviour.
' Where AUDIO_OUT is set, they also check the lengths of the recorded output.
Imports AvisosPro

Public Class PlayerTests

    ''' <summary>Opens the player in demo mode, on the given playlist or the saved one; its trial notice is closed.</summary>
    Private Shared Function Abrir(mensajes As Guion, ParamArray canciones As String()) As FormReproductorMP3
        ' The saved playlist is replaced only when songs are given. With none, the player loads
        ' whatever was saved before, and the second half of the first test relies on that.
        If canciones.Length > 0 Then AvisosPro.My.Settings.LastPlaylistPaths = String.Join(Environment.NewLine, canciones)
        Dim p As New FormReproductorMP3(False)
        p.Show()
        Pump(200)
        Assert.Contains(mensajes.Textos, Function(t) t.Contains("30 segundos"))
        Return p
    End Function

    Private Shared Sub Seek(p As FormReproductorMP3, fraccion As Double)
        ' The click's x is a fraction of the bar's width: on a 200-pixel bar, 0.7 gives x = 140,
        ' which on a 40 s song points near 28 s.
        Dim x As Integer = CInt(p.pbProgreso.Width * fraccion)
        For Each metodo As String In {"OnMouseDown", "OnMouseUp"}
            ' Down then up at the same point, as a real click would send them.
            GetType(Control).GetMethod(metodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.pbProgreso, {New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0)})
        Next
    End Sub

    <Fact>
    Public Sub ThePlayerPlaysPausesSeeksGoesOnByItselfAndCutsDemoSongsAt30Seconds()
        SettingsPorDefecto()
        Dim salida As String = SalidaDeAudio()
        Dim largo As String = Cancion("largo.wav", 40)
        Dim corto As String = Cancion("corto.wav", 1)
        Using mensajes As New Guion(), p As FormReproductorMP3 = Abrir(mensajes, largo, corto)
            Assert.Equal({"largo.wav", "corto.wav"}, p.lbListaReproduccion.Items.Cast(Of String)())

            p.btnReproducir.PerformClick()
            ' Waiting for the 00:40 total confirms the long song has loaded before it is paused.
            Assert.True(Esperar(Function() p.lblTiempoTotal.Text = "00:40"))
            Assert.Equal("largo", p.lblTituloCancion.Text)
            p.btnReproducir.PerformClick()
            Pump(300)
            ' The second click paused playback, so the current time read here must not move during
            ' the next 1.2 s.
            Dim pausado As String = p.lblTiempoActual.Text
            Pump(1200)
            Assert.Equal(pausado, p.lblTiempoActual.Text)
            p.btnReproducir.PerformClick()

            Seek(p, 0.7)
            ' 0.7 of 40 s lands near 28 s, so the label passes 00:29 shortly before the 30 s demo
            ' cut.
            Assert.True(Esperar(Function() p.lblTiempoActual.Text = "00:29", 2000))
            Assert.True(Esperar(Function() p.lblTituloCancion.Text = "corto", 4000), "cut at 30 s, the next song starts")
            Assert.True(Esperar(Function() p.lblTituloCancion.Text = "largo", 3000), "at its end the next song starts by itself")
            p.btnDetener.PerformClick()
            Assert.False(p.tbVolumen.Enabled)
            p.btnReproducir.PerformClick()
            ' Stop disables the volume slider, and the next Play must enable it again.
            Assert.True(p.tbVolumen.Enabled, "Play after Stop gives the volume back")
            p.btnDetener.PerformClick()
            p.Close()
        End Using
        ' The second recording is corto.wav played whole, between the cut long song and its
        ' restart.
        Assert.InRange(Reproducidos(salida)(1), 0.95, 1.05)

        ' With no songs given, the playlist saved by the previous block is reloaded with both
        ' names in their order.
        Using mensajes As New Guion(), p As FormReproductorMP3 = Abrir(mensajes)
            Assert.Equal({"largo.wav", "corto.wav"}, p.lbListaReproduccion.Items.Cast(Of String)())
            p.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NextAndPreviousFollowTheMode()
        SettingsPorDefecto()
        SalidaDeAudio()
        Dim canciones As String() = {Cancion("a.wav", 5), Cancion("b.wav", 5), Cancion("c.wav", 5)}
        ' The dialog text holds each path in quotes, separated by spaces, so all three files are
        ' chosen at once.
        Using mensajes As New Guion(ElegirArchivo(String.Join(" ", canciones.Select(Function(c) """" & c & """")))), p As FormReproductorMP3 = Abrir(mensajes)
            p.btnCargarArchivos.PerformClick()
            Assert.Equal({"a.wav", "b.wav", "c.wav"}, p.lbListaReproduccion.Items.Cast(Of String)())
            ' Previous from the first song wraps to the last (c), and Next from the last wraps
            ' back to the first (a).
            p.btnAnterior.PerformClick()
            Assert.Equal("c", p.lblTituloCancion.Text)
            p.btnSiguiente.PerformClick()
            Assert.Equal("a", p.lblTituloCancion.Text)

            ' In repeat-song mode both Next and Previous keep the current song.
            p.btnRepetirCancion.PerformClick()
            p.btnSiguiente.PerformClick()
            Assert.Equal("a", p.lblTituloCancion.Text)
            p.btnAnterior.PerformClick()
            Assert.Equal("a", p.lblTituloCancion.Text)

            p.btnReproAleatoria.PerformClick()
            ' In random mode each of five Next clicks must land on a song other than the one
            ' showing.
            For i As Integer = 1 To 5
                Dim antes As String = p.lblTituloCancion.Text
                Pump(50)
                p.btnSiguiente.PerformClick()
                Assert.NotEqual(antes, p.lblTituloCancion.Text)
            Next
            p.btnDetener.PerformClick()
            p.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TwoSongsOfOneNameInDifferentFoldersKeepTheirOwnPlaceInTheList()
        SettingsPorDefecto()
        SalidaDeAudio()
        Dim primera As String = Cancion("igual.wav", 5)
        ' The same file name in a subfolder, so only the full path tells the two entries apart.
        Dim segunda As String = Path.Combine(Path.GetDirectoryName(primera), "otra", "igual.wav")
        Directory.CreateDirectory(Path.GetDirectoryName(segunda))
        File.Copy(primera, segunda, True)
        Using mensajes As New Guion(), p As FormReproductorMP3 = Abrir(mensajes, primera, segunda, Cancion("ultima.wav", 5))
            p.lbListaReproduccion.SelectedIndex = 1
            p.btnReproducir.PerformClick()
            Assert.True(Esperar(Function() p.lblTiempoTotal.Text = "00:05"))
            ' Playing the second "igual" keeps the selection on index 1 instead of moving it to
            ' the first entry with that name; Next then goes to the third entry.
            Assert.Equal(1, p.lbListaReproduccion.SelectedIndex)
            p.btnSiguiente.PerformClick()
            Assert.Equal("ultima", p.lblTituloCancion.Text)
            p.btnDetener.PerformClick()
            p.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DuckingFadesToTenAndBackAndReturnsFalseWhenNothingNeedsFading()
        SettingsPorDefecto()
        Using mensajes As New Guion(), p As FormReproductorMP3 = Abrir(mensajes)
            Dim bajado As Boolean = False
            AddHandler p.MusicFadeOutCompleted, Sub() bajado = True
            ' From the default 50, lowering returns True and raises MusicFadeOutCompleted once the
            ' volume reaches 10. Asking again at 10 returns False, as there is nothing to fade;
            ' the same holds for raising at 50.
            Assert.True(p.AjustarVolumenParaAlerta(True))
            Assert.True(Esperar(Function() bajado, 3000))
            Assert.Equal(10, p.tbVolumen.Value)
            Assert.False(p.AjustarVolumenParaAlerta(True))
            Assert.True(p.AjustarVolumenParaAlerta(False))
            Assert.True(Esperar(Function() p.tbVolumen.Value = 50, 3000))
            Assert.False(p.AjustarVolumenParaAlerta(False))

            Assert.True(p.AjustarVolumenParaAlerta(True))
            Pump(300)
            ' A second lowering during the fade still returns True. The later raise must go back
            ' to 50, the level before the first lowering, not the mid-fade value.
            Assert.True(p.AjustarVolumenParaAlerta(True), "a second lowering in the middle of the fade")
            Assert.True(Esperar(Function() p.tbVolumen.Value = 10, 3000))
            Assert.True(p.AjustarVolumenParaAlerta(False))
            Assert.True(Esperar(Function() p.tbVolumen.Value = 50, 3000), "back to the level before the first lowering")
            p.Close()
        End Using
    End Sub

End Class
