''' <summary>
''' Starts the main form in demo mode and checks its labels and today's list: five demo events two
''' minutes apart, starting at the minute after start-up. The minute may roll over while the form
''' loads, so the base minute is taken from before or after start-up, whichever matches the first
''' line. For example, started at 10:15:59, the first event may read 10:16 or 10:17.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub DemoModeLoadsTheDemoTemplateRetimedFromTheNextMinute()
        SettingsPorDefecto()
        Dim antes As Date = Date.Now
        Using datos As New DatosJuntoAlHost(), f As New AvisosPro.Form1()
            f.Show()
            Pump(300)
            Dim despues As Date = Date.Now
            Assert.Equal("Plantilla Actual: PlantillaPruebas", f.lblPlantillaActual.Text)
            Assert.Contains("NO ACTIVADO", f.lblEstadoActivacion.Text)
            Assert.EndsWith(" de " & Date.Now.Year, f.lblFechaCompleta.Text)
            Dim lineas As String() = f.lstEventosHoy.Items.Cast(Of String)().ToArray()
            Assert.Equal(5, lineas.Length)
            Dim base As Date = If(lineas(0).StartsWith(PrimerMinuto(antes).ToString("HH:mm")), PrimerMinuto(antes), PrimerMinuto(despues))
            For i As Integer = 0 To 4
                Assert.StartsWith(base.AddMinutes(2 * i).ToString("HH:mm") & " - ", lineas(i))
            Next
            Assert.Contains("Primer evento de Pruebas", lineas(0))
            Assert.DoesNotContain("Esto es una prueba de AvisosPro.", lineas(1))
            f.Close()
        End Using
    End Sub

    Private Shared Function PrimerMinuto(t As Date) As Date
        Return New Date(t.Year, t.Month, t.Day, t.Hour, t.Minute, 0).AddMinutes(1)
    End Function

End Class
