Imports System.IO
Imports NAudio.Wave

Public Class FormGestionAudios

    ' Declaración de la constante para el nombre de la carpeta
    Private Const CARPETA_AUDIOS As String = "Audios"

    ' Declaración de la ruta completa a la carpeta de audios
    Private ReadOnly _rutaCarpetaAudios As String = Path.Combine(Application.StartupPath, CARPETA_AUDIOS)

    ' Variables para la reproducción de audio con NAudio
    Private _audioOutput As IWavePlayer
    ''' <summary>
    ''' Works as a pair with _audioOutput. Both are created together when playback starts and
    ''' released together in DetenerAudio, so both are Nothing whenever no audio is loaded. The
    ''' reader keeps the file open for as long as it exists.
    ''' </summary>
    Private _audioFile As AudioFileReader

    ' Variables isActivated
    Private ReadOnly _isActivated As Boolean

    ' Constructor
    Public Sub New(isActivated As Boolean)
        InitializeComponent()
        ' Set once here and never changed afterwards. It gates only adding and deleting files;
        ' listing, playing and stopping work whatever its value.
        _isActivated = isActivated

        ' Asegurarse de que la carpeta de audios exista al iniciar el formulario
        If Not Directory.Exists(_rutaCarpetaAudios) Then
            ' The folder is created up front so that the listing below and any later copy into it
            ' find a valid destination. CargarListaAudios still checks for the folder itself, so a
            ' folder deleted while the form is open gives an empty list rather than an error.
            Directory.CreateDirectory(_rutaCarpetaAudios)
        End If

        ' Cargar la lista de audios disponibles al abrir el formulario
        CargarListaAudios()
    End Sub

    ' ----------------------------------------------------
    ' Métodos para la gestión de audios (añadir, borrar, reproducir, etc.)
    ' ----------------------------------------------------

    Private Sub CargarListaAudios()
        ' Limpiar la lista actual
        lvAudios.Items.Clear()

        ' The outer Try only catches errors from reading the folder itself. Errors from individual
        ' files are caught further down, so one unreadable file does not stop the rest from being
        ' listed.
        Try
            If Directory.Exists(_rutaCarpetaAudios) Then
                ' Cargar archivos MP3 y WAV
                Dim archivosMp3 As String() = Directory.GetFiles(_rutaCarpetaAudios, "*.mp3")
                ' With a three-letter extension, .NET's GetFiles pattern also matches longer
                ' extensions that start with it, so a file such as name.mp3x would be listed too.
                Dim archivosWav As String() = Directory.GetFiles(_rutaCarpetaAudios, "*.wav")

                ' MP3 files come first, then WAV files. Neither group is sorted explicitly here.
                Dim todosLosAudios = archivosMp3.Concat(archivosWav).ToArray()

                For Each rutaArchivo As String In todosLosAudios
                    ' If a file cannot be opened, its duration stays at zero and it is still
                    ' listed, showing 00:00.
                    Dim duracion As TimeSpan = TimeSpan.Zero ' Valor por defecto si no se puede obtener

                    Try
                        ' Intentar obtener la duración usando NAudio
                        Using reader As New AudioFileReader(rutaArchivo)
                            ' Opening the file in a Using block only to read TotalTime releases it
                            ' straight away, so the folder stays free for copying over or deleting
                            ' these files.
                            duracion = reader.TotalTime
                        End Using
                    Catch ex As Exception
                        ' Si hay un error al cargar el archivo, se deja la duración en cero
                        Console.WriteLine($"Error al obtener la duración de '{Path.GetFileName(rutaArchivo)}': {ex.Message}")
                    End Try

                    ' Formatear la duración (ej. mm:ss)
                    Dim duracionFormateada As String
                    ' Only the Hours component is tested. For example, 75 seconds gives Hours 0
                    ' and shows "01:15", while 3725 seconds gives Hours 1 and shows "01:02:05".
                    If duracion.Hours > 0 Then
                        duracionFormateada = duracion.ToString("hh\:mm\:ss")
                    Else
                        duracionFormateada = duracion.ToString("mm\:ss")
                    End If

                    ' Añadir el elemento al ListView con sus subitems
                    Dim item As New ListViewItem(Path.GetFileName(rutaArchivo)) ' Columna 1: Nombre del archivo
                    ' The subitem order must match the column order: name in the first column,
                    ' duration in the second.
                    item.SubItems.Add(duracionFormateada) ' Columna 2: Duración
                    lvAudios.Items.Add(item)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Error al cargar la lista de audios: " & ex.Message, "Error de Carga", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAñadirAudios_Click(sender As Object, e As EventArgs) Handles btnAñadirAudios.Click
        ' Unlicensed users get an information message, and the method returns before any playback
        ' is stopped or any dialog opens.
        If Not _isActivated Then
            ' Verificar si el formulario está activado
            MessageBox.Show("Funcionalidad restringida. Por favor, registra el programa para acceder a esta característica.", "Funcionalidad Limitada", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Detener audio en reproducción antes de añadir nuevos archivos
        DetenerAudio()

        ' Mostrar mensaje informativo antes de abrir el explorador de archivos
        MessageBox.Show("Por favor, selecciona uno o más archivos de audio. Formatos aceptados: MP3 y WAV." & vbCrLf & vbCrLf & "Para los avisos, se recomienda que la duración no supere los 4 segundos.",
                    "Información de Audios", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Abrir un diálogo para que el usuario seleccione los archivos
        Dim ofd As New OpenFileDialog()
        ' The filter limits the dialog to the same two extensions that CargarListaAudios lists.
        ofd.Filter = "Archivos de Audio (*.mp3;*.wav)|*.mp3;*.wav"
        ofd.Title = "Seleccionar archivos de audio"
        ofd.Multiselect = True
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)

        ' The Using block disposes the dialog whether the user confirms or cancels.
        Using ofd
            If ofd.ShowDialog() = DialogResult.OK Then
                ' Each file is copied independently. A failure shows its own message and the loop
                ' moves on to the remaining files.
                For Each archivoSeleccionado As String In ofd.FileNames
                    Try
                        ' Obtener el nombre del archivo
                        Dim nombreArchivo As String = Path.GetFileName(archivoSeleccionado)
                        ' Only the file name is kept. Two selected files with the same name from
                        ' different folders therefore land on the same destination, and the last
                        ' one copied remains.
                        Dim rutaDestino As String = Path.Combine(_rutaCarpetaAudios, nombreArchivo)

                        ' Copiar el archivo a la carpeta de audios
                        File.Copy(archivoSeleccionado, rutaDestino, True) ' True para sobrescribir si ya existe
                    Catch ex As Exception
                        MessageBox.Show("Error al copiar el archivo: " & Path.GetFileName(archivoSeleccionado) & vbCrLf & ex.Message, "Error de Copia", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                Next
                ' The list is rebuilt once, after all copies, and only when the dialog returned
                ' OK.
                CargarListaAudios() ' Recargar la lista después de añadir archivos
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Playback is stopped before deleting because an active reader would keep the file open.
    ''' </summary>
    Private Sub btnBorrarAudio_Click(sender As Object, e As EventArgs) Handles btnBorrarAudio.Click
        If Not _isActivated Then
            ' Verificar si el formulario está activado
            MessageBox.Show("Funcionalidad restringida. Por favor, registra el programa para acceder a esta característica.", "Funcionalidad Limitada", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Detener audio en reproducción antes de borrar
        DetenerAudio()

        If lvAudios.SelectedItems.Count > 0 Then
            ' Only the first selected item is used. Its Text is just the file name, so the full
            ' path is rebuilt from the audio folder.
            Dim archivoSeleccionado As String = lvAudios.SelectedItems(0).Text ' Obtener el nombre del archivo seleccionado
            Dim rutaCompleta As String = Path.Combine(_rutaCarpetaAudios, archivoSeleccionado)

            Dim confirmar = MessageBox.Show($"¿Estás seguro de que quieres borrar el audio '{archivoSeleccionado}'?",
                                        "Confirmar Borrado", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If confirmar = DialogResult.Yes Then
                Try
                    ' If the file has already gone, nothing is deleted and the list is not
                    ' reloaded, so the stale entry stays until the next reload.
                    If File.Exists(rutaCompleta) Then
                        File.Delete(rutaCompleta)
                        CargarListaAudios() ' Recargar la lista
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error al borrar el archivo: " & ex.Message, "Error de Borrado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            MessageBox.Show("Por favor, selecciona un audio de la lista para borrar.", "Selección Requerida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnReproducirAudio_Click(sender As Object, e As EventArgs) Handles btnReproducirAudio.Click
        ' With nothing selected, only a message is shown and any audio already playing keeps
        ' going.
        If lvAudios.SelectedItems.Count > 0 Then
            ' Detener cualquier audio que pudiera estar reproduciéndose antes de iniciar uno nuevo
            DetenerAudio()

            Dim archivoSeleccionado As String = lvAudios.SelectedItems(0).Text ' Nombre del archivo con su extensión
            Dim rutaCompleta As String = Path.Combine(_rutaCarpetaAudios, archivoSeleccionado)

            Try
                ' Reproducir audio con NAudio
                _audioOutput = New WaveOutEvent()
                ' If the reader fails to open the file, _audioOutput is already assigned. It is
                ' released by the next call to DetenerAudio.
                _audioFile = New AudioFileReader(rutaCompleta)
                _audioOutput.Init(_audioFile)
                ' Play returns immediately, and the sound continues in the background. When it
                ' ends naturally, both objects stay alive until DetenerAudio runs.
                _audioOutput.Play()

                ' Establecer el foco en el ListView (para que el item no pierda el borde de selección)
                lvAudios.Focus() ' Establecer el foco en el ListView
                ' Marks the played row as the focused item so its focus rectangle stays visible
                ' after a button click.
                lvAudios.SelectedItems(0).Focused = True ' Asegurarse de que el item de la fila o columna seleccionada conserve el "foco" (el marco delimitador)

            Catch ex As Exception
                MessageBox.Show("Error al reproducir el audio: " & ex.Message, "Error de Reproducción", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            MessageBox.Show("Por favor, selecciona un audio de la lista para reproducir.", "Selección Requerida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Stopping when nothing is loaded does nothing, because DetenerAudio checks each field for
    ''' Nothing.
    ''' </summary>
    Private Sub btnPararAudio_Click(sender As Object, e As EventArgs) Handles btnPararAudio.Click
        DetenerAudio()
    End Sub

    ' Evento para reproducir el audio seleccionado con doble click
    Private Sub lvAudios_DoubleClick(sender As Object, e As EventArgs) Handles lvAudios.DoubleClick
        ' Reuses the play handler, so double-clicking follows the same selection check and stops
        ' the previous sound first.
        btnReproducirAudio_Click(sender, e)
    End Sub

    ' Función comprobar y detener audio
    Private Sub DetenerAudio()
        ' Calling this repeatedly is harmless, since each field is set to Nothing once released.
        ' That is why the close buttons and FormClosing can both call it on the same close.
        If _audioOutput IsNot Nothing Then
            If _audioOutput.PlaybackState = PlaybackState.Playing Then
                _audioOutput.Stop()
            End If
            ' The output device is disposed before the reader it pulls samples from.
            _audioOutput.Dispose()
            _audioOutput = Nothing
        End If
        ' Liberar el archivo de audio
        If _audioFile IsNot Nothing Then
            ' Disposing the reader releases the open file, which lets it be overwritten or deleted
            ' afterwards.
            _audioFile.Dispose()
            _audioFile = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, which calls DetenerAudio again. That second call finds both fields
    ''' empty and does nothing.
    ''' </summary>
    Private Sub btnListo_Click(sender As Object, e As EventArgs) Handles btnListo.Click
        DetenerAudio() ' Detener audio antes de cerrar
        Close()
    End Sub

    ''' <summary>
    ''' Covers every way of closing the form, including the title bar, so playback never outlives
    ''' the dialog.
    ''' </summary>
    Private Sub FormGestionAudios_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        DetenerAudio()
    End Sub

    ''' <summary>
    ''' Same sequence as btnListo: stop playback, then close.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DetenerAudio()
        Close()
    End Sub

    ' ====================================================================
    ' Métodos Genéricos para Botones Visuales
    ' ====================================================================
    ' Se necesitan 4 imágenes para cada botón:
    ' 1. Estado normal (_up) -> .Image
    ' 2. Cuando hay ratón sobre botón (_hover) -> .MouseEnter
    ' 3. Cuando no hay ratón sobre botón (_up) -> .MouseLeave
    ' 4. Cuando se hace click en botón, es decir, mantiene pulsado (_down) -> .MouseDown
    ' ====================================================================

    Private Function GetResourceNamePrefix(btnName As String) As String
        ' Matching is done on the control's Name property, so renaming a button in the designer
        ' makes it fall to the empty case. Its image then stops changing, without any error.
        Select Case btnName
            Case "btnAñadirAudios"
                Return "btn_AnadirArchivos"
            Case "btnBorrarAudio"
                Return "btn_BorrarArchivo"
            Case "btnListo"
                Return "btn_GuardarySalir"
            Case "btnReproducirAudio"
                Return "btn_ReproducirAudio"
            Case "btnPararAudio"
                Return "btn_PararAudio"
            Case "btnCancel"
                Return "btn_Cancelar"
            Case Else
                ' An empty result tells all three mouse handlers to leave the image unchanged.
                Return String.Empty ' No hay prefijo de imagen para este botón
        End Select
    End Function

    ' Todos los botones del panel realizan
    '     el Evento MouseEnter: cuando el cursor entra en el área del botón (ratón sobre botón):
    Private Sub BotonesAudio_MouseEnter(sender As Object, e As EventArgs) Handles btnAñadirAudios.MouseEnter, btnBorrarAudio.MouseEnter, btnListo.MouseEnter,
            btnReproducirAudio.MouseEnter, btnPararAudio.MouseEnter, btnCancel.MouseEnter

        ' The cast holds because this handler is only wired to Button events.
        Dim button As Button = CType(sender, Button)
        Dim resourcePrefix As String = GetResourceNamePrefix(button.Name)

        If Not String.IsNullOrEmpty(resourcePrefix) Then
            Dim imageNameHover As String = resourcePrefix & "_hover"
            ' The resource name is the prefix plus a state suffix. For example, btnListo looks up
            ' "btn_GuardarySalir_hover", and GetObject returns Nothing when no such resource
            ' exists.
            Dim hoverImage As Object = My.Resources.ResourceManager.GetObject(imageNameHover)

            If hoverImage IsNot Nothing Then
                button.BackgroundImage = CType(hoverImage, Image)
            End If
        End If
        ' Si no se encuentra la imagen hover_, simplemente no se cambia la imagen de fondo.
    End Sub

    ' Todos los botones del panel realizan
    '     el Evento MouseLeave: cuando el cursor sale del área del botón (ratón fuera botón):
    Private Sub BotonesAudio_MouseLeave(sender As Object, e As EventArgs) Handles btnAñadirAudios.MouseLeave, btnBorrarAudio.MouseLeave, btnListo.MouseLeave,
            btnReproducirAudio.MouseLeave, btnPararAudio.MouseLeave, btnCancel.MouseLeave

        ' Restores the _up image, the same one the designer assigns at start.
        Dim button As Button = CType(sender, Button)
        Dim resourcePrefix As String = GetResourceNamePrefix(button.Name)

        If Not String.IsNullOrEmpty(resourcePrefix) Then
            Dim imageNameUp As String = resourcePrefix & "_up"
            Dim upImage As Object = My.Resources.ResourceManager.GetObject(imageNameUp)

            If upImage IsNot Nothing Then
                button.BackgroundImage = CType(upImage, Image)
            End If
        End If
        ' Si no se encuentra la imagen _up, simplemente no se cambia la imagen de fondo.
    End Sub

    ' Todos los botones del panel realizan
    '     el Evento MouseDown: cuando se pulsa el botón del ratón (al hacer click en en botón de ratón):
    Private Sub BotonesAudio_MouseDown(sender As Object, e As MouseEventArgs) Handles btnAñadirAudios.MouseDown, btnBorrarAudio.MouseDown, btnListo.MouseDown,
            btnReproducirAudio.MouseDown, btnPararAudio.MouseDown, btnCancel.MouseDown

        ' No MouseUp handler exists, so after a press the _down image stays until the cursor
        ' leaves the button and MouseLeave restores _up.
        Dim button As Button = CType(sender, Button)
        Dim resourcePrefix As String = GetResourceNamePrefix(button.Name)

        If Not String.IsNullOrEmpty(resourcePrefix) Then
            Dim imageNameDown As String = resourcePrefix & "_down"
            Dim downImage As Object = My.Resources.ResourceManager.GetObject(imageNameDown)

            If downImage IsNot Nothing Then
                button.BackgroundImage = CType(downImage, Image)
            End If
        End If
        ' Si no se encuentra la imagen _down, simplemente no se cambia la imagen de fondo.
    End Sub

End Class
