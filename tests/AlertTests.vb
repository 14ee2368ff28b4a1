' Drives an immediate alert from the main menu through to the sound device, checking what was
' recorded. The test opens the alert window and, from it, the audio viewer. It previews two files
' and picks one back into the alert. It then sends a text and reads the lengths of the recorded
' output files in order. Form1's event list is emptied first so the demo template's events add
' nothing to the recording.
Imports AvisosPro

Public Class AlertTests

    <Fact>
    Public Sub AnImmediateAlertPlaysThePickedSoundThenSpeaksTheTextWithTheDemoPrefix()
        SettingsPorDefecto()
        Dim salida As String = SalidaDeAudio()
        Using datos As New DatosJuntoAlHost(), f As New Form1()
            f.Show()
            EventosDe(f).Clear()
            f.AvisoInmediatoToolStripMenuItem.PerformClick()
            Pump(100)
            Dim aviso As FormularioAvisoInmediato = Application.OpenForms.OfType(Of FormularioAvisoInmediato)().Single()
            aviso.btnSonidoInmediato.PerformClick()
            Pump(200)
            Dim visor As FormAudiosViewer = Application.OpenForms.OfType(Of FormAudiosViewer)().Single()
            Dim filas As Dictionary(Of String, ListViewItem) = visor.lvAudios.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.Text)
            Assert.Equal("00:02", filas("tono.mp3").SubItems(1).Text)
            Assert.Equal("00:01", filas("aviso.wav").SubItems(1).Text)

            filas("tono.mp3").Selected = True
            visor.btnPlayAudio.PerformClick()
            Pump(300)
            filas("aviso.wav").Selected = True
            ' OnDoubleClick is protected, so it is invoked by reflection to stand for a user's
            ' double-click on the selected row.
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(visor.lvAudios, {EventArgs.Empty})
            Pump(300)
            Assert.True(visor.btnStopAudio.Enabled, "a double-click on another file while a preview plays leaves the new preview playing")
            visor.btnStopAudio.PerformClick()
            visor.btnSelectAudio.PerformClick()
            Pump(100)
            Assert.Equal("aviso.wav", aviso.txtRutaSonidoInmediato.Text)

            aviso.txtTextoAvisoInmediato.Text = "Hola"
            aviso.btnEnviarInmediato.PerformClick()
            Assert.True(Esperar(Function() aviso.IsDisposed, 20000), "the form closes when the alert ends")
            Assert.Equal("(PRUEBA DE AVISOS PRO) Hola", Campo(f, "_currentAlertSpokenText"))
            Dim tocados As Double() = Reproducidos(salida)
            ' The four recordings are, in order: the tono.mp3 preview cut short by the
            ' double-click, the aviso.wav preview cut by Stop, the picked 1 s aviso.wav played
            ' whole, and then the spoken text.
            Assert.Equal(4, tocados.Length)
            Assert.InRange(tocados(0), 0.1, 1.0)
            Assert.InRange(tocados(1), 0.2, 1.0)
            Assert.InRange(tocados(2), 0.95, 1.05)
            Assert.True(tocados(3) > 0.5, "the text is spoken")
            f.Close()
        End Using
    End Sub

End Class
