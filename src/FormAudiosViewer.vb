Imports System.IO
Imports NAudio.Wave

''' <summary>
''' Lists the audio files of one folder, previews one at a time through a single NAudio output
''' device, and returns the chosen full path in SelectedAudioFilePath. Play, Stop, Select, Cancel,
''' end of playback and form closing all go through StopPlayback, which ends any preview and returns
''' the buttons to their idle state.
''' </summary>
Public Class FormAudiosViewer
    ' Propiedad pública para obtener la ruta del audio seleccionado
    Public Property SelectedAudioFilePath As String
    ''' <summary>
    ''' Stored by the constructor and only read when the form loads, so the folder is checked at
    ''' show time rather than at construction.
    ''' </summary>
    Private _audiosFolderPath As String

    ' --- Variables NAudio para reproducción ---
    Private WithEvents _waveOutDevice As IWavePlayer ' Usamos WithEvents para manejar el evento PlaybackStopped
    ''' <summary>
    ''' The reader for the preview now playing, or Nothing when idle. Play always calls StopPlayback
    ''' first, so at most one file is held open at a time.
    ''' </summary>
    Private _audioFileReader As AudioFileReader

    ' Propiedad que devuelve todos los botones del formulario
    Private ReadOnly Property AllButtons() As Button()
        Get
            Return New Button() {btnPlayAudio, btnStopAudio, btnSelectAudio, btnCancel}
        End Get
    End Property

    ''' <summary>
    ''' The path is not validated here; a missing folder is reported by CargarAudiosEnListView on
    ''' Load.
    ''' </summary>
    Public Sub New(ByVal audiosPath As String)
        InitializeComponent() ' Siempre va al principio del constructor

        _audiosFolderPath = audiosPath
        ' Starting empty means that closing by any route other than the Select button leaves the
        ' caller an empty path.
        SelectedAudioFilePath = String.Empty ' Inicializa la propiedad

        ' Configuración inicial de la ListView
        lvAudios.FullRowSelect = True ' Seleccionar toda la fila
        ' These are the same values the designer already sets on the list.
        lvAudios.MultiSelect = False  ' Permitir seleccionar solo un ítem a la vez

        ' --- Inicializar NAudio ---
        _waveOutDevice = New WaveOutEvent() ' Usa WaveOutEvent para mejor gestión

        ' Deshabilita el botón "Detener Audio" al inicio
        btnStopAudio.Enabled = False
    End Sub

    ''' <summary>
    ''' Load runs once, just before the form is first shown, so the folder is read at that point.
    ''' </summary>
    Private Sub FormAudiosViewer_Load(sender As Object, e As EventArgs) Handles Me.Load
        CargarAudiosEnListView(_audiosFolderPath)
    End Sub

    ' Función para cargar y obtener duración de audios
    Private Sub CargarAudiosEnListView(ByVal folderPath As String)
        ' Clearing first keeps a second call from duplicating rows.
        lvAudios.Items.Clear() ' Limpia los ítems existentes

        ' With a missing folder the list stays empty but the dialog stays open, so Select and Play
        ' only show their no-selection message.
        If Not Directory.Exists(folderPath) Then
            MessageBox.Show("La carpeta de audios no existe: " & folderPath, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Try
            ' GetFiles reads only the top level of the folder; files in subfolders are never
            ' listed.
            For Each filePath As String In Directory.GetFiles(folderPath)
                Dim fileInfo As New FileInfo(filePath)
                ' Lower-casing lets ".MP3" or ".Wav" match; every other extension is skipped
                ' without a message.
                Dim fileExtension As String = fileInfo.Extension.ToLower()

                If fileExtension = ".mp3" OrElse fileExtension = ".wav" Then
                    Dim totalTime As TimeSpan = TimeSpan.Zero ' Valor por defecto
                    Dim duration As String
                    ' A file that NAudio cannot open is still listed, with duration 00:00, because
                    ' totalTime keeps its zero default.
                    Try
                        Using audioFileReader As New AudioFileReader(filePath)
                            totalTime = audioFileReader.TotalTime
                        End Using
                    Catch ex As Exception
                        ' Captura excepciones si el archivo no es un audio válido o está corrupto
                        Console.WriteLine($"Error al obtener la duración de '{Path.GetFileName(filePath)}': {ex.Message}")
                    End Try

                    ' The hours part is shown only when it is nonzero: 3 min 7 s becomes "03:07",
                    ' while 75 min becomes "01:15:00".
                    If totalTime.Hours > 0 Then
                        duration = totalTime.ToString("hh\:mm\:ss") ' Formato todas las partes
                    Else
                        duration = totalTime.ToString("mm\:ss") ' Formato minuto:segundo
                    End If

                    Dim lvItem As New ListViewItem(fileInfo.Name) ' Nombre del archivo
                    lvItem.SubItems.Add(duration) ' Duración del audio
                    ' Play and Select read the path back from Tag, so the displayed name is never
                    ' used to find the file.
                    lvItem.Tag = fileInfo.FullName ' Guardamos la ruta completa en el Tag
                    lvAudios.Items.Add(lvItem)
                End If
            Next
        Catch ex As Exception
            ' A failure while enumerating stops the listing, but the rows added before it stay in
            ' the list.
            MessageBox.Show("Error al cargar audios: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Console.WriteLine($"Error al cargar audios en ListView: {ex.Message}")
        End Try
    End Sub

    ' Función para formatear el tamaño del archivo
    Private Function FormatBytes(ByVal bytes As Long) As String
        Dim sizes() As String = {"B", "KB", "MB", "GB", "TB"}
        Dim order As Integer = 0
        Dim size As Double = bytes
        While size >= 1024 AndAlso order < sizes.Length - 1
            size /= 1024
            order += 1
        End While

        Return $"{size:0.##} {sizes(order)}"
    End Function

    ' --- Lógica de Reproducción de Audio ---

    Private Sub btnPlayAudio_Click(sender As Object, e As EventArgs) Handles btnPlayAudio.Click
        If lvAudios.SelectedItems.Count > 0 Then
            StopPlayback() ' Detener cualquier reproducción anterior

            ' Obtener la ruta completa directamente del Tag
            Dim selectedFilePath As String = lvAudios.SelectedItems(0).Tag.ToString()

            ' The file may have been moved or deleted after the list was built.
            If Not File.Exists(selectedFilePath) Then
                MessageBox.Show("El archivo de audio seleccionado no existe.", "Archivo No Encontrado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Try
                ' The reader stays in the field so that StopPlayback can dispose it later; Init
                ' binds the one reused device to this reader before Play.
                _audioFileReader = New AudioFileReader(selectedFilePath)
                _waveOutDevice.Init(_audioFileReader)
                _waveOutDevice.Play()

                ' Actualizar estado de botones
                btnPlayAudio.Enabled = False
                ' While a preview plays only Stop is enabled, but a double-click on the list still
                ' reaches this method and replaces the current preview.
                btnStopAudio.Enabled = True
                btnSelectAudio.Enabled = False
                btnCancel.Enabled = False
                Console.WriteLine($"Reproduciendo: '{Path.GetFileName(selectedFilePath)}'")
            Catch ex As Exception
                MessageBox.Show("Error al reproducir el audio: " & ex.Message, "Error de Reproducción", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Console.WriteLine($"ERROR al reproducir audio: {ex.Message}")
                ' This releases a reader that was opened before Init or Play failed, and restores
                ' the idle buttons.
                StopPlayback() ' Detener y liberar recursos si hay un error
            End Try
        Else
            MessageBox.Show("Por favor, selecciona un archivo de audio para reproducir.", "Ningún Audio Seleccionado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnStopAudio_Click(sender As Object, e As EventArgs) Handles btnStopAudio.Click
        StopPlayback()
        Console.WriteLine("Reproducción de audio detenida por el usuario.")
    End Sub

    Private Sub StopPlayback()
        ' Calling Stop is skipped when the device is already stopped, and the reader check allows
        ' repeated calls, so StopPlayback can run from every exit path without harm.
        If _waveOutDevice IsNot Nothing AndAlso _waveOutDevice.PlaybackState <> PlaybackState.Stopped Then
            _waveOutDevice.Stop()
        End If
        If _audioFileReader IsNot Nothing Then
            _audioFileReader.Dispose()
            _audioFileReader = Nothing
        End If

        ' The idle button state is always restored here, whether or not anything was playing.
        btnPlayAudio.Enabled = True
        btnStopAudio.Enabled = False
        btnSelectAudio.Enabled = True
        btnCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' NAudio raises this when the file ends or after Stop. Invoke runs the body on the form's
    ''' thread because it touches buttons and shows message boxes.
    ''' </summary>
    Private Sub WaveOutDevice_PlaybackStopped(sender As Object, e As StoppedEventArgs) Handles _waveOutDevice.PlaybackStopped
        Me.Invoke(Sub()
                      If e.Exception IsNot Nothing Then
                          MessageBox.Show("Error durante la reproducción: " & e.Exception.Message, "Error de Reproducción", MessageBoxButtons.OK, MessageBoxIcon.Error)
                          Console.WriteLine($"Error en WaveOutDevice_PlaybackStopped: {e.Exception.Message}")
                      End If
                      ' When playback ends naturally, this is where the reader is disposed and the
                      ' buttons return to idle. A stop queued by StopPlayback before a new preview
                      ' started arrives while that preview plays, and leaves it playing.
                      If _waveOutDevice.PlaybackState <> PlaybackState.Playing Then StopPlayback()
                      Console.WriteLine("Reproducción de audio completada o detenida por evento.")
                  End Sub)
    End Sub

    Private Sub btnSelectAudio_Click(sender As Object, e As EventArgs) Handles btnSelectAudio.Click
        ' Any preview is stopped before the selection is checked, even if nothing is selected.
        StopPlayback()
        If lvAudios.SelectedItems.Count > 0 Then
            ' The path comes from the Tag set in CargarAudiosEnListView, so it is always the full
            ' path.
            SelectedAudioFilePath = lvAudios.SelectedItems(0).Tag.ToString() ' <--- Leemos del Tag
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Por favor, selecciona un archivo de audio de la lista.", "Ningún Audio Seleccionado", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        StopPlayback()
        ' The path is reset explicitly, so Cancel always hands the caller an empty path.
        SelectedAudioFilePath = String.Empty
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvAudios_DoubleClick(sender As Object, e As EventArgs) Handles lvAudios.DoubleClick
        If lvAudios.SelectedItems.Count > 0 Then
            ' This calls the Play handler directly, so it works even while the Play button is
            ' disabled.
            btnPlayAudio_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' This runs for every way the form closes, including the title bar, so playback always ends
    ''' and the device is released.
    ''' </summary>
    Private Sub FormAudiosViewer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        StopPlayback()
        If _waveOutDevice IsNot Nothing Then
            ' The handler is detached before Dispose so that it, which invokes onto this form, no
            ' longer runs for this device.
            RemoveHandler _waveOutDevice.PlaybackStopped, AddressOf WaveOutDevice_PlaybackStopped
            _waveOutDevice.Dispose()
            _waveOutDevice = Nothing
            Console.WriteLine("WaveOutEvent dispuesto al cerrar FormAudiosViewer.")
        End If
    End Sub

    ' Eventos para efecto hover de botones
    Private Sub BotonAudios_MouseEnter(sender As Object, e As EventArgs) Handles btnPlayAudio.MouseEnter, btnStopAudio.MouseEnter, btnSelectAudio.MouseEnter, btnCancel.MouseEnter
        ' Images are chosen by the designer's button Name; a name with no matching Case leaves the
        ' image unchanged.
        Dim btn As Button = TryCast(sender, Button)
        If btn Is Nothing OrElse btn.IsDisposed Then Return

        Select Case btn.Name ' Usamos el nombre fijo del botón.
            Case "btnPlayAudio" : btn.BackgroundImage = My.Resources.Resources.btn_ReproducirAudio_hover
            Case "btnStopAudio" : btn.BackgroundImage = My.Resources.Resources.btn_PararAudio_hover
            Case "btnSelectAudio" : btn.BackgroundImage = My.Resources.Resources.btn_SeleccionarAudio_hover
            Case "btnCancel" : btn.BackgroundImage = My.Resources.Resources.btn_Cerrar_hover
        End Select
    End Sub

    Private Sub BotonAudios_MouseLeave(sender As Object, e As EventArgs) Handles btnPlayAudio.MouseLeave, btnStopAudio.MouseLeave, btnSelectAudio.MouseLeave, btnCancel.MouseLeave
        Dim btn As Button = TryCast(sender, Button)
        If btn Is Nothing OrElse btn.IsDisposed Then Return

        Select Case btn.Name ' Usamos el nombre fijo del botón.
            Case "btnPlayAudio" : btn.BackgroundImage = My.Resources.Resources.btn_ReproducirAudio_up
            Case "btnStopAudio" : btn.BackgroundImage = My.Resources.Resources.btn_PararAudio_up
            Case "btnSelectAudio" : btn.BackgroundImage = My.Resources.Resources.btn_SeleccionarAudio_up
            Case "btnCancel" : btn.BackgroundImage = My.Resources.Resources.btn_Cerrar_up
        End Select
    End Sub

    Private Sub BotonAudios_MouseDown(sender As Object, e As MouseEventArgs) Handles btnPlayAudio.MouseDown, btnStopAudio.MouseDown, btnSelectAudio.MouseDown, btnCancel.MouseDown
        Dim btn As Button = TryCast(sender, Button)
        If btn Is Nothing OrElse btn.IsDisposed Then Return

        ' Only a left press shows the pressed image; other mouse buttons keep the current one.
        If e.Button = MouseButtons.Left Then
            Select Case btn.Name ' Usamos el nombre fijo del botón.
                Case "btnPlayAudio" : btn.BackgroundImage = My.Resources.Resources.btn_ReproducirAudio_down
                Case "btnStopAudio" : btn.BackgroundImage = My.Resources.Resources.btn_PararAudio_down
                Case "btnSelectAudio" : btn.BackgroundImage = My.Resources.Resources.btn_SeleccionarAudio_down
                Case "btnCancel" : btn.BackgroundImage = My.Resources.Resources.btn_Cerrar_down
            End Select
        End If
    End Sub

    Private Sub BotonAudios_MouseUp(sender As Object, e As MouseEventArgs) Handles btnPlayAudio.MouseUp, btnStopAudio.MouseUp, btnSelectAudio.MouseUp, btnCancel.MouseUp
        Dim btn As Button = TryCast(sender, Button)
        If btn Is Nothing OrElse btn.IsDisposed Then Return

        ' Releasing over the button returns it to the hover image, and releasing after dragging
        ' off returns it to the normal image.
        If btn.ClientRectangle.Contains(btn.PointToClient(Cursor.Position)) Then
            Select Case btn.Name ' Usamos el nombre fijo del botón.
                Case "btnPlayAudio" : btn.BackgroundImage = My.Resources.Resources.btn_ReproducirAudio_hover
                Case "btnStopAudio" : btn.BackgroundImage = My.Resources.Resources.btn_PararAudio_hover
                Case "btnSelectAudio" : btn.BackgroundImage = My.Resources.Resources.btn_SeleccionarAudio_hover
                Case "btnCancel" : btn.BackgroundImage = My.Resources.Resources.btn_Cerrar_hover
            End Select
        Else
            Select Case btn.Name ' Usamos el nombre fijo del botón.
                Case "btnPlayAudio" : btn.BackgroundImage = My.Resources.Resources.btn_ReproducirAudio_up
                Case "btnStopAudio" : btn.BackgroundImage = My.Resources.Resources.btn_PararAudio_up
                Case "btnSelectAudio" : btn.BackgroundImage = My.Resources.Resources.btn_SeleccionarAudio_up
                Case "btnCancel" : btn.BackgroundImage = My.Resources.Resources.btn_Cerrar_up
            End Select
        End If
    End Sub

End Class
