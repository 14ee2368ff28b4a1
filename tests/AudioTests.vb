''' <summary>
''' Opens the audio manager on the shipped sounds plus a generated 3 s wav, and checks the durations
''' it lists. It then plays, restarts, stops and plays again, measuring what the device recorded.
''' The first tono.mp3 preview gets 2.6 s, past its 2 s length, so it is recorded whole. Its replay
''' is stopped after 0.3 s, and the extensible file then gets 3.4 s to finish.
''' </summary>
Public Class AudioTests

    <Fact>
    Public Sub GestionDeAudiosListsDurationsPlaysAndStops()
        SettingsPorDefecto()
        Dim salida As String = SalidaDeAudio()
        Using datos As New DatosJuntoAlHost()
            ' 3 s in the extensible layout that tools write for 24- and 32-bit samples.
            File.Copy(Cancion("extensible.wav", 3, New NAudio.Wave.WaveFormatExtensible(8000, 32, 2)), Path.Combine(Application.StartupPath, "Audios", "extensible.wav"), True)
            Using f As New AvisosPro.FormGestionAudios(False)
                f.Show()
                Pump(100)
                Dim filas As Dictionary(Of String, String) = f.lvAudios.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)
                Assert.Equal("00:02", filas("tono.mp3"))
                Assert.Equal("00:01", filas("aviso.wav"))
                Assert.Equal("00:03", filas("extensible.wav"))

                f.lvAudios.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "tono.mp3").Selected = True
                f.btnReproducirAudio.PerformClick()
                Pump(2600)
                f.btnReproducirAudio.PerformClick()
                Pump(300)
                f.btnPararAudio.PerformClick()
                f.lvAudios.SelectedItems.Clear()
                f.lvAudios.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "extensible.wav").Selected = True
                f.btnReproducirAudio.PerformClick()
                Pump(3400)

                Dim tocados As Double() = Reproducidos(salida)
                ' Three recordings are expected in order: tono.mp3 whole (about 2 s), its replay
                ' cut by Stop, and the extensible file whole (about 3 s).
                Assert.Equal(3, tocados.Length)
                Assert.InRange(tocados(0), 2.0, 2.1)
                Assert.InRange(tocados(1), 0.1, 1.0)
                Assert.InRange(tocados(2), 2.95, 3.05)
                f.Close()
            End Using
            ' The copy is removed by hand because the Audios folder may have existed already, and
            ' in that case DatosJuntoAlHost leaves the folder and its contents in place.
            File.Delete(Path.Combine(Application.StartupPath, "Audios", "extensible.wav"))
        End Using
    End Sub

End Class
