Imports System.IO

''' <summary>
''' Holds the immediate-announcement state: the chosen clip path, the saved-announcements folder,
''' the activation flag, the main window and at most one open child window each for choosing audio,
''' opening and saving.
''' </summary>
Public Class FormularioAvisoInmediato
    ''' <summary>
    ''' An empty string means no clip is chosen. Send and Save also check File.Exists on this path,
    ''' so a path whose file was later deleted counts as no clip.
    ''' </summary>
    Private _rutaAudioSeleccionado As String = String.Empty
    Private _rutaCarpetaAudios As String

    ' --- Definir la subcarpeta de avisos inmediatos ---
    Private Const CARPETA_AVISOS_INMEDIATOS As String = "Avisos inmediatos"
    ''' <summary>
    ''' Built in the constructor next to the executable (AppDomain BaseDirectory), independent of
    ''' the audio folder passed in. Open lists and Save writes announcement files only here.
    ''' </summary>
    Private _rutaCarpetaAvisosInmediatos As String

    ''' <summary>
    ''' Copied once in the constructor and never reassigned afterwards, so the trial prefix, the
    ''' caption and the Open/Save restriction stay fixed for this window's lifetime.
    ''' </summary>
    Private _isProgramActivatedLocal As Boolean

    ''' <summary>
    ''' Receives the send call; the send handler checks it for Nothing before using it.
    ''' </summary>
    Private _mainForm As Form1 ' Para llamar al método de reproducción centralizada

    ''' <summary>
    ''' Kept so a second click reuses the viewer that is already open instead of opening another
    ''' one.
    ''' </summary>
    Private audiosViewer As FormAudiosViewer

    ''' <summary>
    ''' Same single-instance rule as audiosViewer; each field is only replaced once its form has
    ''' been disposed.
    ''' </summary>
    Private formAbrir As FormAbrirAviso
    Private formGuardar As FormGuardarAviso

    ' --- Constructor ---
    Public Sub New(rutaCarpetaAudiosApp As String, isProgramActivated As Boolean, mainForm As Form1)
        InitializeComponent()
        ' Both folders are created here if missing, so later handlers can assume they exist at
        ' construction time.
        _rutaCarpetaAudios = rutaCarpetaAudiosApp

        ' --- Establecer la ruta para avisos inmediatos en el directorio base ---
        _rutaCarpetaAvisosInmediatos = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CARPETA_AVISOS_INMEDIATOS)

        _isProgramActivatedLocal = isProgramActivated

        _mainForm = mainForm

        ' --- Asegurarse de que los directorios del audio y de avisos inmediatos existan ---
        If Not Directory.Exists(_rutaCarpetaAudios) Then
            Directory.CreateDirectory(_rutaCarpetaAudios)
        End If
        If Not Directory.Exists(_rutaCarpetaAvisosInmediatos) Then
            Directory.CreateDirectory(_rutaCarpetaAvisosInmediatos)
        End If

        ' The path box only shows a file name. The full path lives in _rutaAudioSeleccionado and
        ' is set only through the audio viewer or an opened announcement, so the box stays
        ' read-only.
        txtRutaSonidoInmediato.ReadOnly = True

        Me.Text = "Aviso Inmediato"

        ' Runs before Load. It sets the group caption for trial or registered mode and enables
        ' Open and Save, which the designer leaves disabled. The activation check itself happens
        ' inside those click handlers.
        ActualizarEstadoControlesRegistro()
    End Sub

    ' --- Carga del Formulario ---
    Private Sub FormularioAvisoInmediato_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so the window always opens with an empty text and no
        ' clip shown.
        txtTextoAvisoInmediato.Text = String.Empty
        txtRutaSonidoInmediato.Text = String.Empty

        ActualizarEstadoBotonEnviar() ' Set initial state of Enviar button
        ' Also calls ActualizarEstadoControlesRegistro again, so the activation-dependent caption
        ' is applied a second time.
        HabilitarControlesReproduccion()
    End Sub

    ' --- Botón "Sonido del inmediato" ---
    Private Sub btnSonidoInmediato_Click(sender As Object, e As EventArgs) Handles btnSonidoInmediato.Click
        ' The viewer is modeless. If one is still open it is brought forward and no new one is
        ' created.
        If audiosViewer IsNot Nothing AndAlso Not audiosViewer.IsDisposed Then
            audiosViewer.BringToFront()
            Return
        End If

        audiosViewer = New FormAudiosViewer(_rutaCarpetaAudios)
        audiosViewer.StartPosition = FormStartPosition.Manual
        audiosViewer.Location = Me.Location
        ' The choice comes back through FormClosed rather than ShowDialog, so this method returns
        ' at once and the selection is applied later in audiosViewer_FormClosed.
        AddHandler audiosViewer.FormClosed, AddressOf audiosViewer_FormClosed
        audiosViewer.Show()
    End Sub

    ' --- MANEJADOR DE EVENTOS: AL CERRAR EL FORM DE AUDIO VIEWER ---
    Private Sub audiosViewer_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' Only ever attached to FormAudiosViewer instances, so the cast cannot fail.
        Dim audioForm As FormAudiosViewer = DirectCast(sender, FormAudiosViewer)

        ' Closing with any result other than OK leaves the previous selection untouched. An OK
        ' with an empty path clears the selection and warns the user.
        If audioForm.DialogResult = DialogResult.OK Then
            If Not String.IsNullOrEmpty(audioForm.SelectedAudioFilePath) Then
                _rutaAudioSeleccionado = audioForm.SelectedAudioFilePath
                txtRutaSonidoInmediato.Text = Path.GetFileName(_rutaAudioSeleccionado)
                ActualizarEstadoBotonEnviar()
            Else
                MessageBox.Show("No se seleccionó ningún archivo de audio válido.", "Advertencia de Selección", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                _rutaAudioSeleccionado = String.Empty
                txtRutaSonidoInmediato.Text = String.Empty
                ActualizarEstadoBotonEnviar()
            End If
        End If
    End Sub

    ' --- Botón "Enviar Inmediato" ---
    Private Sub btnEnviarInmediato_Click(sender As Object, e As EventArgs) Handles btnEnviarInmediato.Click
        ' Controls are disabled before validation. Every early exit below must call
        ' HabilitarControlesReproduccion, or the window stays locked. On the successful path this
        ' method leaves them disabled.
        DeshabilitarControlesReproduccion()
        Dim textoAviso As String = txtTextoAvisoInmediato.Text.Trim()

        ' Validation: Need a valid audio path.
        If String.IsNullOrEmpty(_rutaAudioSeleccionado) OrElse Not File.Exists(_rutaAudioSeleccionado) Then
            MessageBox.Show("Necesitas un archivo de audio (WAV/MP3) válido para enviar un aviso.", "Requisito Incompleto", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            HabilitarControlesReproduccion()
            Return
        End If

        Dim textoAEnviar As String = textoAviso
        ' The text is trimmed first. For example, "  Abrimos  " in an unregistered copy becomes
        ' "(PRUEBA DE AVISOS PRO) Abrimos", and an empty text becomes the prefix alone.
        If Not _isProgramActivatedLocal Then
            textoAEnviar = "(PRUEBA DE AVISOS PRO) " & textoAviso
        End If

        ' The four voice settings are read at send time, so changes saved elsewhere apply to the
        ' next announcement. They are passed in exactly this order.
        Dim velocidadVoz As Integer = CInt(My.Settings.VelocidadVozTTS)
        Dim volumenVoz As Integer = CInt(My.Settings.VolumenVozTTS)
        Dim tonoVoz As Integer = My.Settings.TonoVozTTS
        Dim nombreVozSeleccionada As String = My.Settings.VozTTSSeleccionada

        Console.WriteLine("DEBUG: FormularioAvisoInmediato - btnEnviarInmediato_Click. Llamando a ReproducirAvisoInmediatoDesdeFormulario en Form1.")

        ' Se agrega una validación para asegurar que _mainForm no sea Nothing (por si acaso)
        If _mainForm IsNot Nothing Then
            ' Playback and speech happen entirely in the main window. This window only supplies
            ' the full clip path, the final text and the settings.
            _mainForm.ReproducirAvisoInmediatoDesdeFormulario(_rutaAudioSeleccionado, textoAEnviar, velocidadVoz, volumenVoz, tonoVoz, nombreVozSeleccionada)
        Else
            MessageBox.Show("Error crítico: No se pudo obtener la referencia al formulario principal (Form1). El aviso no se puede reproducir.", "Error de Referencia", MessageBoxButtons.OK, MessageBoxIcon.Error)
            HabilitarControlesReproduccion()
        End If
    End Sub

    ' Método público para cerrar el formulario.
    Public Sub CerrarFormulario()
        ' Lets code on another thread close the window. Invoke re-enters this same method on the
        ' UI thread, where InvokeRequired is False and Close runs.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Sub() CerrarFormulario()))
        Else
            Me.Close()
        End If
    End Sub

    ' --- Botón "Abrir" Aviso Inmediato ---
    Private Sub btnAbrirInmediato_Click(sender As Object, e As EventArgs) Handles btnAbrirInmediato.Click
        ' The button stays enabled in trial mode; the restriction is enforced here by message
        ' instead.
        If Not (_isProgramActivatedLocal) Then
            MessageBox.Show("Funcionalidad restringida. Por favor, registra el programa para acceder a Abrir o Guardar Archivos.",
                            "Funcionalidad Limitada", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Any file in the folder counts, not only .txt files. The folder check is repeated because
        ' it may have been deleted after construction.
        If Not Directory.Exists(_rutaCarpetaAvisosInmediatos) OrElse Directory.GetFiles(_rutaCarpetaAvisosInmediatos).Length = 0 Then
            MessageBox.Show("No se ha guardado todavía ningún aviso inmediato.",
                            "Carpeta vacía", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        If formAbrir IsNot Nothing AndAlso Not formAbrir.IsDisposed Then
            formAbrir.BringToFront()
            Return
        End If

        formAbrir = New FormAbrirAviso(_rutaCarpetaAvisosInmediatos)
        formAbrir.StartPosition = FormStartPosition.Manual
        formAbrir.Location = Me.Location
        AddHandler formAbrir.FormClosed, AddressOf formAbrir_FormClosed
        formAbrir.Show()
    End Sub

    Private Sub formAbrir_FormClosed(sender As Object, e As FormClosedEventArgs)
        Dim openForm As FormAbrirAviso = DirectCast(sender, FormAbrirAviso)

        If openForm.DialogResult = DialogResult.OK Then
            Dim fullPath As String = openForm.SelectedFilePath
            Try
                ' Read and format errors, including a missing or locked file, end in the catch
                ' below and leave the current fields unchanged.
                Dim lines As String() = File.ReadAllLines(fullPath)
                ' A one-line file (path only) is rejected. For example, "C:\a.wav" plus two text
                ' lines gives a length of 3, and those two lines are rejoined with NewLine into
                ' the text box.
                If lines.Length >= 2 Then
                    Dim rutaAudio As String = lines(0)
                    Dim textoAviso As String = String.Join(Environment.NewLine, lines.Skip(1))

                    ' When the clip no longer exists, the selection is cleared. Send and Save then
                    ' refuse until a new clip is chosen, even though the text is still loaded.
                    If File.Exists(rutaAudio) Then
                        _rutaAudioSeleccionado = rutaAudio
                        txtRutaSonidoInmediato.Text = Path.GetFileName(rutaAudio)
                    Else
                        _rutaAudioSeleccionado = String.Empty
                        ' The box shows a marker instead of a file name. Nothing reads this text
                        ' back, so it cannot be taken for a path.
                        txtRutaSonidoInmediato.Text = "ARCHIVO DE AUDIO NO ENCONTRADO!"
                        MessageBox.Show("El archivo de audio asociado a este aviso no fue encontrado en la ruta original: " & rutaAudio, "Audio Faltante", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    txtTextoAvisoInmediato.Text = textoAviso
                    ActualizarEstadoBotonEnviar()

                Else
                    MessageBox.Show("El formato del archivo de aviso es incorrecto. Debe contener al menos dos líneas (ruta audio y texto).", "Error de Formato", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                MessageBox.Show("Error al abrir el aviso inmediato: " & ex.Message, "Error de Apertura", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ' --- Botón "Guardar" Aviso Inmediato ---
    Private Sub btnGuardarInmediato_Click(sender As Object, e As EventArgs) Handles btnGuardarInmediato.Click
        If Not _isProgramActivatedLocal Then
            MessageBox.Show("Funcionalidad restringida. Por favor, registra el programa para acceder a Abrir o Guardar Archivos.",
                            "Funcionalidad Limitada", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' A save records the clip's full path, so saving without an existing clip is refused.
        If String.IsNullOrEmpty(_rutaAudioSeleccionado) OrElse Not File.Exists(_rutaAudioSeleccionado) Then
            MessageBox.Show("Necesitas un archivo de audio válido (WAV/MP3) para guardar un aviso.",
                            "Requisito para Guardar", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim textoAvisoOriginal As String = txtTextoAvisoInmediato.Text.Trim()
        Dim defaultFileName As String = String.Empty

        ' A text that is empty after trimming gets a timestamp-based default name.
        If String.IsNullOrWhiteSpace(textoAvisoOriginal) Then
            defaultFileName = String.Format("Aviso_{0}", DateTime.Now.ToString("yyyyMMdd_HHmmss"))
        Else
            ' Splits on spaces only and keeps the first six words. For example, "Atención: la
            ' tienda cierra en diez minutos" becomes "Atención: la tienda cierra en diez", then
            ' ':' is replaced to give "Atención_ la tienda cierra en diez". Line breaks are
            ' control characters in the invalid list, so they also become "_".
            Dim firstWords As IEnumerable(Of String) = textoAvisoOriginal.Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Take(6)
            Dim combinedName As String = String.Join(" ", firstWords)
            Dim invalidChars As Char() = Path.GetInvalidFileNameChars()

            For Each invalidChar As Char In invalidChars
                combinedName = combinedName.Replace(CStr(invalidChar), "_")
            Next

            defaultFileName = combinedName
        End If

        ' The default name is computed before this check. An already open save window keeps the
        ' name it was created with.
        If formGuardar IsNot Nothing AndAlso Not formGuardar.IsDisposed Then
            formGuardar.BringToFront()
            Return
        End If

        formGuardar = New FormGuardarAviso(defaultFileName, _rutaCarpetaAvisosInmediatos)
        formGuardar.StartPosition = FormStartPosition.Manual
        formGuardar.Location = Me.Location
        AddHandler formGuardar.FormClosed, AddressOf formGuardar_FormClosed
        formGuardar.Show()
    End Sub

    Private Sub formGuardar_FormClosed(sender As Object, e As FormClosedEventArgs)
        Dim saveForm As FormGuardarAviso = DirectCast(sender, FormGuardarAviso)

        If saveForm.DialogResult = DialogResult.OK Then
            Dim fileName As String = saveForm.FileName
            ' The extension check ignores case: "Lista.TXT" is kept as is, and "Lista" becomes
            ' "Lista.txt".
            If Not fileName.ToLower().EndsWith(".txt") Then
                fileName &= ".txt"
            End If

            ' Only the name comes from the save window. The folder is always the
            ' immediate-announcements folder.
            Dim fullSavePath As String = Path.Combine(_rutaCarpetaAvisosInmediatos, fileName)

            Try
                ' The untrimmed text is written as one element. Any line breaks it contains
                ' produce extra lines, which formAbrir_FormClosed joins back together. An existing
                ' file with the same name is overwritten.
                File.WriteAllLines(fullSavePath, New String() {_rutaAudioSeleccionado, txtTextoAvisoInmediato.Text})
            Catch ex As Exception
                MessageBox.Show("Error al guardar el aviso inmediato: " & ex.Message, "Error de Guardado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ' --- Eventos TextChanged para habilitar/deshabilitar "Enviar Inmediato" ---
    Private Sub txtTextoAvisoInmediato_TextChanged(sender As Object, e As EventArgs) Handles txtTextoAvisoInmediato.TextChanged
        ActualizarEstadoBotonEnviar()
    End Sub

    ''' <summary>
    ''' Fires for every change of the path box, including the clear in Load and the "not found"
    ''' marker.
    ''' </summary>
    Private Sub txtRutaSonidoInmediato_TextChanged(sender As Object, e As EventArgs) Handles txtRutaSonidoInmediato.TextChanged
        ActualizarEstadoBotonEnviar()
    End Sub

    Private Sub ActualizarEstadoBotonEnviar()
        Dim canSend As Boolean = (Not String.IsNullOrEmpty(_rutaAudioSeleccionado) AndAlso File.Exists(_rutaAudioSeleccionado))
    End Sub

    ' --- Métodos de Habilitar/Deshabilitar Controles ---
    Private Sub DeshabilitarControlesReproduccion()
        ' Send is not in this list, so it stays clickable while the others are locked.
        btnSonidoInmediato.Enabled = False
        btnAbrirInmediato.Enabled = False
        btnGuardarInmediato.Enabled = False
        btnCancelarInmediato.Enabled = False
        txtTextoAvisoInmediato.ReadOnly = True
        txtRutaSonidoInmediato.ReadOnly = True
    End Sub

    Private Sub HabilitarControlesReproduccion()
        btnSonidoInmediato.Enabled = True
        txtTextoAvisoInmediato.ReadOnly = False
        ' Kept read-only even when re-enabling, because the path is never typed by hand.
        txtRutaSonidoInmediato.ReadOnly = True
        ActualizarEstadoControlesRegistro()
        ActualizarEstadoBotonEnviar()
    End Sub

    Private Sub btnCancelarInmediato_Click(sender As Object, e As EventArgs) Handles btnCancelarInmediato.Click
        Me.Close()
    End Sub

    ' --- Estado de los controles según el registro del programa
    Private Sub ActualizarEstadoControlesRegistro()
        If _isProgramActivatedLocal Then
            GroupBox3.Text = "Texto del Aviso"
        Else
            GroupBox3.Text = "      Versión de Prueba: Tu aviso incluirá   '(PRUEBA DE AVISOS PRO)'"
            ' The colour is only changed in trial mode. The activation flag never changes after
            ' construction, so it never needs resetting.
            GroupBox3.ForeColor = Color.DarkRed
        End If
        ' All four buttons are enabled whatever the activation state. Open and Save check
        ' activation themselves when clicked.
        btnAbrirInmediato.Enabled = True
        btnGuardarInmediato.Enabled = True
        btnSonidoInmediato.Enabled = True
        btnCancelarInmediato.Enabled = True
    End Sub

    ' --- Métodos de efectos visuales de botones
    Private Sub BotonesAviso_MouseEnter(sender As Object, e As EventArgs) Handles _
    btnSonidoInmediato.MouseEnter, btnAbrirInmediato.MouseEnter, btnGuardarInmediato.MouseEnter, btnEnviarInmediato.MouseEnter, btnCancelarInmediato.MouseEnter
        ' The hover image is picked by the control's Name string. A button whose Name no longer
        ' matches a Case keeps its current image.
        Dim clickedButton As Button = CType(sender, Button)
        Select Case clickedButton.Name
            Case "btnSonidoInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_Escoger_hover
            Case "btnAbrirInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_AbrirArchivo_hover
            Case "btnGuardarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_GuardarArchivo_hover
            Case "btnEnviarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_ReproducirAviso_hover
            Case "btnCancelarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_volver_hover
        End Select
    End Sub

    Private Sub BotonesAviso_MouseLeave(sender As Object, e As EventArgs) Handles _
    btnSonidoInmediato.MouseLeave, btnAbrirInmediato.MouseLeave, btnGuardarInmediato.MouseLeave, btnEnviarInmediato.MouseLeave, btnCancelarInmediato.MouseLeave
        ' Restores the normal image. MouseUp is not handled, so after a press the pressed image
        ' stays until the pointer leaves the button.
        Dim clickedButton As Button = CType(sender, Button)
        Select Case clickedButton.Name
            Case "btnSonidoInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_Escoger_up
            Case "btnAbrirInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_AbrirArchivo_up
            Case "btnGuardarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_GuardarArchivo_up
            Case "btnEnviarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_ReproducirAviso_up
            Case "btnCancelarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_volver_up
        End Select
    End Sub

    Private Sub BotonesAviso_MouseDown(sender As Object, e As MouseEventArgs) Handles _
    btnSonidoInmediato.MouseDown, btnAbrirInmediato.MouseDown, btnGuardarInmediato.MouseDown, btnEnviarInmediato.MouseDown, btnCancelarInmediato.MouseDown
        ' Shows the pressed image. It is the same Name-based lookup as the hover and leave
        ' handlers, so all three Select blocks must list the same names.
        Dim clickedButton As Button = CType(sender, Button)
        Select Case clickedButton.Name
            Case "btnSonidoInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_Escoger_down
            Case "btnAbrirInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_AbrirArchivo_down
            Case "btnGuardarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_GuardarArchivo_down
            Case "btnEnviarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_ReproducirAviso_down
            Case "btnCancelarInmediato"
                clickedButton.BackgroundImage = My.Resources.btn_volver_down
        End Select
    End Sub
End Class
