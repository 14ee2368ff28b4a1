' Covers the smaller jobs reached from the main menu: company data, the about box, exiting with
' the player open, and settings kept across instances. Each test resets the settings and places
' the demo data beside the host. Modal windows are driven through a Guion, which answers message
' boxes and keeps their texts for the assertions. The checks read My.Settings and the main form
' afterwards, so they verify what was kept, not only what was shown.
Imports AvisosPro

Public Class OtherJobsTests

    <Fact>
    Public Sub CompanyDataPreviewsALogoLimitsTheNameRefusesToSaveInDemoAndCancelKeepsAll()
        SettingsPorDefecto()
        ' A 30×20 image gives the logo preview a known size to compare against.
        Dim png As String = Path.Combine(Path.GetTempPath(), "avisos-logo.png")
        Using b As New Bitmap(30, 20)
            b.Save(png, Imaging.ImageFormat.Png)
        End Using
        ' The Guion picks the PNG in the file dialog that btnExaminarLogo opens, so PerformClick
        ' returns with the logo already chosen.
        Using datos As New DatosJuntoAlHost(), f As New Form1(), g As New Guion(ElegirArchivo(png))
            f.Show()
            f.EmpresaToolStripMenuItem.PerformClick()
            Pump(200)
            Dim empresa As FormConfiguracionEmpresa = Abierto(Of FormConfiguracionEmpresa)()
            empresa.btnExaminarLogo.PerformClick()
            Assert.Null(g.Fallo)
            Assert.Equal(New Size(30, 20), empresa.pbPreviewLogo.Image.Size)

            empresa.txtNombreEmpresa.Text = New String("x"c, 50)
            ' Assigning 50 characters leaves 40, so the box caps the company name at 40.
            Assert.Equal(40, empresa.txtNombreEmpresa.Text.Length)

            empresa.btnGuardar.PerformClick()
            ' In demo mode Save shows exactly one message box; Cancel afterwards must leave the
            ' logo path, the name setting and the main form's label at their defaults.
            Assert.StartsWith("Funcionalidad restringida", g.Textos.Single())
            empresa.btnCancelar.PerformClick()
            Pump(100)
            Assert.Equal("", AvisosPro.My.Settings.RutaLogotipoPersonalizado)
            Assert.Equal("AvisosPro", AvisosPro.My.Settings.NombreEmpresa)
            Assert.Equal("AvisosPro", f.lblNombreEmpresaPrincipal.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTitleDescriptionAndLogoAndHandsTheLinkOn()
        SettingsPorDefecto()
        Using datos As New DatosJuntoAlHost(), f As New Form1(), g As New Guion()
            f.Show()
            f.MenuItemAcercaDe.PerformClick()
            Pump(200)
            Dim acerca As FormAcercaDe = Abierto(Of FormAcercaDe)()
            Assert.Equal("AvisosPro 1.0", acerca.Text)
            Assert.StartsWith("AvisosPro: Tu Asistente", acerca.txtDescripcionPrograma.Text)
            Assert.NotNull(acerca.pbLogoEmpresa.Image)
            ' OnLinkClicked is protected, so it is invoked by reflection with the control's first
            ' link to stand for a click.
            GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(acerca.lnkDalsaraWeb, {New LinkLabelLinkClickedEventArgs(acerca.lnkDalsaraWeb.Links(0))})
            Pump(300)
            ' Assert.All also passes on an empty list, so either the link opens with no message or
            ' every message starts with that refusal text.
            Assert.All(g.Textos, Sub(t) Assert.StartsWith("No se pudo abrir el enlace web", t))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExitStopsThePlayerKeepsItsListAndCloses()
        SettingsPorDefecto()
        Dim musica As String = Cancion("salida.wav", 20)
        ' The saved playlist holds only the 20 s song, and after exit it must still be exactly
        ' that path.
        AvisosPro.My.Settings.LastPlaylistPaths = musica
        Using datos As New DatosJuntoAlHost(), g As New Guion(), f As New Form1()
            f.Show()
            EventosDe(f).Clear()
            f.ReproductorMP3ToolStripMenuItem.PerformClick()
            Pump(200)
            Dim p As FormReproductorMP3 = Abierto(Of FormReproductorMP3)()
            p.btnReproducir.PerformClick()
            Assert.True(Esperar(Function() p.AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying))
            f.MenuItemSalir.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.True(p.IsDisposed)
            ' wmppsUndefined after exit shows the player no longer reports playing once both forms
            ' are disposed.
            Assert.Equal(WMPLib.WMPPlayState.wmppsUndefined, p.AxWindowsMediaPlayer1.playState)
            Assert.Equal(musica, AvisosPro.My.Settings.LastPlaylistPaths)
        End Using
    End Sub

    <Fact>
    Public Sub ASavedSettingComesBackAtTheNextStartAndAnUnchangedOneKeepsItsDefault()
        ' A new user's folder, so this is the first save, as at a first start.
        Dim anterior As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Path.GetTempPath(), "avisos-" & Guid.NewGuid().ToString("N")))
        Try
            Dim guardados As New AvisosPro.My.MySettings()
            guardados.VozTTSSeleccionada = "Spanish (Spain)"
            guardados.Save()
            Dim leidos As New AvisosPro.My.MySettings()
            Assert.Equal("Spanish (Spain)", leidos.VozTTSSeleccionada)
            ' VolumenVozTTS was never set, so the second instance must read its default "100"
            ' while the saved voice comes back.
            Assert.Equal("100", leidos.VolumenVozTTS)
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", anterior)
        End Try
    End Sub

End Class
