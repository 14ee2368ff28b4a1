Imports System.IO
Imports NAudio.Wave
Imports WMPLib ' Necesario para usar WMPPlayState y otras constantes/enumeraciones de WMP
Imports AxWMPLib
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' The form keeps the playlist in two parallel collections and drives a hidden Windows Media Player
''' control. It reacts to the control's PlayStateChange notifications to move between songs. User
''' actions call PlaySong, PlayNextSong, PlayPreviousSong or StopAndResetPlayer. Three UI-thread
''' timers refresh the progress display, step the volume during fades and enforce the thirty-second
''' trial limit. IsManualStop, Pausado and _playNextSongAfterEnded are the shared flags that tell
''' the event handler how to read each state change. Callers outside the form use
''' AjustarVolumenParaAlerta and the MusicFadeOutCompleted event around alerts.
''' </summary>
Public Class FormReproductorMP3

    ''' <summary>
    ''' Full paths in playback order. Index i here always matches item i of lbListaReproduccion,
    ''' which shows only the file name, because every loop that fills one fills the other in the
    ''' same step. Code that reorders or removes entries must change both together.
    ''' </summary>
    Private ListaArchivos As New List(Of String)
    ''' <summary>
    ''' Index into ListaArchivos of the selected or playing song; -1 means nothing has been chosen
    ''' yet, and btnReproducir_Click turns that into 0. lbListaReproduccion_SelectedIndexChanged
    ''' also rewrites it, so any change to the list selection, including one made in code, moves it.
    ''' </summary>
    Private CancionActual As Integer = -1
    ''' <summary>
    ''' True only while the player is paused; it is False both while playing and while stopped.
    ''' Boton3D_MouseDown and Boton3D_MouseUp read it to pick the pause or play image for
    ''' btnReproducir.
    ''' </summary>
    Private Pausado As Boolean = False
    ''' <summary>
    ''' Timer here is the Windows Forms timer, the only one the imports bring in, so its Tick runs
    ''' on the UI thread and may touch controls directly. It refreshes the progress bar and elapsed
    ''' time, and it runs only between a Playing notification and a pause, stop, song change or
    ''' seek.
    ''' </summary>
    Private WithEvents ReproduccionTimer As New Timer()

    ''' <summary>
    ''' The Stopped branch of AxWindowsMediaPlayer1_PlayStateChange reads this flag. When it is True
    ''' the stop is final and the window is reset; when it is False the stop is ignored as a
    ''' transition between songs. ResetPlayerUI sets it True and PlaySong sets it False.
    ''' </summary>
    Private IsManualStop As Boolean = False ' Indica si la parada actual es producto de una acción manual del usuario (Detener, Cargar nuevos archivos)

    ''' <summary>
    ''' Set while the left button is held on pbProgreso. ReproduccionTimer_Tick skips its update
    ''' while it is True, so the timer cannot overwrite the position the user is dragging to.
    ''' </summary>
    Private IsSeeking As Boolean = False
    ''' <summary>
    ''' The volume that a fade-in returns to. It is captured when a fade-out starts from a volume
    ''' that no fade is moving, and is also overwritten whenever the user moves tbVolumen. A slider
    ''' change made while the music is lowered therefore becomes the restore target.
    ''' </summary>
    Private OriginalVolume As Integer = 50

    ' Variables para el sistema de Fade Out/In
    Private WithEvents FadeTimer As New Timer()
    ''' <summary>
    ''' Kept as Single so fractional steps accumulate. Fading from 55 to 10 gives a step of 1.5, and
    ''' integer math would lose the half on every tick.
    ''' </summary>
    Private _currentFadeVolume As Single
    ''' <summary>
    ''' The integer end point of the fade: DUCKED_VOLUME_LEVEL for a fade-out and OriginalVolume for
    ''' a fade-in.
    ''' </summary>
    Private _targetFadeVolume As Integer
    ''' <summary>
    ''' The absolute volume change per FadeTimer tick, never negative; the sign comes from
    ''' _fadeDirection.
    ''' </summary>
    Private _volumeStep As Single
    ''' <summary>
    ''' FadeTimer_Tick resets it to 0 when the target is reached, so 0 means no fade has a direction
    ''' set.
    ''' </summary>
    Private _fadeDirection As Integer ' 1 para subir (fade-in), -1 para bajar (fade-out)
    ''' <summary>
    ''' With FadeTimer.Interval at 50 ms this gives 1500 / 50 = 30 ticks per fade, whatever the
    ''' distance covered. Fading from 70 down to 10 therefore moves 2 units per tick.
    ''' </summary>
    Private Const _FADE_DURATION_MS As Integer = 1500 ' Duración total del fade en milisegundos (1,5 segundos)
    ''' <summary>
    ''' A fade-out never goes below this level. AjustarVolumenParaAlerta skips the fade-out entirely
    ''' when the volume is already at or under it.
    ''' </summary>
    Private Const DUCKED_VOLUME_LEVEL As Integer = 10 ' Volumen reducido durante las alertas

    ' Evento para notificar al Form1 que el Fade Out ha terminado
    Public Event MusicFadeOutCompleted()

    ' Enumeración para los modos de reproducción
    Public Enum PlaybackMode
        Sequential  ' Reproducción secuencial (por defecto)
        ''' <summary>
        ''' In every navigation method this mode leaves CancionActual unchanged, so Next, Previous
        ''' and the natural end of a song all assign the same file again.
        ''' </summary>
        RepeatSong  ' Repetir canción actual
        ''' <summary>
        ''' Never picks the current index again unless the list holds only one song.
        ''' </summary>
        Random      ' Reproducción aleatoria
    End Enum
    ''' <summary>
    ''' Only the three mode buttons change it. PlayNextSong, PlayPreviousSong and
    ''' PlayNextSongAfterEnded read it to choose the next index. It is not saved with the playlist,
    ''' so every new instance of the form starts in Sequential mode.
    ''' </summary>
    Private CurrentPlaybackMode As PlaybackMode = PlaybackMode.Sequential ' Modo de reproducción por defecto
    Private Rnd As New Random() ' Generador de números aleatorios

    ''' <summary>
    ''' PlayNextSongAfterEnded sets this after assigning the next URL, and the Ready branch of
    ''' PlayStateChange consumes it once and calls play(). Any Ready notification that arrives while
    ''' it is False leaves playback alone.
    ''' </summary>
    Private _playNextSongAfterEnded As Boolean = False

    ' Variables para el límite de 30 segundos
    Private WithEvents ThirtySecondTimer As New Timer()
    ''' <summary>
    ''' The negation of the registration flag passed to the constructor or to
    ''' UpdateRegistrationStatus. While it is True, PlaySong starts ThirtySecondTimer for each song,
    ''' and the trial label and the notice shown at load are enabled.
    ''' </summary>
    Private IsThirtySecondModeActive As Boolean = False ' Variable de control para el límite de 30 segundos del reproductor MP3.

    ' Constantes de mensajes de Windows para bloquear el arrastre de la ventana por la barra de título
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    ''' <summary>
    ''' WM_NCLBUTTONDOWN is a left-button press outside the client area, and HTCAPTION is the
    ''' hit-test code for the title bar. Together they mark the start of a window drag.
    ''' </summary>
    Private Const HTCAPTION As Integer = &H2

    ' Impide mover la ventana arrastrando la barra de título
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Only a press on the title bar is altered. Presses on the border, the close box or other
        ' non-client parts reach the base handler unchanged.
        If m.Msg = WM_NCLBUTTONDOWN Then
            If m.WParam.ToInt32() = HTCAPTION Then
                ' Changing the message to 0 (WM_NULL) makes the default handling do nothing.
                ' Windows never enters its move loop, so the window stays at its current position.
                m.Msg = 0
            End If
        End If
        ' Every message, including the neutralised one, still goes to the base implementation, so
        ' all other window processing is unaffected.
        MyBase.WndProc(m)
    End Sub


    ' Constructor que acepta el estado de registro
    Public Sub New(ByVal isProgramRegistered As Boolean)
        InitializeComponent()

        ' 100 ms gives ten refreshes per second of the progress bar and the elapsed-time label.
        ReproduccionTimer.Interval = 100 ' Timer de alta frecuencia para la actualización de la UI
        ' AjustarVolumenParaAlerta computes the step size from this interval. Changing the
        ' interval changes the number of steps but not the total fade time.
        FadeTimer.Interval = 50 ' Intervalo para el fade, para movimientos suaves

        ' Inicializar el ThirtySecondTimer
        ThirtySecondTimer.Interval = 1000 ' Se dispara cada segundo para chequear el tiempo de reproducción

        ' --- LÓGICA CENTRALIZADA DE LÍMITE DE 30 SEGUNDOS BASADA EN EL ESTADO DE REGISTRO PASADO ---
        ' IsThirtySecondModeActive es VERDADERO *solo* si el programa NO está registrado.
        IsThirtySecondModeActive = Not isProgramRegistered
        Console.WriteLine($"DEBUG: Reproductor MP3 - IsThirtySecondModeActive inicializado a: {IsThirtySecondModeActive} (Programa Registrado: {isProgramRegistered}).")

        ' Must run after InitializeComponent because it writes to lblModoPrueba. The trial notice
        ' itself is shown later, in Load, once the window exists.
        UpdateFormTitle() ' Actualizar el título y la visibilidad del label
        ' --- FIN DE LA LÓGICA ---
    End Sub

    ' Actualiza el estado de registro cuando cambia en vivo
    Public Sub UpdateRegistrationStatus(ByVal isProgramRegistered As Boolean)
        ' Used when the registration state changes while the window is open. Unlike the
        ' constructor path, it shows no dialog.
        IsThirtySecondModeActive = Not isProgramRegistered
        Console.WriteLine($"DEBUG: Reproductor MP3 - Estado de registro actualizado en vivo a: {IsThirtySecondModeActive} (Programa Registrado: {isProgramRegistered}).")

        ' Si el modo se acaba de desactivar, detener el temporizador
        If Not IsThirtySecondModeActive Then
            ' Stopping the timer lifts the limit for the song already playing.
            ' ThirtySecondTimer_Tick also rechecks the flag on each tick.
            ThirtySecondTimer.Stop()
            Console.WriteLine("DEBUG: Reproductor MP3 - Límite de 30 segundos DESACTIVADO. Temporizador detenido.")
        End If

        ' Si el modo se acaba de activar Y la música ya está sonando, iniciar el temporizador
        If IsThirtySecondModeActive AndAlso AxWindowsMediaPlayer1 IsNot Nothing AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            ' Only a song that is currently playing gets the timer at once; a paused or stopped
            ' song becomes limited from the next PlaySong call. The limit compares the absolute
            ' media position, so a song already past 30 seconds is stopped on the first tick.
            ThirtySecondTimer.Stop() ' Detener si estaba ya corriendo para reiniciarlo
            ThirtySecondTimer.Start()
            Console.WriteLine("DEBUG: Reproductor MP3 - Límite de 30 segundos ACTIVADO. Temporizador iniciado.")
        End If

        UpdateFormTitle() ' Actualizar el título y la visibilidad del label
    End Sub

    Private Sub UpdateFormTitle()
        ' The window title is fixed. The trial state appears only through lblModoPrueba, whose
        ' designer colour of dark red is replaced with red here.
        Me.Text = "Reproductor MP3" ' Mantener el título del formulario constante

        If IsThirtySecondModeActive Then
            If lblModoPrueba IsNot Nothing Then
                lblModoPrueba.Text = "Reproductor MP3 en Modo de Prueba - 30' "
                lblModoPrueba.Visible = True
                lblModoPrueba.ForeColor = Color.Red ' Establecer el color rojo
            End If
            Console.WriteLine("DEBUG: Reproductor MP3 - Label actualizado a 'Modo de Prueba'.")
        Else
            If lblModoPrueba IsNot Nothing Then
                lblModoPrueba.Visible = False
            End If
            Console.WriteLine("DEBUG: Reproductor MP3 - Label oculto (Modo Completo).")
        End If
    End Sub

    ''' <summary>
    ''' Runs once when the window is first shown. It replaces the designer's tool-window border with
    ''' FixedSingle, shows the trial notice, disables the transport buttons and sets the volume to
    ''' 50. It then restores the previous playlist, re-enabling the transport buttons only if at
    ''' least one saved file still exists.
    ''' </summary>
    Private Sub FormReproductorMP3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Establece el estilo del borde del formulario a un borde simple fijo.
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Console.WriteLine("DEBUG: Reproductor MP3 - ResetPlayerUI INICIO. Reiniciando UI y estado del reproductor.")

        ' Solo mostrar el diálogo de 30 segundos si el modo está activo.
        ' La lógica para determinar IsThirtySecondModeActive ya se hizo en el constructor.
        If IsThirtySecondModeActive Then
            ' The dialog is modal and blocks the rest of Load until it is closed, so the playlist
            ' is restored only afterwards.
            MessageBox.Show("Atención: Este reproductor está funcionando en modo de prueba." & Environment.NewLine &
                            "Las canciones se limitarán a 30 segundos de reproducción." & Environment.NewLine &
                            "Para disfrutar de la reproducción completa, por favor, registra el programa.",
                            "Límite de Reproducción Activo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' UpdateFormTitle() ya se llama en el constructor.

        btnAnterior.BackgroundImage = My.Resources.btnAnterior_up
        btnReproducir.BackgroundImage = My.Resources.btnReproducir_play_up
        btnSiguiente.BackgroundImage = My.Resources.btnSiguiente_up
        btnDetener.BackgroundImage = My.Resources.btnDetener_up

        ' The transport buttons start disabled. They are re-enabled below only when the saved
        ' playlist yields at least one existing file.
        btnAnterior.Enabled = False
        btnReproducir.Enabled = False
        btnSiguiente.Enabled = False
        btnDetener.Enabled = False

        If AxWindowsMediaPlayer1 IsNot Nothing Then
            ' Ocultar el control visualmente
            AxWindowsMediaPlayer1.Visible = False
            ' Besides Visible = False, the control is shrunk to 1×1 at the origin; this form uses
            ' only its playback API and never its own display.
            AxWindowsMediaPlayer1.Size = New Size(1, 1)
            AxWindowsMediaPlayer1.Location = New Point(0, 0)

            ' Habilita los botones de modo de reproducción
            If btnReproAleatoria IsNot Nothing Then
                btnReproAleatoria.Enabled = True
            End If
            If btnReproSecuencial IsNot Nothing Then
                btnReproSecuencial.Enabled = True
            End If
            If btnRepetirCancion IsNot Nothing Then
                btnRepetirCancion.Enabled = True
            End If

            ' Establece la apariencia inicial de los botones de modo de reproducción
            SetPlaybackModeButtonStates()

            ' The slider, the player and OriginalVolume all start at 50. The first fade-in after
            ' an alert therefore has a defined target even if the user never touches the slider.
            tbVolumen.Value = 50
            AxWindowsMediaPlayer1.settings.volume = tbVolumen.Value
            OriginalVolume = tbVolumen.Value
        End If

        If lblValorVolumen IsNot Nothing Then
            lblValorVolumen.Text = tbVolumen.Value.ToString()
        End If

        ' Carga la última lista de reproducción usando My.Settings
        If My.Settings.LastPlaylistPaths IsNot Nothing AndAlso My.Settings.LastPlaylistPaths <> "" Then
            ' FormReproductorMP3_FormClosing saved the paths one per line. RemoveEmptyEntries
            ' drops blank lines, and files that no longer exist are skipped below, so three saved
            ' paths with one file deleted load as two entries.
            Dim lastPaths As String() = My.Settings.LastPlaylistPaths.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
            ListaArchivos.Clear()
            lbListaReproduccion.Items.Clear()
            For Each filePath As String In lastPaths
                ' A path is added to both ListaArchivos and the list box, or to neither, which
                ' keeps their indexes aligned.
                If File.Exists(filePath) Then
                    ListaArchivos.Add(filePath)
                    lbListaReproduccion.Items.Add(Path.GetFileName(filePath))
                End If
            Next

            If ListaArchivos.Count > 0 Then
                ' The first song is selected but not started. Pressing play reaches PlaySong
                ' through the Stopped, Undefined or Ready branch of btnReproducir_Click.
                CancionActual = 0

                ' Setting SelectedIndex raises SelectedIndexChanged, which writes the same 0 back
                ' into CancionActual.
                lbListaReproduccion.SelectedIndex = CancionActual

                btnReproducir.Enabled = True
                btnAnterior.Enabled = True
                btnSiguiente.Enabled = True
                btnDetener.Enabled = True

                lblTituloCancion.Text = Path.GetFileNameWithoutExtension(ListaArchivos(CancionActual))
                btnReproducir.BackgroundImage = My.Resources.btnReproducir_play_up
            Else
                ' If every saved file is missing, the window falls back to the empty state. That
                ' state also disables the volume slider until files are loaded.
                ResetPlayerUI()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gives the four transport buttons a pressed look by swapping in their "_down" image. The
    ''' button is identified by its Name, so a button renamed in the designer matches no case and
    ''' keeps its current image.
    ''' </summary>
    Private Sub Boton3D_MouseDown(sender As Object, e As MouseEventArgs) Handles btnAnterior.MouseDown, btnReproducir.MouseDown, btnSiguiente.MouseDown, btnDetener.MouseDown
        Dim boton As Button = CType(sender, Button)
        Select Case boton.Name
            Case "btnAnterior"
                boton.BackgroundImage = My.Resources.btnAnterior_down
            Case "btnReproducir"
                ' Pausado is False both while playing and while stopped, so in either state the
                ' pressed button shows the pause image. Only a paused player shows the play image.
                If Not Pausado Then
                    boton.BackgroundImage = My.Resources.btnReproducir_pause_down
                Else
                    boton.BackgroundImage = My.Resources.btnReproducir_play_down
                End If
            Case "btnSiguiente"
                boton.BackgroundImage = My.Resources.btnSiguiente_down
            Case "btnDetener"
                boton.BackgroundImage = My.Resources.btnDetener_down
        End Select
    End Sub

    ''' <summary>
    ''' Restores the released image. For btnReproducir the choice again depends on Pausado, so the
    ''' image shows whatever state Pausado holds at the moment of release.
    ''' </summary>
    Private Sub Boton3D_MouseUp(sender As Object, e As MouseEventArgs) Handles btnAnterior.MouseUp, btnReproducir.MouseUp, btnSiguiente.MouseUp, btnDetener.MouseUp
        Dim boton As Button = CType(sender, Button)
        Select Case boton.Name
            Case "btnAnterior"
                boton.BackgroundImage = My.Resources.btnAnterior_up
            Case "btnReproducir"
                If Not Pausado Then
                    boton.BackgroundImage = My.Resources.btnReproducir_pause_up
                Else
                    boton.BackgroundImage = My.Resources.btnReproducir_play_up
                End If
            Case "btnSiguiente"
                boton.BackgroundImage = My.Resources.btnSiguiente_up
            Case "btnDetener"
                boton.BackgroundImage = My.Resources.btnDetener_up
        End Select
    End Sub

    ' Función para restablecer la interfaz de usuario y el estado de reproducción del reproductor MP3.
    Private Sub ResetPlayerUI()
        ' Returns the window to the no-song state. It stops the player if it is not already
        ' stopped, clears the times and the progress bar, disables every transport button and the
        ' volume slider, and marks the next stop as manual. ListaArchivos, CancionActual and the
        ' player's URL are left untouched, so callers that still have songs re-enable buttons
        ' themselves afterwards. Any exception is only logged, which can leave the reset half
        ' done.
        Console.WriteLine("DEBUG: Reproductor MP3 - ResetPlayerUI INICIO. Reiniciando UI y estado del reproductor.")
        Try
            ' Detener el Windows Media Player y limpiar el tiempo, el progreso, el titulo.
            If AxWindowsMediaPlayer1 IsNot Nothing AndAlso AxWindowsMediaPlayer1.playState <> WMPLib.WMPPlayState.wmppsStopped Then
                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                Console.WriteLine("DEBUG: Reproductor MP3 - Reproducción detenida al resetear UI.")
            End If
            ReproduccionTimer.Stop()
            lblTiempoActual.Text = "00:00"
            lblTiempoTotal.Text = "00:00"
            pbProgreso.Value = 0
            lblTituloCancion.Text = "Cargar archivos para empezar"
            btnReproducir.BackgroundImage = My.Resources.btnReproducir_play_up
            Pausado = False
            IsManualStop = True
            btnAnterior.Enabled = False
            btnReproducir.Enabled = False
            btnSiguiente.Enabled = False
            btnDetener.Enabled = False
            ' btnCargarArchivos_Click and PlaySong re-enable the slider after this.
            tbVolumen.Enabled = False
            Console.WriteLine("DEBUG: Reproductor MP3 - ResetPlayerUI FIN.")
        Catch ex As Exception
            Console.WriteLine($"ERROR: Reproductor MP3 - Error en ResetPlayerUI: {ex.Message}")
        End Try
    End Sub

    ' Asigna el archivo al reproductor y prepara la interfaz para su reproducción
    Private Sub PlaySong(filePath As String)
        ' Loads one file into the player and prepares the UI for it. It never calls play():
        ' whether the media starts depends on the control itself. The Playing branch of
        ' PlayStateChange completes the setup by filling in the total time and starting
        ' ReproduccionTimer.
        Try
            If AxWindowsMediaPlayer1 Is Nothing Then Return ' Seguridad

            ' Lógica condicional para el timer de 30 segundos dentro de PlaySong
            If IsThirtySecondModeActive Then
                ' The timer is restarted rather than just started, so each song gets a fresh
                ' series of one-second checks. The limit itself is measured from the media
                ' position, not by counting ticks.
                ThirtySecondTimer.Stop() ' Detener si ya estaba corriendo para reiniciarlo
                ThirtySecondTimer.Start()
                Console.WriteLine("DEBUG: Reproductor MP3 - Modo 30 segundos activo. Temporizador iniciado.")
            Else
                ThirtySecondTimer.Stop() ' Asegura que no corra si el modo está desactivado
            End If

            ' The timer stays stopped until the Playing notification restarts it, so positions
            ' from the previous song are not drawn over the reset progress bar.
            ReproduccionTimer.Stop()

            ' Assigning URL replaces the current media. The volume is then reapplied from the
            ' slider, which FadeTimer_Tick also keeps updated, so a song started during a fade
            ' takes the fade's current level.
            AxWindowsMediaPlayer1.URL = filePath
            AxWindowsMediaPlayer1.settings.volume = tbVolumen.Value
            Pausado = False
            ' With the flag cleared, a Stopped notification raised while switching media is
            ' ignored instead of resetting the window.
            IsManualStop = False

            lblTituloCancion.Text = Path.GetFileNameWithoutExtension(filePath)
            btnReproducir.BackgroundImage = My.Resources.btnReproducir_pause_up

            pbProgreso.Value = 0
            lblTiempoActual.Text = "00:00"
            lblTiempoTotal.Text = "00:00"
            ' A placeholder scale that stays until the Playing or Ready notification sets Maximum
            ' to the song's duration in milliseconds.
            pbProgreso.Maximum = 1000

            btnAnterior.Enabled = True
            btnReproducir.Enabled = True
            btnSiguiente.Enabled = True
            btnDetener.Enabled = True
            tbVolumen.Enabled = True

            ' The list is searched by full path, which ListaArchivos holds in the list box's order,
            ' so with C:\A\x.mp3 and C:\B\x.mp3 both loaded, playing the second selects item 1.
            Dim indice As Integer = ListaArchivos.IndexOf(filePath)
            If indice >= 0 Then lbListaReproduccion.SelectedIndex = indice

        Catch ex As Exception
            ' On failure the user is told, and the window drops to the empty state. ListaArchivos
            ' is kept, but ResetPlayerUI leaves the transport buttons disabled.
            MessageBox.Show("Error al asignar el archivo: " & ex.Message, "Error de Carga", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ResetPlayerUI()
        End Try
    End Sub

    ' (Detiene la reproducción y resetea UI y Player.)
    Private Sub StopAndResetPlayer()
        ' A full stop, used by the Stop button and before a new list is loaded. The flag is set
        ' first so that the Stopped notification caused by the stop below counts as manual.
        IsManualStop = True
        If AxWindowsMediaPlayer1 IsNot Nothing Then
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
            ' Clearing the URL unloads the media, so the old position cannot be resumed; the next
            ' play press goes back through PlaySong.
            AxWindowsMediaPlayer1.URL = ""
        End If

        ThirtySecondTimer.Stop()
        Console.WriteLine("DEBUG: Reproductor MP3 - Temporizador de 30 segundos detenido en StopAndResetPlayer.")

        ResetPlayerUI()

        ' After ResetPlayerUI has disabled everything, play, previous and next come back while
        ' songs remain. Stop and the volume slider stay disabled.
        If ListaArchivos.Count > 0 Then
            btnReproducir.Enabled = True
            btnReproducir.BackgroundImage = My.Resources.btnReproducir_play_up
            btnAnterior.Enabled = True
            btnSiguiente.Enabled = True
        End If
    End Sub

    ' (Detiene el player y limpia la UI cuando termina la reproducción.)
    Private Sub SongFinishedCleanUp()
        ' No se itera necesariamente en la siguiente canción.
        If AxWindowsMediaPlayer1 IsNot Nothing Then
            ' Follows the same steps as StopAndResetPlayer but does not set IsManualStop itself;
            ' ResetPlayerUI still sets it to True inside. It runs when a song ends with an empty
            ' list, or when a switch finds no valid index.
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
            AxWindowsMediaPlayer1.URL = ""
        End If

        ThirtySecondTimer.Stop()
        Console.WriteLine("DEBUG: Reproductor MP3 - Temporizador de 30 segundos detenido en SongFinishedCleanUp.")

        ResetPlayerUI()
        If ListaArchivos.Count > 0 Then
            btnReproducir.Enabled = True
            btnReproducir.BackgroundImage = My.Resources.btnReproducir_play_up
            btnAnterior.Enabled = True
            btnSiguiente.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the volume one step toward _targetFadeVolume per tick and snaps to the target when a
    ''' step would overshoot it. For example, fading 55 down to 10 in 1.5-unit steps reaches 10
    ''' after about 30 ticks; any float residue past the target is replaced by exactly 10. Each
    ''' applied value is also written to the slider and the label, so the user sees the ducking as
    ''' it happens.
    ''' </summary>
    Private Sub FadeTimer_Tick(sender As Object, e As EventArgs) Handles FadeTimer.Tick
        Console.WriteLine($"DEBUG: Reproductor MP3 - FadeTimer_Tick INICIO. _fadeDirection = {_fadeDirection}, _currentFadeVolume = {_currentFadeVolume}.")
        ' With _fadeDirection at 0 this adds nothing. Only AjustarVolumenParaAlerta starts the
        ' timer, and it sets a direction first.
        _currentFadeVolume += _volumeStep * _fadeDirection
        Dim targetReached As Boolean = False
        If _fadeDirection = -1 Then ' Fade Out
            If _currentFadeVolume <= _targetFadeVolume Then
                _currentFadeVolume = _targetFadeVolume
                targetReached = True
                Console.WriteLine($"DEBUG: Reproductor MP3 - Fade Out: Objetivo {_targetFadeVolume} alcanzado.")
            End If
        ElseIf _fadeDirection = 1 Then ' Fade In
            If _currentFadeVolume >= _targetFadeVolume Then
                _currentFadeVolume = _targetFadeVolume
                targetReached = True
                Console.WriteLine($"DEBUG: Reproductor MP3 - Fade In: Objetivo {_targetFadeVolume} alcanzado.")
            End If
        End If

        ' Aplica el volumen calculado y actualiza la interfaz.
        _currentFadeVolume = Math.Max(0.0F, Math.Min(100.0F, _currentFadeVolume))
        ' The result is clamped to 0–100, the slider's range, because assigning a TrackBar Value
        ' outside its range throws. CInt rounds half to even, so 52.5 is sent as 52 and 53.5 as
        ' 54, while the exact Single keeps accumulating.
        If AxWindowsMediaPlayer1 IsNot Nothing Then
            AxWindowsMediaPlayer1.settings.volume = CInt(_currentFadeVolume)
        End If
        If tbVolumen IsNot Nothing Then
            ' Setting Value in code does not raise tbVolumen.Scroll, so the fade's intermediate
            ' values never overwrite OriginalVolume.
            tbVolumen.Value = CInt(_currentFadeVolume)
        End If
        If lblValorVolumen IsNot Nothing Then
            lblValorVolumen.Text = CInt(_currentFadeVolume).ToString()
        End If
        Console.WriteLine($"DEBUG: Reproductor MP3 - Volumen aplicado = {CInt(_currentFadeVolume)}.")

        ' CONDICIÓN DE DETENCIÓN DEL FADE:
        If targetReached Then
            FadeTimer.Stop()
            Console.WriteLine("DEBUG: Reproductor MP3 - FadeTimer detenido. Fade completado.")
            ' The event is raised only when a fade-out runs to its end. A fade-out that
            ' AjustarVolumenParaAlerta skips by returning False, or one cut short by a new call,
            ' never raises it, so listeners must also act on a False return.
            If _fadeDirection = -1 Then ' Si fue un Fade Out (bajar volumen) y terminó
                Console.WriteLine("DEBUG: Reproductor MP3 - Fade Out terminado. DISPARANDO MusicFadeOutCompleted().")
                RaiseEvent MusicFadeOutCompleted()
                Console.WriteLine("DEBUG: Reproductor MP3 - MusicFadeOutCompleted() EVENTO DISPARADO.")
            End If
            _fadeDirection = 0 ' Restablece la dirección del fade
        End If
        Console.WriteLine("DEBUG: Reproductor MP3 - FadeTimer_Tick FIN.")
    End Sub

    ''' <summary>
    ''' Checked once a second, so a song is cut when its position is first seen at 30 seconds or
    ''' more. A tick at 29.8 s passes, and the next, at about 30.8 s, stops the song. The check
    ''' reads the media position, so a seek past 30 seconds ends the song on the next tick.
    ''' </summary>
    Private Sub ThirtySecondTimer_Tick(sender As Object, e As EventArgs) Handles ThirtySecondTimer.Tick
        If IsThirtySecondModeActive AndAlso AxWindowsMediaPlayer1 IsNot Nothing AndAlso AxWindowsMediaPlayer1.currentMedia IsNot Nothing Then
            If AxWindowsMediaPlayer1.Ctlcontrols.currentPosition >= 30 Then
                Console.WriteLine("DEBUG: Reproductor MP3 - Límite de 30 segundos alcanzado. Deteniendo y pasando a la siguiente canción.")

                ' Stopped first so that PlayNextSong, which restarts the timer through PlaySong,
                ' begins a clean cycle.
                ThirtySecondTimer.Stop() ' Detener el temporizador inmediatamente para evitar re-entradas
                AxWindowsMediaPlayer1.Ctlcontrols.stop() ' Detener el WMP (disparará PlayStateChange al estado Stopped)
                ' With the flag False, the Stopped notification caused by the line above is
                ' ignored instead of resetting the window. PlayNextSong then follows the current
                ' mode; in RepeatSong the same file is assigned again, and it is again limited to
                ' 30 seconds.
                IsManualStop = False ' La parada la forzó el límite, no el usuario.

                ' Lógica para pasar a la siguiente canción o limpiar si la lista estuviera vacía
                If ListaArchivos.Count > 0 Then
                    PlayNextSong()
                Else
                    SongFinishedCleanUp() ' Si la lista está vacía, reiniciar la UI.
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the whole playlist with the files chosen in a multi-select dialog that opens in the
    ''' user's Music folder. The current song is stopped first, and the first new file is selected
    ''' but not started. Cancelling leaves the existing list untouched, unless it is empty, in which
    ''' case the empty state is applied again.
    ''' </summary>
    Private Sub btnCargarArchivos_Click(sender As Object, e As EventArgs) Handles btnCargarArchivos.Click
        Using openFileDialog As New OpenFileDialog()
            openFileDialog.Filter = "Archivos de Audio Soportados|*.mp3;*.wav;*.wma|Todos los Archivos|*.*"
            openFileDialog.Multiselect = True
            openFileDialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)

            If openFileDialog.ShowDialog() = DialogResult.OK Then
                ' The stop comes before the clear, so no song from the old list keeps playing once
                ' its index no longer exists.
                StopAndResetPlayer()
                ListaArchivos.Clear()
                lbListaReproduccion.Items.Clear()

                For Each file As String In openFileDialog.FileNames
                    ' Paths are added in the order the dialog returns them, and each one goes into
                    ' both collections in the same step.
                    ListaArchivos.Add(file)
                    lbListaReproduccion.Items.Add(Path.GetFileName(file))
                Next

                If ListaArchivos.Count > 0 Then
                    CancionActual = 0
                    lbListaReproduccion.SelectedIndex = 0

                    lblTituloCancion.Text = Path.GetFileNameWithoutExtension(ListaArchivos(0))
                    btnAnterior.Enabled = True
                    btnReproducir.Enabled = True
                    btnSiguiente.Enabled = True
                    btnDetener.Enabled = True
                    ' Re-enables the volume slider after ResetPlayerUI has disabled it, as
                    ' PlaySong does.
                    tbVolumen.Enabled = True
                Else
                    ResetPlayerUI()
                End If
            Else
                If ListaArchivos.Count = 0 Then
                    ResetPlayerUI()
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' One button handles play, pause and resume, chosen by the player's current state. Playing
    ''' pauses, Paused resumes at the same position, and Stopped, Undefined or Ready start the song
    ''' at CancionActual through PlaySong. In any other state, such as while media is opening or
    ''' buffering, the click does nothing.
    ''' </summary>
    Private Sub btnReproducir_Click(sender As Object, e As EventArgs) Handles btnReproducir.Click
        If ListaArchivos.Count = 0 Then
            Return
        End If

        If AxWindowsMediaPlayer1 IsNot Nothing Then
            If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                AxWindowsMediaPlayer1.Ctlcontrols.pause()
                ' Pausado and the image are updated here as well as in the Paused branch of
                ' PlayStateChange, so the button changes at once.
                Pausado = True
                btnReproducir.BackgroundImage = My.Resources.btnReproducir_play_up
                ReproduccionTimer.Stop()
            ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                AxWindowsMediaPlayer1.Ctlcontrols.play()
                Pausado = False
                btnReproducir.BackgroundImage = My.Resources.btnReproducir_pause_up
                ReproduccionTimer.Start()
            ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsStopped OrElse
                   AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsUndefined OrElse
                   AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                ' -1 means nothing was ever selected. The Count check that follows guards against
                ' an index beyond the end of the list.
                If CancionActual = -1 Then CancionActual = 0
                If ListaArchivos.Count > CancionActual Then
                    PlaySong(ListaArchivos(CancionActual))
                End If
            End If
        End If
        ' Moves keyboard focus from the button to its container panel.
        CType(sender, Button).Parent.Focus()
    End Sub

    Private Sub btnDetener_Click(sender As Object, e As EventArgs) Handles btnDetener.Click
        ' The song is unloaded, so pressing play afterwards starts the selected song from the
        ' beginning.
        StopAndResetPlayer()
        CType(sender, Button).Parent.Focus()
    End Sub

    Private Sub btnAnterior_Click(sender As Object, e As EventArgs) Handles btnAnterior.Click
        If ListaArchivos.Count > 0 Then
            ' Cleared so that the Stopped notification produced while switching songs is not taken
            ' for a user stop.
            IsManualStop = False
            PlayPreviousSong()
        End If
        CType(sender, Button).Parent.Focus()
    End Sub

    Private Sub btnSiguiente_Click(sender As Object, e As EventArgs) Handles btnSiguiente.Click
        If ListaArchivos.Count > 0 Then
            IsManualStop = False
            PlayNextSong()
        End If
        CType(sender, Button).Parent.Focus()
    End Sub

    ''' <summary>
    ''' Raised only when the user moves the slider. The chosen value becomes both the live volume
    ''' and the new OriginalVolume. If a fade is running, the next FadeTimer tick overwrites the
    ''' slider and the player with the fade's own value, and the fade target is not recomputed.
    ''' </summary>
    Private Sub tbVolumen_Scroll(sender As Object, e As EventArgs) Handles tbVolumen.Scroll
        If AxWindowsMediaPlayer1 IsNot Nothing Then
            AxWindowsMediaPlayer1.settings.volume = tbVolumen.Value
            OriginalVolume = tbVolumen.Value
        End If

        If lblValorVolumen IsNot Nothing Then
            lblValorVolumen.Text = tbVolumen.Value.ToString()
        End If
    End Sub

    Private Sub btnMinimizar_Click(sender As Object, e As EventArgs) Handles btnMinimizar.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        ' Close runs FormReproductorMP3_FormClosing, which saves the playlist and disposes the
        ' timers.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking starts the clicked song in any mode. ListaArchivos is indexed with the list
    ''' box index, which relies on both collections being in the same order.
    ''' </summary>
    Private Sub lbListaReproduccion_DoubleClick(sender As Object, e As EventArgs) Handles lbListaReproduccion.DoubleClick
        If lbListaReproduccion.SelectedIndex >= 0 Then
            CancionActual = lbListaReproduccion.SelectedIndex
            PlaySong(ListaArchivos(CancionActual))
        End If
    End Sub

    ''' <summary>
    ''' Keeps CancionActual on the highlighted item, so a single click chooses where play or Next
    ''' starts from. For example, after item 3 is selected, Next in Sequential mode plays item 4. A
    ''' SelectedIndex of -1 (no selection) is ignored, so the last index is kept.
    ''' </summary>
    Private Sub lbListaReproduccion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbListaReproduccion.SelectedIndexChanged
        If lbListaReproduccion.SelectedIndex >= 0 Then
            CancionActual = lbListaReproduccion.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Converts position and duration from seconds to whole milliseconds for the progress bar. A
    ''' duration of 205.5 s and a position of 61.2 s give Maximum 205500 and Value 61200, and the
    ''' label shows 01:01. Value is capped at Maximum because a ProgressBar throws when Value
    ''' exceeds it; when the duration is unknown, Maximum becomes 0 and so does Value.
    ''' </summary>
    Private Sub ReproduccionTimer_Tick(sender As Object, e As EventArgs) Handles ReproduccionTimer.Tick
        If AxWindowsMediaPlayer1 IsNot Nothing And AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying And Not IsSeeking Then
            If AxWindowsMediaPlayer1.currentMedia IsNot Nothing Then
                Dim currentPositionMillis As Integer = CInt(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition * 1000)
                Dim totalDurationMillis As Integer = 0
                If AxWindowsMediaPlayer1.currentMedia.duration > 0 Then
                    totalDurationMillis = CInt(AxWindowsMediaPlayer1.currentMedia.duration * 1000)
                End If

                pbProgreso.Maximum = totalDurationMillis
                pbProgreso.Value = Math.Min(currentPositionMillis, pbProgreso.Maximum)
                lblTiempoActual.Text = FormatTime(AxWindowsMediaPlayer1.Ctlcontrols.currentPosition)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows only minutes and seconds. "mm" is the minutes component, so hours are dropped: 3725 s
    ''' (1 h 2 min 5 s) shows as 02:05. Seconds are truncated, so 61.9 s shows as 01:01, and
    ''' negative input is treated as 0.
    ''' </summary>
    Private Function FormatTime(totalSeconds As Double) As String
        If totalSeconds < 0 Then totalSeconds = 0
        Return TimeSpan.FromSeconds(totalSeconds).ToString("mm\:ss")
    End Function

    ''' <summary>
    ''' Starts a seek drag. ReproduccionTimer is stopped and IsSeeking set so the dragged position
    ''' is not overwritten, and the player jumps at once to the clicked point.
    ''' </summary>
    Private Sub pbProgreso_MouseDown(sender As Object, e As MouseEventArgs) Handles pbProgreso.MouseDown
        If e.Button = MouseButtons.Left Then
            IsSeeking = True
            ReproduccionTimer.Stop()
            UpdatePlaybackPosition(e.X)
        End If
    End Sub

    ''' <summary>
    ''' Each move while the button is held seeks again, so dragging scrubs continuously through the
    ''' song.
    ''' </summary>
    Private Sub pbProgreso_MouseMove(sender As Object, e As MouseEventArgs) Handles pbProgreso.MouseMove
        If IsSeeking AndAlso e.Button = MouseButtons.Left Then
            UpdatePlaybackPosition(e.X)
        End If
    End Sub

    ''' <summary>
    ''' Makes a final seek at the release point. The timer restarts only if the player is still
    ''' playing; a paused song keeps showing the new position until play resumes.
    ''' </summary>
    Private Sub pbProgreso_MouseUp(sender As Object, e As MouseEventArgs) Handles pbProgreso.MouseUp
        If IsSeeking Then
            IsSeeking = False
            UpdatePlaybackPosition(e.X)
            If AxWindowsMediaPlayer1 IsNot Nothing AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                ReproduccionTimer.Start()
            Else
                If AxWindowsMediaPlayer1 IsNot Nothing AndAlso AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPaused Then
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps a horizontal pixel on pbProgreso to a time in proportion to the song's duration. With a
    ''' bar 445 pixels wide, x = 89 gives 0.2, so a 200 s song moves to 40 s and the bar shows 40000
    ''' of 200000. Points to the left or right of the bar, which arrive while dragging, are clamped
    ''' to the start or the end. Nothing happens when no media is loaded or its duration is not yet
    ''' known.
    ''' </summary>
    Private Sub UpdatePlaybackPosition(mouseX As Integer)
        If AxWindowsMediaPlayer1 Is Nothing OrElse AxWindowsMediaPlayer1.currentMedia Is Nothing OrElse AxWindowsMediaPlayer1.currentMedia.duration <= 0 Then
            Return
        End If

        Dim progressBarWidth As Double = pbProgreso.Width
        Dim clickPercentage As Double = mouseX / progressBarWidth

        If clickPercentage < 0 Then clickPercentage = 0
        If clickPercentage > 1 Then clickPercentage = 1

        ' The result is in seconds, the unit that currentPosition uses.
        Dim targetTime As Double = AxWindowsMediaPlayer1.currentMedia.duration * clickPercentage
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = targetTime

        ' Capped for the same reason as in ReproduccionTimer_Tick: Maximum may still be the 1000
        ' placeholder that PlaySong set before the duration arrived.
        pbProgreso.Value = Math.Min(CInt(targetTime * 1000), pbProgreso.Maximum)
        lblTiempoActual.Text = FormatTime(targetTime)
    End Sub

    ''' <summary>
    ''' Draws the bar by hand: a light gray background, a blue fill whose width is Value divided by
    ''' Maximum times the area's width, and a one-pixel gray border. Value 50000 of 200000 across a
    ''' 445-pixel area gives a 111-pixel fill. All sizes come from the whole client area, also when
    ''' only part of it is repainted, and a Maximum of 0 draws no fill.
    ''' </summary>
    Private Sub pbProgreso_Paint(sender As Object, e As PaintEventArgs) Handles pbProgreso.Paint
        Dim g As Graphics = e.Graphics
        Dim rect As Rectangle = pbProgreso.ClientRectangle

        Using backgroundBrush As New SolidBrush(Color.LightGray)
            g.FillRectangle(backgroundBrush, rect)
        End Using

        Dim progressWidth As Integer = 0
        If pbProgreso.Maximum > 0 Then
            progressWidth = CInt(pbProgreso.Value / pbProgreso.Maximum * rect.Width)
        End If

        Dim progressRect As New Rectangle(rect.X, rect.Y, progressWidth, rect.Height)
        Using progressBrush As New SolidBrush(Color.DodgerBlue)
            g.FillRectangle(progressBrush, progressRect)
        End Using

        Using borderPen As New Pen(Color.DimGray, 1)
            ' Width and height are reduced by one because DrawRectangle includes the far edge; at
            ' full size the right and bottom lines would fall outside the area.
            g.DrawRectangle(borderPen, rect.X, rect.Y, rect.Width - 1, rect.Height - 1)
        End Using
    End Sub

    ''' <summary>
    ''' Saves the playlist paths one per line into My.Settings.LastPlaylistPaths, or an empty string
    ''' when there are none; FormReproductorMP3_Load splits them back at the next start. It then
    ''' stops and closes the player, resets the UI and disposes all three timers.
    ''' </summary>
    Private Sub FormReproductorMP3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If ListaArchivos.Count > 0 Then
            ' Joining with Environment.NewLine matches the separator that the Split in
            ' FormReproductorMP3_Load uses.
            Dim allPaths As String = String.Join(Environment.NewLine, ListaArchivos.ToArray())
            My.Settings.LastPlaylistPaths = allPaths
            My.Settings.Save()
        Else
            My.Settings.LastPlaylistPaths = ""
            My.Settings.Save()
        End If

        If AxWindowsMediaPlayer1 IsNot Nothing Then
            AxWindowsMediaPlayer1.Ctlcontrols.stop()
            ' close() releases the loaded media as well as stopping it.
            AxWindowsMediaPlayer1.close()
        End If

        ResetPlayerUI()

        ' Desvincula y detiene los temporizadores de la UI
        If ReproduccionTimer IsNot Nothing Then
            ReproduccionTimer.Dispose()
            ' From here on the timer fields are Nothing, and any method that calls Stop or Start
            ' on them would throw, so none of them may run on this instance after it closes.
            ReproduccionTimer = Nothing
        End If

        If FadeTimer IsNot Nothing Then
            FadeTimer.Dispose()
            FadeTimer = Nothing
        End If

        If ThirtySecondTimer IsNot Nothing Then
            ThirtySecondTimer.Dispose()
            ThirtySecondTimer = Nothing
        End If
    End Sub

    ' Maneja el evento PlayStateChange del reproductor MP3 y
    ' actualiza la interfaz de usuario y el estado de reproducción como corresponde.
    Private Sub AxWindowsMediaPlayer1_PlayStateChange(sender As Object, e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles AxWindowsMediaPlayer1.PlayStateChange
        ' Turns player notifications into UI and flag changes. MediaEnded moves to the next song
        ' without PlaySong, and Stopped resets the window only when IsManualStop marks the stop as
        ' the user's. Playing fills in the duration and restarts progress updates, while Paused
        ' freezes them. Ready records the duration too and, when _playNextSongAfterEnded is set,
        ' starts the song queued after the previous one ended.
        Dim stateName As String = CType(e.newState, WMPLib.WMPPlayState).ToString()
        Console.WriteLine($"DEBUG: Reproductor MP3 - PlayStateChange: {stateName} (Estado {e.newState}).")

        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                ' Marcamos que la parada fue natural al llegar al final de la canción.
                IsManualStop = False
                Console.WriteLine("DEBUG: Reproductor MP3 - Estado: MediaEnded. Procediendo a siguiente canción o limpieza.")

                If ListaArchivos.Count > 0 Then
                    ' Only the next file is assigned here; playback resumes in the Ready branch
                    ' once the player has opened it.
                    PlayNextSongAfterEnded()
                Else
                    SongFinishedCleanUp()
                    Console.WriteLine("DEBUG: Reproductor MP3 - Lista vacía. Limpieza al finalizar la canción.")
                End If

            Case WMPLib.WMPPlayState.wmppsStopped
                Console.WriteLine("DEBUG: Reproductor MP3 - Estado: Stopped.")
                ' Only a stop marked as manual resets the window. StopAndResetPlayer and the
                ' ResetPlayerUI inside it set the flag to True again, so it is cleared afterwards
                ' to leave it False for the next song.
                If IsManualStop Then
                    StopAndResetPlayer()
                    IsManualStop = False
                    Console.WriteLine("DEBUG: Reproductor MP3 - Parada manual, reseteando UI.")
                Else
                    Console.WriteLine("DEBUG: Reproductor MP3 - Parada no manual (transitoria), ignorada.")
                End If

            Case WMPLib.WMPPlayState.wmppsPlaying
                Console.WriteLine("DEBUG: Reproductor MP3 - Estado: Playing. Iniciando timer de progreso.")
                If AxWindowsMediaPlayer1.currentMedia IsNot Nothing Then
                    ' The duration in seconds is stored as milliseconds, so 185.3 s gives a
                    ' Maximum of 185300, the same scale ReproduccionTimer_Tick uses.
                    pbProgreso.Maximum = CInt(AxWindowsMediaPlayer1.currentMedia.duration * 1000)
                    lblTiempoTotal.Text = FormatTime(AxWindowsMediaPlayer1.currentMedia.duration)
                    Console.WriteLine($"DEBUG: Reproductor MP3 - Duración total: {AxWindowsMediaPlayer1.currentMedia.duration} segundos.")
                End If
                ' The title is taken from the URL, so a song started through
                ' PlayNextSongAfterEnded, which bypasses PlaySong, still has its name shown.
                lblTituloCancion.Text = Path.GetFileNameWithoutExtension(AxWindowsMediaPlayer1.URL)
                btnReproducir.BackgroundImage = My.Resources.btnReproducir_pause_up
                Pausado = False
                ReproduccionTimer.Start()

                ' The same selection by full path as in PlaySong. It is needed here because the
                ' auto-advance path never runs PlaySong, and the SelectedIndexChanged it raises
                ' updates CancionActual.
                Dim indice As Integer = ListaArchivos.IndexOf(AxWindowsMediaPlayer1.URL)
                If indice >= 0 Then lbListaReproduccion.SelectedIndex = indice

            Case WMPLib.WMPPlayState.wmppsPaused
                Console.WriteLine("DEBUG: Reproductor MP3 - Estado: Paused.")
                btnReproducir.BackgroundImage = My.Resources.btnReproducir_play_up
                Pausado = True
                ReproduccionTimer.Stop()

            Case WMPLib.WMPPlayState.wmppsReady
                Console.WriteLine("DEBUG: Reproductor MP3 - Estado: Ready. Reproductor listo para operar.")
                If AxWindowsMediaPlayer1.currentMedia IsNot Nothing Then
                    ' Ready may arrive before Playing, so the duration is shown here as well.
                    pbProgreso.Maximum = CInt(AxWindowsMediaPlayer1.currentMedia.duration * 1000)
                    lblTiempoTotal.Text = FormatTime(AxWindowsMediaPlayer1.currentMedia.duration)
                    Console.WriteLine($"DEBUG: Reproductor MP3 - Duración total: {AxWindowsMediaPlayer1.currentMedia.duration} segundos.")
                End If

                If _playNextSongAfterEnded Then
                    ' Cleared before acting, so the request is honoured only once even if another
                    ' Ready arrives.
                    _playNextSongAfterEnded = False

                    ' The range check guards against an index that no longer fits the list; if it
                    ' fails, the window drops to the empty state instead of playing.
                    If ListaArchivos.Count > 0 AndAlso CancionActual >= 0 AndAlso CancionActual < ListaArchivos.Count Then
                        Console.WriteLine($"DEBUG: Reproductor MP3 - wmppsReady: Iniciando reproducción automática de '{ListaArchivos(CancionActual)}'.")
                        ' play() is called on the already assigned URL. ThirtySecondTimer is
                        ' neither restarted nor stopped here, so the trial check carries on with
                        ' its existing one-second schedule.
                        AxWindowsMediaPlayer1.Ctlcontrols.play()
                        ' Reproducción (sin llamar a PlaySong() para evitar bucle)
                        Pausado = False
                        btnReproducir.BackgroundImage = My.Resources.btnReproducir_pause_up
                        ReproduccionTimer.Start()
                    Else
                        Console.WriteLine("DEBUG: Reproductor MP3 - wmppsReady: _playNextSongAfterEnded era True, pero no hay canción válida en CancionActual. Limpiando.")
                        SongFinishedCleanUp()
                    End If
                End If

        End Select
    End Sub

    'Controla el evento cuando una canción termina (wmppsMediaEnded).
    Private Sub PlayNextSongAfterEnded()
        ' Chooses the song that follows one that ended naturally. Sequential wraps to 0 after the
        ' last index. Random keeps drawing until the index differs from the current one, and
        ' accepts any index when only one song exists. RepeatSong has no case here, so
        ' CancionActual stays the same and the same path is assigned again. Unlike PlayNextSong,
        ' this only sets the URL and raises the _playNextSongAfterEnded flag; the Ready
        ' notification starts playback.
        If ListaArchivos.Count = 0 Then Return

        Select Case CurrentPlaybackMode
            Case PlaybackMode.Sequential
                CancionActual += 1
                ' With 5 songs, index 4 wraps back to 0.
                If CancionActual >= ListaArchivos.Count Then CancionActual = 0
            Case PlaybackMode.Random
                Dim newIndex As Integer
                Do
                    ' Rnd.Next excludes its upper bound. With 4 songs and the current index at 2,
                    ' the loop keeps drawing until 0, 1 or 3 comes up.
                    newIndex = Rnd.Next(0, ListaArchivos.Count)
                Loop While newIndex = CancionActual AndAlso ListaArchivos.Count > 1
                CancionActual = newIndex
        End Select
        AxWindowsMediaPlayer1.URL = ListaArchivos(CancionActual)
        _playNextSongAfterEnded = True
    End Sub

    ''' <summary>
    ''' The public entry used by the Next button and by the thirty-second cut. It updates
    ''' CancionActual according to the mode and then goes through PlaySong, which resets the UI and
    ''' restarts the trial timer.
    ''' </summary>
    Public Sub PlayNextSong()
        If ListaArchivos.Count = 0 Then Return

        ReproduccionTimer.Stop() ' Asegurar de detener el timer antes de cambiar la canción

        ' Lógica de modo repetición/aleatorio
        Select Case CurrentPlaybackMode
            Case PlaybackMode.Sequential
                ' Siguiente canción en secuencia
                CancionActual += 1
                If CancionActual >= ListaArchivos.Count Then CancionActual = 0
                Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Secuencial'. Calculando siguiente canción en secuencia.")
            Case PlaybackMode.RepeatSong
                ' El CancionActual se queda igual, repitiendo la canción actual.
                Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Repetir Canción'. Se repetirá la canción actual.")
            Case PlaybackMode.Random
                ' Lógica aleatoria
                If ListaArchivos.Count > 1 Then
                    Dim newIndex As Integer
                    Do
                        ' A draw equal to the current index is repeated, so each of the other
                        ' Count - 1 songs is equally likely. The Count > 1 check around the loop
                        ' stops it from running forever when the list holds a single song.
                        newIndex = Rnd.Next(0, ListaArchivos.Count)
                    Loop While newIndex = CancionActual
                    CancionActual = newIndex
                    Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Aleatorio'. Seleccionando canción aleatoria.")
                Else
                    ' With a single song, index 0 is the only valid choice.
                    CancionActual = 0 ' Si solo hay una canción, reproducirla
                    Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Aleatorio' con 1 canción. Recargando canción actual.")
                End If
        End Select

        ' Any index outside the list goes to SongFinishedCleanUp instead of being played.
        If CancionActual >= 0 AndAlso CancionActual < ListaArchivos.Count Then
            PlaySong(ListaArchivos(CancionActual))
        Else
            SongFinishedCleanUp()
        End If
    End Sub

    ''' <summary>
    ''' Works like PlayNextSong in reverse. Sequential steps back and wraps from the first song to
    ''' the last, so with 5 songs, 0 becomes 4. Random picks another random song rather than the one
    ''' played before, because no history is kept, and RepeatSong assigns the current song again.
    ''' </summary>
    Public Sub PlayPreviousSong()
        If ListaArchivos.Count = 0 Then Return

        ReproduccionTimer.Stop() ' Asegurar de detener el timer antes de cambiar la canción

        Select Case CurrentPlaybackMode
            Case PlaybackMode.Sequential
                CancionActual -= 1
                If CancionActual < 0 Then
                    CancionActual = ListaArchivos.Count - 1
                End If
                Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Secuencial'. Calculando canción anterior en secuencia.")
            Case PlaybackMode.RepeatSong
                ' Al pulsar 'Anterior' en modo RepeatSong, la canción actual se repite por defecto
                Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Repetir Canción'. Se repetirá la canción actual al pulsar Anterior.")
            Case PlaybackMode.Random
                ' En aleatorio, 'anterior' selecciona una nueva canción aleatoria en lugar de la previa.
                If ListaArchivos.Count > 1 Then
                    Dim newIndex As Integer
                    Do
                        newIndex = Rnd.Next(0, ListaArchivos.Count)
                    Loop While newIndex = CancionActual
                    CancionActual = newIndex
                    Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Aleatorio'. Seleccionando una nueva canción aleatoria para 'anterior'.")
                Else
                    CancionActual = 0
                    Console.WriteLine("DEBUG: Reproductor MP3 - Modo 'Aleatorio' con 1 canción. Recargando canción actual.")
                End If
        End Select

        If CancionActual >= 0 AndAlso CancionActual < ListaArchivos.Count Then
            PlaySong(ListaArchivos(CancionActual))
        Else
            SongFinishedCleanUp()
        End If
    End Sub

    ' Ajusta o restaura el volumen del reproductor para alertas, disparando un fade-out/in configurado
    Public Function AjustarVolumenParaAlerta(bajarVolumen As Boolean) As Boolean
        ' The public entry point for lowering and restoring the music around alerts. True lowers
        ' the volume to DUCKED_VOLUME_LEVEL and False brings it back to OriginalVolume, each over
        ' _FADE_DURATION_MS. It returns True only when a fade was started. False means there was
        ' nothing to do (no player, volume already low, volume already restored), and in that case
        ' MusicFadeOutCompleted is never raised for the call.
        Console.WriteLine($"DEBUG: Reproductor MP3 - AjustarVolumenParaAlerta llamado. bajarVolumen = {bajarVolumen}.")

        ' Comprobar que el objeto WMP existe
        If AxWindowsMediaPlayer1 Is Nothing Then
            Console.WriteLine("DEBUG: Reproductor MP3 - AxWindowsMediaPlayer1 es Nothing. Saliendo de AjustarVolumenParaAlerta.")
            Return False
        End If

        ' Detiene cualquier fade anterior para que no se superponga
        FadeTimer.Stop()
        ' Stopping the timer first lets a new call replace a running fade. The interrupted fade
        ' keeps whatever volume it had reached, and that level becomes the starting point of the
        ' new fade.
        Console.WriteLine("DEBUG: Reproductor MP3 - FadeTimer detenido (limpieza inicial).")

        If bajarVolumen Then
            ' **Configuración para Fade OUT (bajar el volumen)**
            ' Solo iniciar el fade out si el volumen actual es superior a DUCKED_VOLUME_LEVEL
            If AxWindowsMediaPlayer1.settings.volume <= DUCKED_VOLUME_LEVEL Then
                Console.WriteLine($"DEBUG: Reproductor MP3 - Volumen ya bajo ({AxWindowsMediaPlayer1.settings.volume}). No se necesita fade-out. Retornando False.")
                Return False ' No se necesita fade-out
            End If
            ' Recorded only from a volume at rest: in the middle of a fade the volume is a step
            ' of that fade, and the level to restore is the one already recorded.
            If _fadeDirection = 0 Then OriginalVolume = If(AxWindowsMediaPlayer1.settings.volume > 0, AxWindowsMediaPlayer1.settings.volume, tbVolumen.Value)
            Console.WriteLine($"DEBUG: Reproductor MP3 - OriginalVolume guardado: {OriginalVolume}.")

            ' The fade starts from the player's own volume; at 70, the fade-out runs from 70 to 10
            ' in 2-unit steps.
            _currentFadeVolume = AxWindowsMediaPlayer1.settings.volume
            _targetFadeVolume = DUCKED_VOLUME_LEVEL ' Objetivo del fade-out es DUCKED_VOLUME_LEVEL
            _fadeDirection = -1 ' Indica fade-out
            Console.WriteLine($"DEBUG: Reproductor MP3 - Iniciando Fade Out. _currentFadeVolume = {_currentFadeVolume}, _targetFadeVolume = {_targetFadeVolume}.")
        Else
            ' **Configuración para Fade IN (restaurar el volumen)**
            ' Si el volumen actual está a 1 unidad o menos de OriginalVolume, no hay necesidad de un fade.
            If Math.Abs(AxWindowsMediaPlayer1.settings.volume - OriginalVolume) <= 1 Then
                ' A gap of 1 or less, such as 69 against 70, is closed at once on the player, the
                ' slider and the label, without starting the timer.
                AxWindowsMediaPlayer1.settings.volume = OriginalVolume ' Asegurarse de que sea exactamente OriginalVolume
                If tbVolumen IsNot Nothing Then tbVolumen.Value = OriginalVolume
                If lblValorVolumen IsNot Nothing Then lblValorVolumen.Text = OriginalVolume.ToString()
                Console.WriteLine($"DEBUG: Reproductor MP3 - Volumen ya restaurado ({OriginalVolume}). No se necesita fade-in. Retornando False.")
                Return False ' No se necesita fade-in
            End If

            ' Normally this is DUCKED_VOLUME_LEVEL after a completed fade-out, or wherever an
            ' interrupted fade-out stopped.
            _currentFadeVolume = AxWindowsMediaPlayer1.settings.volume ' Comienza desde el nivel de volumen actual (ducked)
            _targetFadeVolume = OriginalVolume ' Objetivo del fade-in es el volumen original
            _fadeDirection = 1 ' Indica fade-in
            Console.WriteLine($"DEBUG: Reproductor MP3 - Iniciando Fade In. _currentFadeVolume = {_currentFadeVolume}, _targetFadeVolume = {_targetFadeVolume}.")
        End If

        ' Calcular el _volumeStep para que el fade dure _FADE_DURATION_MS total
        Dim volumeRange As Single = Math.Abs(_targetFadeVolume - _currentFadeVolume)
        Dim totalSteps As Single = CSng(_FADE_DURATION_MS) / FadeTimer.Interval
        If totalSteps = 0 Then ' Asegura que totalSteps no sea 0 para evitar división por cero
            totalSteps = 1
        End If
        ' A range of 60 over 30 steps gives 2.0 per tick; a range of 5 gives about 0.167, so even
        ' small fades take the full 1.5 seconds.
        _volumeStep = volumeRange / totalSteps
        Console.WriteLine($"DEBUG: Reproductor MP3 - _volumeStep calculado = {_volumeStep}.")

        ' Started only after every fade field is set, because the first Tick reads them all.
        FadeTimer.Start() ' Iniciar el proceso de fade
        Console.WriteLine("DEBUG: Reproductor MP3 - FadeTimer iniciado.")
        Return True
    End Function

    ' Selecciona el botón "Repro Secuencial" y actualiza el estado visual de los modos de reproducción.
    Private Sub btnReproSecuencial_Click(sender As Object, e As EventArgs) Handles btnReproSecuencial.Click
        ' The mode takes effect at the next song change; the current song keeps playing unchanged.
        CurrentPlaybackMode = PlaybackMode.Sequential
        SetPlaybackModeButtonStates()
        Console.WriteLine("DEBUG: Modo de reproducción cambiado a 'Secuencial'.")
        CType(sender, Button).Parent.Focus()
    End Sub
    ' Selecciona el botón "Repro Aleatoria" y actualiza el estado visual de los modos de reproducción.
    Private Sub btnReproAleatoria_Click(sender As Object, e As EventArgs) Handles btnReproAleatoria.Click
        CurrentPlaybackMode = PlaybackMode.Random
        SetPlaybackModeButtonStates()
        Console.WriteLine("DEBUG: Modo de reproducción cambiado a 'Aleatorio'.")
        CType(sender, Button).Parent.Focus()
    End Sub
    ' Selecciona el botón "Repetir Canción" y actualiza el estado visual de los modos de reproducción.
    Private Sub btnRepetirCancion_Click(sender As Object, e As EventArgs) Handles btnRepetirCancion.Click
        CurrentPlaybackMode = PlaybackMode.RepeatSong
        SetPlaybackModeButtonStates()
        Console.WriteLine("DEBUG: Modo de reproducción cambiado a 'Repetir Canción'.")
        CType(sender, Button).Parent.Focus()
    End Sub

    ' Define el estado visual de los botones de modo de reproducción (activo/inactivo) y resetea todos a un estilo neutro
    Private Sub SetPlaybackModeButtonStates()
        ' 1. Resetear el estilo de TODOS los botones de modo de reproducción a un estado "normal"
        If btnReproSecuencial IsNot Nothing Then
            ' Every mode button is first flattened and given its gray image. Then only the button
            ' that matches CurrentPlaybackMode gets its blue image, so exactly one mode appears
            ' active.
            btnReproSecuencial.FlatStyle = FlatStyle.Flat
            btnReproSecuencial.FlatAppearance.BorderSize = 0
            btnReproSecuencial.BackColor = Color.Transparent
            btnReproSecuencial.ForeColor = Color.Transparent ' Asegura que cualquier icono o texto del botón sea transparente
        End If
        If btnReproAleatoria IsNot Nothing Then
            btnReproAleatoria.FlatStyle = FlatStyle.Flat
            btnReproAleatoria.FlatAppearance.BorderSize = 0
            btnReproAleatoria.BackColor = Color.Transparent
            btnReproAleatoria.ForeColor = Color.Transparent
        End If
        If btnRepetirCancion IsNot Nothing Then
            btnRepetirCancion.FlatStyle = FlatStyle.Flat
            btnRepetirCancion.FlatAppearance.BorderSize = 0
            btnRepetirCancion.BackColor = Color.Transparent
            btnRepetirCancion.ForeColor = Color.Transparent
        End If


        If btnReproSecuencial IsNot Nothing Then
            btnReproSecuencial.BackgroundImage = My.Resources.btnReproSecuencial_gray
            btnReproSecuencial.BackgroundImageLayout = ImageLayout.Stretch
        End If
        If btnReproAleatoria IsNot Nothing Then
            btnReproAleatoria.BackgroundImage = My.Resources.btnReproAleatoria_gray
            btnReproAleatoria.BackgroundImageLayout = ImageLayout.Stretch
        End If
        If btnRepetirCancion IsNot Nothing Then
            btnRepetirCancion.BackgroundImage = My.Resources.btnRepetirCancion_gray
            btnRepetirCancion.BackgroundImageLayout = ImageLayout.Stretch
        End If

        Select Case CurrentPlaybackMode
            Case PlaybackMode.Sequential
                If btnReproSecuencial IsNot Nothing Then
                    btnReproSecuencial.BackgroundImage = My.Resources.btnReproSecuencial_blue
                End If
            Case PlaybackMode.Random
                If btnReproAleatoria IsNot Nothing Then
                    btnReproAleatoria.BackgroundImage = My.Resources.btnReproAleatoria_blue
                End If
            Case PlaybackMode.RepeatSong
                If btnRepetirCancion IsNot Nothing Then
                    btnRepetirCancion.BackgroundImage = My.Resources.btnRepetirCancion_blue
                End If
        End Select
    End Sub

    ' Obtener el prefijo de los recursos de los botones
    Private Function GetResourceNamePrefix(btnName As String) As String
        ' Maps a button's Name to the prefix of its images in the resources. The handlers append
        ' "_up", "_hover" or "_down", so btnCerrar on hover looks up "btn_Cerrar_hover". Any other
        ' name returns an empty string, which the callers treat as no image change.
        Select Case btnName
            Case "btnCargarArchivos"
                Return "btn_CargarArchivosMP3"
            Case "btnMinimizar"
                Return "btn_Minimizar"
            Case "btnCerrar"
                Return "btn_Cerrar"
            Case Else
                Return String.Empty
        End Select
    End Function

    ' Controladores de eventos para alternar las imágenes
    ' Maneja el evento MouseEnter de los botones funcionales y cambia la imagen de fondo a la versión "hover".
    Private Sub BotonesFuncionales_MouseEnter(sender As Object, e As EventArgs) Handles btnCargarArchivos.MouseEnter,
                                                                                       btnMinimizar.MouseEnter,
                                                                                       btnCerrar.MouseEnter
        ' GetObject returns Nothing for a resource name that does not exist, and the button then
        ' keeps its current image.
        Dim button As Button = CType(sender, Button)
        Dim prefix As String = GetResourceNamePrefix(button.Name)
        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceName_Hover As String = prefix & "_hover"
            Dim imgHover As Object = My.Resources.ResourceManager.GetObject(resourceName_Hover)
            If imgHover IsNot Nothing Then
                button.BackgroundImage = CType(imgHover, Image)
            End If
        End If
    End Sub
    ' Maneja el evento MouseLeave de los botones funcionales y restaura la imagen de fondo a la versión "up".
    Private Sub BotonesFuncionales_MouseLeave(sender As Object, e As EventArgs) Handles btnCargarArchivos.MouseLeave,
                                                                                       btnMinimizar.MouseLeave,
                                                                                       btnCerrar.MouseLeave
        ' These buttons have no MouseUp handler, so after a press the "_down" image stays until
        ' the pointer leaves and this handler restores "_up".
        Dim button As Button = CType(sender, Button)
        Dim prefix As String = GetResourceNamePrefix(button.Name)
        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceName_Up As String = prefix & "_up"
            Dim imgUp As Object = My.Resources.ResourceManager.GetObject(resourceName_Up)
            If imgUp IsNot Nothing Then
                button.BackgroundImage = CType(imgUp, Image)
            End If
        End If
    End Sub
    ' Maneja el evento MouseDown de los botones funcionales y cambia la imagen de fondo a la versión "down" (pulsado).
    ' Este evento se dispara cuando el usuario presiona el botón del mouse, mostrando el estado pulsado.
    Private Sub BotonesFuncionales_MouseDown(sender As Object, e As MouseEventArgs) Handles btnCargarArchivos.MouseDown,
                                                                                           btnMinimizar.MouseDown,
                                                                                           btnCerrar.MouseDown
        ' Uses the same prefix lookup as the hover and leave handlers, so a button without a
        ' prefix or without a "_down" resource keeps its image when pressed.
        Dim button As Button = CType(sender, Button)
        Dim prefix As String = GetResourceNamePrefix(button.Name)
        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceName_Down As String = prefix & "_down"
            Dim imgDown As Object = My.Resources.ResourceManager.GetObject(resourceName_Down)
            If imgDown IsNot Nothing Then
                button.BackgroundImage = CType(imgDown, Image)
            End If
        End If
    End Sub

End Class
