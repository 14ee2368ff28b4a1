''' <summary>
''' Code-behind for the designer form: the Load handler fills in the logo and the description text,
''' the back button closes the window, the link opens the web page, and four mouse handlers cycle
''' the back button's background among the up, hover and down images.
''' </summary>
Public Class FormAcercaDe

    ' Este es el evento Load que se ejecuta cuando el formulario está cargando.
    Private Sub FormAcercaDe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any failure while loading the logo resource is caught and only written to the console,
        ' so the window still opens, just with an empty picture box, because the designer sets
        ' only ErrorImage and never Image.
        Try
            pbLogoEmpresa.Image = My.Resources.mi_logo_dalsara ' Ajusta el nombre de tu recurso de logo si es diferente
            Console.WriteLine("Logotipo cargado en FormAcercaDe.")
        Catch ex As Exception
            Console.WriteLine($"Error al cargar el logotipo en FormAcercaDe: {ex.Message}")
        End Try
        Me.Text = "AvisosPro 1.0"
        ' Every paragraph ends with Environment.NewLine (CRLF on Windows), which the multiline
        ' TextBox needs to show line breaks. The extra lone NewLine appends add a blank line
        ' between bullets.
        Dim descripcion As String = ""
        descripcion &= "AvisosPro: Tu Asistente de Gestión de Eventos y Avisos Personalizados" & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "AvisosPro es la herramienta definitiva para automatizar y personalizar tus avisos y recordatorios diarios. Diseñada para simplificar tu rutina, te permite programar eventos específicos que se activarán mediante audios, música, y mensajes de texto hablado (TTS) en el momento exacto que los necesites." & Environment.NewLine
        descripcion &= Environment.NewLine

        descripcion &= "Características principales:" & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "• Programación Flexible: Define eventos para cualquier día de la semana, a la hora precisa." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "• Aviso Inmediato: Envía un aviso instantáneo eligiendo un archivo de audio, o audio mas un texto de voz al momento." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "• Contenido Personalizado: Utiliza tus propios archivos de audio y genera mensajes de voz personalizados con diversas configuraciones de voz, tono y velocidad." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "• Notificaciones Visuales: Recibe alertas visuales instantáneas cuando un evento se activa, incluso si el programa está minimizado o en segundo plano." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "• Gestión Intuitiva: Crea, edita y organiza tus plantillas de eventos de forma rápida y sencilla." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "• Reproductor MP3 Integrado: Gestiona tu lista de reproducción favorita con control total." & Environment.NewLine
        descripcion &= "• Atenuación Inteligente (Ducking): Baja automáticamente el volumen de la música mientras se reproduce un evento o un aviso, y lo restaura al finalizar." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "• Personalización Completa: Adapta la voz de los avisos, el nombre y el logotipo de la aplicación a tus preferencias de empresa o personales." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "Con AvisosPro, nunca más te perderás un evento importante. Es tu asistente personal para mantenerte organizado y al tanto de todo, de forma audible y visual, con la máxima eficiencia." & Environment.NewLine
        descripcion &= Environment.NewLine
        descripcion &= "Visita nuestra web para obtener más información o para activar tu programa y desbloquear todas las funcionalidades." & Environment.NewLine


        ' Assigning the whole string at once replaces any earlier content, so reloading the form
        ' never duplicates the text.
        txtDescripcionPrograma.Text = descripcion
        ' Zero start and zero length put the caret at the top with nothing highlighted, so the
        ' read-only box opens on the first line without selected text.
        txtDescripcionPrograma.SelectionStart = 0
        txtDescripcionPrograma.SelectionLength = 0

    End Sub

    ''' <summary>
    ''' Close is called before the log line, and the log line still runs because Close does not end
    ''' this handler.
    ''' </summary>
    Private Sub btnSalirAcercaDe_Click(sender As Object, e As EventArgs) Handles btnSalirAcercaDe.Click
        Me.Close()
        Console.WriteLine("Formulario 'Acerca de' cerrado por el botón Volver.")
    End Sub

    Private Sub lnkDalsaraWeb_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDalsaraWeb.LinkClicked
        Try
            ' The link is marked visited before the launch attempt, so it shows the visited colour
            ' even if opening the page fails.
            lnkDalsaraWeb.LinkVisited = True
            ' On .NET Framework, Process.Start with a URL uses the shell, so the page opens in the
            ' default browser. Any exception is reported in an error message box instead of
            ' crashing the form.
            Process.Start("https://dalsara.com")
        Catch ex As Exception
            MessageBox.Show("No se pudo abrir el enlace web: " & ex.Message, "Error al Abrir Enlace", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSalirAcercaDe_MouseEnter(sender As Object, e As EventArgs) Handles btnSalirAcercaDe.MouseEnter

        ' The cast assumes this handler is attached only to Buttons, as the Handles clause makes
        ' it.
        Dim btnA As Button = CType(sender, Button)
        btnA.BackgroundImage = My.Resources.btn_volver_hover
    End Sub

    Private Sub btnSalirAcercaDe_MouseLeave(sender As Object, e As EventArgs) Handles btnSalirAcercaDe.MouseLeave

        Dim btnA As Button = CType(sender, Button)

        ' Leaving restores the same up image the designer assigns at start, so the resting look is
        ' the same in both places.
        btnA.BackgroundImage = My.Resources.btn_volver_up

    End Sub

    Private Sub btnSalirAcercaDe_MouseDown(sender As Object, e As MouseEventArgs) Handles btnSalirAcercaDe.MouseDown

        Dim btnA As Button = CType(sender, Button)

        ' The pressed image shows only while the mouse button is held down.
        btnA.BackgroundImage = My.Resources.btn_volver_down

    End Sub

    Private Sub btnSalirAcercaDe_MouseUp(sender As Object, e As MouseEventArgs) Handles btnSalirAcercaDe.MouseUp

        Dim btnA As Button = CType(sender, Button)
        ' Release goes back to the up image rather than the hover image, so after a press the
        ' hover look returns only when the pointer leaves and enters again.
        btnA.BackgroundImage = My.Resources.btn_volver_up
    End Sub
End Class
