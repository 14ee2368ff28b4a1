' Opens the voice dialog from the main form's menu, picks Spanish (Spain) at rate 3, tries pitches
' 0 and 2, saves, then checks the stored settings and the main form's live synthesizer.
Imports System.Speech.Synthesis

Public Class VoiceTests

    <Fact>
    Public Sub VoiceSettingsListTryAndSaveAVoiceThatTheSchedulerTakes()
        SettingsPorDefecto()
        Dim salida As String = SalidaDeAudio()
        Using datos As New DatosJuntoAlHost(), f As New AvisosPro.Form1()
            f.Show()
            EventosDe(f).Clear()
            f.GestionDeVocesToolStripMenuItem.PerformClick()
            Pump(200)
            Dim voz As AvisosPro.FormConfiguracionVoz = Application.OpenForms.OfType(Of AvisosPro.FormConfiguracionVoz)().Single()
            ' FindIndex gives -1 when no entry starts with "Spanish (Spain) (", which the next
            ' assert rejects.
            Dim espanol As Integer = voz.cbVocesDisponibles.Items.Cast(Of String)().ToList().FindIndex(Function(t) t.StartsWith("Spanish (Spain) ("))
            Assert.True(espanol >= 0)
            voz.cbVocesDisponibles.SelectedIndex = espanol
            voz.trkVelocidadVoz.Value = 3
            For Each tono As Integer In {0, 2}
                voz.trkTonoVoz.Value = tono
                voz.btnProbarVoz.PerformClick()
                ' Save stays disabled during a test and must re-enable before the next pitch.
                Assert.False(voz.btnGuardar.Enabled)
                Assert.True(Esperar(Function() voz.btnGuardar.Enabled, 15000))
            Next
            ' Sorting fixes file order; the two pitches must yield exactly two differing
            ' recordings.
            Dim pruebas As String() = Directory.GetFiles(salida, "*.wav").OrderBy(Function(a) a).ToArray()
            Assert.Equal(2, pruebas.Length)
            Assert.NotEqual(File.ReadAllBytes(pruebas(0)), File.ReadAllBytes(pruebas(1)))

            voz.btnGuardar.PerformClick()
            Pump(100)
            ' The list suffix is dropped on save; rate is stored as text, while pitch is stored as
            ' the last loop value, 2.
            Assert.Equal("Spanish (Spain)", AvisosPro.My.Settings.VozTTSSeleccionada)
            Assert.Equal("3", AvisosPro.My.Settings.VelocidadVozTTS)
            Assert.Equal(2, AvisosPro.My.Settings.TonoVozTTS)
            ' Reads Form1's non-public instance property to confirm the saved voice and rate took
            ' effect.
            Dim sintetizador As SpeechSynthesizer = CType(GetType(AvisosPro.Form1).GetProperty("_speechSynthesizer", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), SpeechSynthesizer)
            Assert.Equal("Spanish (Spain)", sintetizador.Voice.Name)
            Assert.Equal(3, sintetizador.Rate)
            f.Close()
        End Using
    End Sub

End Class
