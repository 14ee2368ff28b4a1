Public Class AudioTests

    <Fact>
    Public Sub GestionDeAudiosListsDurationsPlaysAndStops()
        SettingsPorDefecto()
        Dim salida As String = SalidaDeAudio()
        Using datos As New DatosJuntoAlHost(), f As New AvisosPro.FormGestionAudios(False)
            f.Show()
            Pump(100)
            Dim filas As Dictionary(Of String, String) = f.lvAudios.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)
            Assert.Equal("00:02", filas("tono.mp3"))
            Assert.Equal("00:01", filas("aviso.wav"))

            f.lvAudios.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "tono.mp3").Selected = True
            f.btnReproducirAudio.PerformClick()
            Pump(2600)
            f.btnReproducirAudio.PerformClick()
            Pump(300)
            f.btnPararAudio.PerformClick()

            Dim tocados As Double() = Reproducidos(salida)
            Assert.Equal(2, tocados.Length)
            Assert.InRange(tocados(0), 2.0, 2.1)
            Assert.InRange(tocados(1), 0.1, 1.0)
            f.Close()
        End Using
    End Sub

End Class
