''' <summary>
''' Opens the registration form with its default state and checks several things. The hardware ID
''' must be 32 uppercase hex digits. Copying it, and activating with no key or a wrong key, must
''' each show their message. Activation must stay off both on the form and in the settings, and a
''' second instance must show the same ID.
''' </summary>
Public Class RegistrationTests

    <Fact>
    Public Sub RegistrationShowsTheHardwareIdAndRefusesAnEmptyOrWrongKey()
        SettingsPorDefecto()
        Using f As New AvisosPro.FormularioRegistro()
            f.Show()
            Pump(100)
            Assert.Matches("^[0-9A-F]{32}$", f.txtHardwareID.Text)

            f.btnCopiarID.PerformClick()
            Assert.Equal("ID de Hardware copiado al portapapeles.", f.lblMensaje.Text)

            f.btnActivar.PerformClick()
            Assert.Equal("Por favor, introduce la clave de licencia.", f.lblMensaje.Text)

            f.txtClaveLicencia.Text = "00000000000000000000000000000000"
            f.btnActivar.PerformClick()
            Assert.StartsWith("Clave de licencia incorrecta", f.lblMensaje.Text)
            Assert.False(f.ActivacionExitosa)
            Assert.False(AvisosPro.My.Settings.IsProgramActivated)
            f.Close()
            Using otra As New AvisosPro.FormularioRegistro()
                otra.Show()
                Assert.Equal(f.txtHardwareID.Text, otra.txtHardwareID.Text)
                otra.Close()
            End Using
        End Using
    End Sub

End Class
