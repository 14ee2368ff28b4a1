Imports System.IO

''' <summary>
''' Collects a recurring reminder's weekdays, hour, minute, message and sound, and hands it back in
''' EventoConfigurado with DialogResult OK or Cancel. One constructor starts a blank reminder; the
''' other loads an existing one into the controls and switches the title, mode and accept-button
''' images to editing. Every control's change event goes through Evento_Changed, which sets
''' _datosModificados only after _isCargandoDatos has been cleared, so loading values in code never
''' counts as an edit. The sound is picked in a modeless FormAudiosViewer whose FormClosed handler
''' writes the choice back. The accept handler validates the input, then rebuilds the full sound
''' path from the audio folder and the displayed file name.
''' </summary>
Public Class FormularioEventos
    Private Enum EventoMode
        Nuevo
        Editar
    End Enum

    ''' <summary>
    ''' In edit mode this is a new instance built from the one passed in, so assignments here go to
    ''' that new instance, not the caller's. Its fields are only overwritten on accept, except
    ''' RutaSonido, which the audio viewer's close handler sets at once.
    ''' </summary>
    Public Property EventoConfigurado As Eventos
    ''' <summary>
    ''' Folder joined to the application base directory for the folder check, the viewer and the
    ''' saved sound path; Path.Combine discards the base directory if this value is an absolute
    ''' path.
    ''' </summary>
    Private _pathAudios As String
    Private _currentMode As EventoMode = EventoMode.Nuevo
    Private _datosModificados As Boolean = False ' Para saber si el usuario ha hecho cambios en modo edición
    ''' <summary>
    ''' Cleared by the new-mode constructor after its control setup, or by CargarEventoEnControles
    ''' only when the event passed in is not Nothing.
    ''' </summary>
    Private _isCargandoDatos As Boolean = True ' Para evitar marcar _datosModificados al cargar el formulario


    ''' <summary>
    ''' At most one viewer is kept open; btnSeleccionarSonido_Click reuses it until it is disposed.
    ''' </summary>
    Private audiosViewer As FormAudiosViewer

    Sub New(pathAudiosFolder As String)
        InitializeComponent()
        Me._pathAudios = pathAudiosFolder
        ' Si el constructor no recibe un evento, siempre es modo "Nuevo".
        Me._currentMode = EventoMode.Nuevo
        Me.EventoConfigurado = New Eventos()

        ' Setting control values here raises their change events, which Evento_Changed ignores
        ' because _isCargandoDatos is still True.
        InicializarControlesParaNuevoEvento()
        Me._isCargandoDatos = False ' Ya inicializado, no es carga inicial
    End Sub

    Sub New(eventoAEditar As Eventos, pathAudiosFolder As String)
        InitializeComponent()
        Me._pathAudios = pathAudiosFolder
        Me.EventoConfigurado = New Eventos(eventoAEditar)
        ' Controls are loaded before _currentMode becomes Editar; the mode is only read later by
        ' the accept check and the button-image lookup.
        CargarEventoEnControles(Me.EventoConfigurado)

        Me.Text = "Editar Evento"
        Me._currentMode = EventoMode.Editar
        btnAnadirEvento.BackgroundImage = My.Resources.btn_GuardarCambios_up ' Carga imagen del botón en modo EDICION.
    End Sub

    Private Sub InicializarControlesParaNuevoEvento()
        ' Only the hour of dtpHora and the minute of dtpMinutos are read on accept, so both start
        ' at midnight today, giving a default time of 00:00.
        dtpHora.Value = New DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day, 0, 0, 0)
        dtpMinutos.Value = New DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day, 0, 0, 0)
        txtTextoAviso.Text = String.Empty
        txtRutaSonido.Text = String.Empty
        chkLunes.Checked = False
        chkMartes.Checked = False
        chkMiercoles.Checked = False
        chkJueves.Checked = False
        chkViernes.Checked = False
        chkSabado.Checked = False
        chkDomingo.Checked = False
        ' En modo nuevo, no es "datos modificados" si no hay interacción
        ' _datosModificados se mantiene como False
    End Sub

    Private Sub CargarEventoEnControles(evento As Eventos)
        If evento IsNot Nothing Then
            ' Each picker carries one part of Hora: for 07:45, dtpHora gets today 07:00 and
            ' dtpMinutos today 00:45, and btnAnadirEvento_Click recombines them into 07:45:00,
            ' dropping any seconds.
            dtpHora.Value = New DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day, evento.Hora.Hours, 0, 0)
            dtpMinutos.Value = New DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day, 0, evento.Hora.Minutes, 0)
            txtTextoAviso.Text = evento.Mensaje
            ' Only the file name is shown; on accept the full path is rebuilt inside the audio
            ' folder, so a sound stored elsewhere is saved as a file of that name in the audio
            ' folder.
            txtRutaSonido.Text = Path.GetFileName(evento.RutaSonido)
            chkLunes.Checked = evento.DiasSemana.Contains(DayOfWeek.Monday)
            chkMartes.Checked = evento.DiasSemana.Contains(DayOfWeek.Tuesday)
            chkMiercoles.Checked = evento.DiasSemana.Contains(DayOfWeek.Wednesday)
            chkJueves.Checked = evento.DiasSemana.Contains(DayOfWeek.Thursday)
            chkViernes.Checked = evento.DiasSemana.Contains(DayOfWeek.Friday)
            chkSabado.Checked = evento.DiasSemana.Contains(DayOfWeek.Saturday)
            chkDomingo.Checked = evento.DiasSemana.Contains(DayOfWeek.Sunday)
            _isCargandoDatos = False ' La carga inicial ha terminado
        End If
    End Sub

    Private Sub btnAnadirEvento_Click(sender As Object, e As EventArgs) Handles btnAnadirEvento.Click
        'Si estamos en modo EDITAR y no hemos cambiado nada, salimos sin guardar nada.
        If Me._currentMode = EventoMode.Editar AndAlso Not Me._datosModificados Then
            MessageBox.Show("No se han realizado cambios. Cierra con CANCELAR si no deseas modificar el evento.", "Sin Cambios", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.Cancel ' Para que el formulario padre sepa que no se hicieron cambios
            Me.Close()
            Return
        End If


        ' Validaciones antes de continuar
        If String.IsNullOrWhiteSpace(txtRutaSonido.Text) Then
            MessageBox.Show("Por favor, selecciona un archivo de sonido para el aviso.", "Sonido Requerido", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ' Detiene el proceso si no se ha elegido un audio.
        End If

        ' Filled in fixed Monday-to-Sunday order, whatever order the boxes were ticked in, and
        ' assigned whole to DiasSemana.
        Dim daysSelected As New List(Of DayOfWeek)
        If chkLunes.Checked Then daysSelected.Add(DayOfWeek.Monday)
        If chkMartes.Checked Then daysSelected.Add(DayOfWeek.Tuesday)
        If chkMiercoles.Checked Then daysSelected.Add(DayOfWeek.Wednesday)
        If chkJueves.Checked Then daysSelected.Add(DayOfWeek.Thursday)
        If chkViernes.Checked Then daysSelected.Add(DayOfWeek.Friday)
        If chkSabado.Checked Then daysSelected.Add(DayOfWeek.Saturday)
        If chkDomingo.Checked Then daysSelected.Add(DayOfWeek.Sunday)

        ' Validación: Asegurarse de que se ha seleccionado al menos un día
        If daysSelected.Count = 0 Then
            MessageBox.Show("Por favor, selecciona al menos un día de la semana para el evento.", "Días Requeridos", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return ' Detiene el proceso si no se ha seleccionado ningún día.
        End If

        ' For example, dtpHora showing 18 and dtpMinutos showing 05 give 18:05:00; the date parts
        ' of both pickers are ignored.
        Dim alarmTime As New TimeSpan(dtpHora.Value.Hour, dtpMinutos.Value.Minute, 0) 'Segundos a 0

        'Los datos, o se han cargado así, o cambiados para ser modificados
        EventoConfigurado.Hora = alarmTime
        EventoConfigurado.Mensaje = txtTextoAviso.Text
        ' For example, "Audios" and "campana.wav" give the base directory\Audios\campana.wav; this
        ' replaces any full path the viewer stored earlier.
        EventoConfigurado.RutaSonido = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, _pathAudios, txtRutaSonido.Text)
        EventoConfigurado.DiasSemana = daysSelected

        ' Accepting always sets Activo, including for a reminder that was inactive when it was
        ' opened for editing.
        EventoConfigurado.Activo = True 'Estando aquí, ya estará activo.

        ' Si estamos en modo EDICION, el formulario padre gestiona la actualización de la lista
        ' y la posible recreación del Watcher. Si es NUEVO, el padre lo añade.

        Me.DialogResult = DialogResult.OK ' Indica que los cambios son válidos y se han pasado
        Me.Close()
    End Sub

    Private Sub btnSeleccionarSonido_Click(sender As Object, e As EventArgs) Handles btnSeleccionarSonido.Click
        If audiosViewer IsNot Nothing AndAlso Not audiosViewer.IsDisposed Then
            audiosViewer.BringToFront()
            Return
        End If

        ' Se crea el formulario de selección de sonidos
        audiosViewer = New FormAudiosViewer(_pathAudios)

        ' Opens modeless at this form's top-left corner; the chosen sound arrives later through
        ' FormClosed, not as a return value.
        audiosViewer.StartPosition = FormStartPosition.Manual
        audiosViewer.Location = Me.Location

        AddHandler audiosViewer.FormClosed, AddressOf audiosViewer_FormClosed
        audiosViewer.Show()
    End Sub

    Private Sub audiosViewer_FormClosed(sender As Object, e As FormClosedEventArgs)
        Dim form As FormAudiosViewer = CType(sender, FormAudiosViewer)

        ' Only an OK close with a non-empty path changes anything; closing the viewer any other
        ' way leaves the current sound as it was.
        If form.DialogResult = DialogResult.OK Then
            If Not String.IsNullOrEmpty(form.SelectedAudioFilePath) Then
                EventoConfigurado.RutaSonido = form.SelectedAudioFilePath
                txtRutaSonido.Text = Path.GetFileName(EventoConfigurado.RutaSonido)
                ' Si cargamos un sonido y antes no estaba cambiado un dato su estado, se marca automaticamente como "modificado".
                If Not Me._datosModificados Then
                    Me._datosModificados = True
                    Console.WriteLine("Datos marcados como modificados al seleccionar audio.")
                End If
            Else
                MessageBox.Show("No se seleccionó ningún archivo de audio válido.", "Advertencia de Selección", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If
    End Sub

    Private Sub FormularioEventos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Makes sure the audio folder exists before the viewer or the accept handler use it.
        Dim audiosFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, _pathAudios)
        If Not Directory.Exists(audiosFolder) Then
            Directory.CreateDirectory(audiosFolder)
        End If

        ' Los controles se marcan individualmente sus eventos para detectar cambios.
    End Sub

    Private Sub FormularioEventos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' A sound viewer still open closes with this form, so a later choice cannot change the
        ' reminder already handed back.
        If audiosViewer IsNot Nothing AndAlso Not audiosViewer.IsDisposed Then audiosViewer.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel ' Indica que se cancelaron los cambios
        Me.Close()
    End Sub


    ' --- Gestión de Imágenes de Botón (similar a FormAudiosViewer) ---
    Private Function GetResourceNamePrefix(btnName As String) As String
        ' The prefix plus _up, _hover or _down names a resource image; for example, hovering
        ' btnCancelar loads btn_Cancelar_hover.
        Select Case btnName
            Case "btnSeleccionarSonido"
                Return "btn_Escoger"
            Case "btnCancelar"
                Return "btn_Cancelar"
            Case "btnAnadirEvento"
                ' En modo EDICION el botón usa las imágenes de "Guardar Cambios".
                If Me._currentMode = EventoMode.Editar Then
                    Return "btn_GuardarCambios"
                Else
                    Return "btn_AnadirEvento"
                End If
            Case Else
                ' An empty prefix makes the mouse handlers leave the button's image unchanged.
                Return String.Empty
        End Select
    End Function

    Private Sub BotonesEventos_MouseEnter(sender As Object, e As EventArgs) Handles btnAnadirEvento.MouseEnter, btnCancelar.MouseEnter, btnSeleccionarSonido.MouseEnter
        Dim btn = CType(sender, Button)
        Dim prefix = GetResourceNamePrefix(btn.Name)

        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceName = prefix & "_hover"
            ' GetObject returns Nothing for an unknown resource name, and the button then keeps
            ' its current image.
            Dim resourceImage = My.Resources.ResourceManager.GetObject(resourceName)

            If resourceImage IsNot Nothing Then
                btn.BackgroundImage = CType(resourceImage, Image)
            End If
        End If
    End Sub

    Private Sub BotonesEventos_MouseLeave(sender As Object, e As EventArgs) Handles btnAnadirEvento.MouseLeave, btnCancelar.MouseLeave, btnSeleccionarSonido.MouseLeave
        Dim btn = CType(sender, Button)
        Dim prefix = GetResourceNamePrefix(btn.Name)

        If Not String.IsNullOrEmpty(prefix) Then
            ' Restores the resting image; with no MouseUp handler, the _down image set on press
            ' stays until the pointer leaves the button.
            Dim resourceName = prefix & "_up"
            Dim resourceImage = My.Resources.ResourceManager.GetObject(resourceName)

            If resourceImage IsNot Nothing Then
                btn.BackgroundImage = CType(resourceImage, Image)
            End If
        End If
    End Sub

    Private Sub BotonesEventos_MouseDown(sender As Object, e As MouseEventArgs) Handles btnAnadirEvento.MouseDown, btnCancelar.MouseDown, btnSeleccionarSonido.MouseDown
        Dim btn = CType(sender, Button)
        Dim prefix = GetResourceNamePrefix(btn.Name)

        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceName = prefix & "_down"
            Dim resourceImage = My.Resources.ResourceManager.GetObject(resourceName)

            If resourceImage IsNot Nothing Then
                btn.BackgroundImage = CType(resourceImage, Image)
            End If

        End If
    End Sub

    ' --- Métodos para detectar cambios en la entrada de datos ---

    Private Sub Evento_Changed(sender As Object, e As EventArgs)
        ' Once True, nothing shown resets it, and only the edit-mode check in
        ' btnAnadirEvento_Click reads it.
        If Not _isCargandoDatos AndAlso Not _datosModificados Then
            _datosModificados = True
            Console.WriteLine("Datos marcados como modificados por interacción del usuario.")
        End If
    End Sub

    Private Sub TextChanged_Handler(sender As Object, e As EventArgs) Handles txtTextoAviso.TextChanged
        Evento_Changed(sender, e)
    End Sub

    ''' <summary>
    ''' Any ValueChanged counts, even when the user spins a picker back to its original value.
    ''' </summary>
    Private Sub TimeChanged_Handler(sender As Object, e As EventArgs) Handles dtpHora.ValueChanged, dtpMinutos.ValueChanged
        Evento_Changed(sender, e)
    End Sub

    Private Sub DayChanged_Handler(sender As Object, e As EventArgs) Handles chkLunes.CheckedChanged, chkMartes.CheckedChanged,
                                                                        chkMiercoles.CheckedChanged, chkJueves.CheckedChanged,
                                                                        chkViernes.CheckedChanged, chkSabado.CheckedChanged,
                                                                        chkDomingo.CheckedChanged
        Evento_Changed(sender, e)
    End Sub

    Private Sub Sonido_Changed(sender As Object, e As EventArgs) Handles txtRutaSonido.TextChanged
        ' Este evento txtRutaSonido.TextChanged se dispara cuando se carga el evento y desde el viewer tambien.
        Evento_Changed(sender, e)
    End Sub
End Class
