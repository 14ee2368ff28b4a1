Imports NAudio.Wave
Imports System.IO
Imports System.Globalization
Imports System.Speech.Synthesis
Imports System.Security
Imports System.Media ' Para SoundPlayer

Public Class Form1

#Region "Variables de Estado del Programa y Archivos"

    ' Variable de estado para controlar si el programa está activado
    Private _isProgramActivated As Boolean = False

    ''' <summary>
    ''' Read-only from outside; only this form changes the backing field, in Form1_Load from
    ''' My.Settings and in the two registration handlers. Child forms receive the Boolean by value
    ''' in their constructors, so a form created before activation was handed False. The music
    ''' player is the one form told of the change afterwards, through UpdateRegistrationStatus.
    ''' </summary>
    Public ReadOnly Property IsProgramActivated As Boolean
        Get
            Return _isProgramActivated
        End Get
    End Property

    ' Lista para almacenar los eventos de la plantilla activa actual
    Private _listaEventos As List(Of Eventos)

    ' Nombre y ruta completa de la plantilla actualmente cargada
    Private _nombreArchivoPlantillaActual As String = String.Empty
    ''' <summary>
    ''' Full path of the loaded template, or String.Empty when none is loaded. Starting from
    ''' String.Empty keeps the EndsWith checks in ActualizarEventosHoyUI and Timer1_Tick from
    ''' running on Nothing. A path ending in PlantillaPruebas.xml switches on the demo-prefix
    ''' handling, and MenuItemEditarActual_Click refuses to open the editor while the path is empty.
    ''' </summary>
    Private _fullPathPlantillaActual As String = String.Empty

    ' #Carpetas de trabajo
    Private Const CARPETA_PLANTILLAS As String = "Plantillas"
    ''' <summary>
    ''' Set once in InicializarRutasCarpetas to the Plantillas folder beside the executable; the
    ''' folder is created there if it is missing.
    ''' </summary>
    Private _rutaCarpetaPlantillas As String

    Private Const CARPETA_PLANTILLA_PRUEBAS As String = "PlantillaPruebas"
    ''' <summary>
    ''' Assigned only in Form1_Load when the program is not activated. The demo template itself is
    ''' read from Plantillas\DemoData, not from this folder.
    ''' </summary>
    Private _rutaCarpetaPlantillaPruebas As String

    Private Const CARPETA_AUDIOS As String = "Audios"
    ''' <summary>
    ''' Audios folder beside the executable. It is handed to the template editor and to the
    ''' immediate-alert form, so sounds are chosen from the same folder that the rescue path in
    ''' IniciarReproduccionEventoActual searches.
    ''' </summary>
    Private _rutaCarpetaAudios As String

    Private Const CARPETA_LOGOTIPOS As String = "Logotipos"
    ''' <summary>
    ''' Computed once at construction and never reassigned. It is both the folder where
    ''' GestionarLogoGuardado writes new logos and the prefix that EliminarArchivoLogo requires
    ''' before it deletes any file.
    ''' </summary>
    Private ReadOnly RUTA_CARPETA_LOGOTIPOS As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CARPETA_LOGOTIPOS)

#End Region

#Region "TextoATexto y Lógica de Alerta"

    ''' <summary>
    ''' Synthesizer for scheduled events only; WithEvents lets SpeechSynthesizer_SpeakCompleted
    ''' attach through Handles. Immediate alerts use _miSpeechSynthesizerAlerta, so
    ''' SpeakAsyncCancelAll on one synthesizer leaves the other one's speech untouched.
    ''' </summary>
    Private WithEvents _speechSynthesizer As SpeechSynthesizer

    ' Control de eventos ya disparados hoy para evitar duplicidad y flag de día
    Private _eventosDisparadosHoy As New HashSet(Of String)()
    ''' <summary>
    ''' Last date Timer1_Tick has seen. When the current date differs, the tick clears the set of
    ''' fired-event keys, so each event can fire again on the new day. Form1_Load sets it to today
    ''' so the first tick does not treat start-up as a day change.
    ''' </summary>
    Private _fechaUltimaComprobacion As Date = Date.MinValue

    ' Cola de audios y control de reproducción (Híbrido)
    Private _audioQueue As New Queue(Of Eventos)()
    ''' <summary>
    ''' True from the moment ProcessAudioQueue dequeues an event until its speech completes or a
    ''' failure path clears it. While it is True, further calls to ProcessAudioQueue return at once,
    ''' so queued events play strictly one after another.
    ''' </summary>
    Private _isProcessingQueue As Boolean = False
    ''' <summary>
    ''' NAudio output device for the scheduled event now playing. It is created per event in
    ''' IniciarReproduccionEventoActual and released either in WaveOutDevice_PlaybackStopped_Form1
    ''' or in StopAndCleanUpAllPlayback, which both set it back to Nothing.
    ''' </summary>
    Private _currentWaveOutDevice As IWavePlayer
    Private _currentAudioFileReader As AudioFileReader
    ''' <summary>
    ''' One-shot timer: its Tick handler stops it first. It puts the 500 ms gap between an event's
    ''' sound and its speech, and it is also started directly when there is no usable sound.
    ''' </summary>
    Private WithEvents _playbackSequenceTimer As New Windows.Forms.Timer()

    ' Estado del evento actual en reproducción y UI principal
    Private _currentEventToPlay As Eventos
    ''' <summary>
    ''' Captured in Form1_Load from the designer values. ActualizarEventosHoyUI and Timer1_Tick
    ''' compare the label's current ForeColor with it to tell whether the in-progress styling from
    ''' ProcessAudioQueue is still showing.
    ''' </summary>
    Private _originalMensajeEventoForeColor As Color ' Color original del Label lblMensajeEvento
    Private _originalMensajeEventoFont As Font ' Fuente original del Label lblMensajeEvento

    ' Control del Timer para restaurar la UI
    Private WithEvents _avisoVisualTimer As New Windows.Forms.Timer()

    ' Estado de la ventana antes del evento para restaurarla
    Private _wasMinimizedBeforeEvent As Boolean = False

#End Region

#Region "Lógica de Reproductor MP3 y Control de Audios"

    ' Declaración explícita
    Private WithEvents miReproductorMP3 As FormReproductorMP3 ' Instancia del reproductor de música

    ' Bandera para gestionar el ducking de la música de fondo (Programador)
    Private _isScheduledEventPendingDuck As Boolean = False

#End Region

#Region "Lógica de Aviso Inmediato"

    ' Control de estado para la reproducción del aviso inmediato
    Private _isAlertProcessing As Boolean = False
    Private miSoundPlayerAlerta As SoundPlayer = Nothing
    Private miSpeechSynthesizerAlerta As SpeechSynthesizer = Nothing

    ' Variables para almacenar la información del aviso a reproducir tras el ducking
    Private _pendingAlertSoundPath As String = ""
    Private _pendingAlertSpokenText As String = ""
    Private _alertVoiceRate As Integer = 0
    Private _alertVoiceVolume As Integer = 0
    Private _alertVoiceTone As Integer = 0
    Private _alertVoiceName As String = "" ' Almacena el nombre de la voz seleccionada para el aviso inmediato
    ''' <summary>
    ''' Set just before the music player is asked to fade out for an immediate alert, and cleared
    ''' when no fade is needed. OnReproductorMusicFadeOutCompleted reads it to know that the fade it
    ''' has just received belongs to an immediate alert.
    ''' </summary>
    Private _isImmediateAlertPendingDuck As Boolean = False ' Solo para seguimiento del estado del ducking para el aviso inmediato

    ' Ruta del audio del aviso inmediato actual
    Private _currentAlertSoundPath As String = String.Empty

    ' Control de audio NAUDIO para el aviso inmediato (reproducir sonidos/MP3)
    Private _alertWaveOutDevice As IWavePlayer
    ''' <summary>
    ''' Paired with _alertWaveOutDevice. Both are created together for each immediate-alert sound
    ''' and disposed together in AlertAudioPlaybackStopped or in StopCurrentImmediateAlertPlayback.
    ''' </summary>
    Private _alertAudioFileReader As AudioFileReader

    ' Control de voz SAPI para el aviso inmediato (texto-a-voz)
    Private _miSpeechSynthesizerAlerta As SpeechSynthesizer ' Instancia para el aviso inmediato
    ''' <summary>
    ''' Guards against overlapping immediate alerts. It is set True when an alert starts and returns
    ''' to False only in FinalizarAvisoInmediato or on the start-up failure path, so a second
    ''' request made during playback is dropped, not queued.
    ''' </summary>
    Private _isAvisoInmediatoReproduciendo As Boolean = False ' Control de estado del aviso inmediato
    ''' <summary>
    ''' The text and voice values of the request are copied here so that
    ''' ReproducirAlertTextoInmediato can use them later, after the alert sound or the music fade
    ''' has finished.
    ''' </summary>
    Private _currentAlertSpokenText As String = ""
    Private _currentAlertVoiceRate As Integer = 0
    Private _currentAlertVoiceVolume As Integer = 0
    Private _currentAlertVoiceTone As Integer = 0
    Private _currentAlertVoiceName As String = ""

    ' Almacena una referencia al formulario FormularioAvisoInmediato que se está mostrando
    Private _currentImmediateAlertForm As FormularioAvisoInmediato

#End Region

#Region "Formularios Hijos del Generados Menú (Form1)"
    ''' <summary>
    ''' Used only by the non-modal registration opened from the menu; ShowRegistrationForm declares
    ''' a local variable with the same name.
    ''' </summary>
    Private frmRegistro As FormularioRegistro
    Private frmPlantillas As FormularioPlantillas
#End Region

#Region "Lógica del Datos de la Empresa (Personalización de Logotipo)"

    ''' <summary>
    ''' Kept so that repeated clicks on the company menu item bring the same window forward instead
    ''' of opening a second one. IsDisposed tells whether that window has since been closed.
    ''' </summary>
    Private frmEmpresa As FormConfiguracionEmpresa

    ' Variables para gestionar el logotipo (antiguo para revertir en caso de cancelación)
    Private _tempOriginalLogoPath As String = String.Empty

#End Region

#Region "Lógica de Voz"

    Private frmConfigVoz As FormConfiguracionVoz

#End Region

#Region "Lógica de AcercaDe"
    Private frmAcercaDe As FormAcercaDe
#End Region

#Region "Constantes para bloquear el movimiento del formulario"

    ''' <summary>
    ''' Win32 values that WndProc compares against: a left-button press in the non-client area that
    ''' hits the caption, and the system-menu Move command.
    ''' </summary>
    Private Const WM_NCLBUTTONDOWN As Integer = &HA1
    Private Const HTCAPTION As Integer = 2
    Private Const WM_SYSCOMMAND As Integer = &H112
    Private Const SC_MOVE As Integer = &HF010

#End Region

#Region "Funciones de Logotipo y Nombre por Defecto"

    ''' <summary>
    ''' Shows the embedded resource logo and ignores RutaLogotipoPersonalizado, so in demo mode a
    ''' saved custom logo stays on disk and in settings but is not displayed. The current image is
    ''' disposed first, which releases the old bitmap's GDI+ resources before the replacement is
    ''' assigned.
    ''' </summary>
    Private Sub CargarLogoPrincipalPorDefecto()
        LiberarLogoPrincipal() ' Liberar cualquier recurso de imagen antes de asignar una nueva

        ' Intentar cargar el logo por defecto (AvisosPro.png)
        ' El archivo AvisosPro.png está configurado en Resources.resx
        ' como el recurso "AvisosPro", de tipo Bitmap.
        Try
            Panel1.BackgroundImage = My.Resources.AvisosPro ' Esto cargará el logo por defecto
            Panel1.BackgroundImageLayout = ImageLayout.Stretch
        Catch ex As Exception
            MessageBox.Show("Error fatal: No se pudo cargar el logotipo por defecto: " & ex.Message, "Error de Logo Crítico", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Panel1.BackgroundImage = Nothing ' O establecer un color de fondo neutro si no está disponible
        End Try
    End Sub

    ''' <summary>
    ''' Demo-mode counterpart of CargarNombreEmpresaPrincipal; it never reads NombreEmpresa from
    ''' settings.
    ''' </summary>
    Private Sub CargarNombreEmpresaPorDefecto()
        ' Mostrar el nombre por defecto
        If lblNombreEmpresaPrincipal IsNot Nothing Then
            lblNombreEmpresaPrincipal.Text = "AvisosPro"
        End If
    End Sub

#End Region

#Region "Funciones para Gestión de Modos"

    ' Muestra el formulario de registro
    Private Sub ShowRegistrationForm()
        ' Modal variant of registration. The Using variable has the same name as the field and
        ' hides it inside this block, so the field used by RegistrarToolStripMenuItem_Click is
        ' left untouched. The dialog is disposed when the block ends.
        Using frmRegistro As New FormularioRegistro()
            Dim result As DialogResult = frmRegistro.ShowDialog()

            ' Both conditions are needed: a dialog closed with OK but without ActivacionExitosa
            ' set still falls through to the failure message in the last branch.
            If result = DialogResult.OK AndAlso frmRegistro.ActivacionExitosa Then
                ' Activación exitosa
                _isProgramActivated = True
                ' Saving the setting is what makes Form1_Load start in activated mode next time;
                ' the field alone lasts only for this session.
                My.Settings.IsProgramActivated = True
                My.Settings.Save()
                MsgBox("¡El programa ha sido activado con éxito! Todas las funcionalidades están ahora disponibles.", vbInformation, "Activación Completada")
                ApplyActivationState() ' Aplica los cambios para el estado activado
            ElseIf result = DialogResult.Cancel Then
                ' Activación cancelada por el usuario
                MsgBox("La activación ha sido cancelada. El programa seguirá funcionando en modo limitado.", vbInformation, "Activación Cancelada")
            Else
                ' Activación fallida por cualquier otra razón (ya ActivacionExitosa es false)
                MsgBox("La activación no se completó. Por favor, inténtalo de nuevo o contacta con soporte.", vbExclamation, "Fallo en la Activación")
            End If
        End Using
    End Sub

#End Region

#Region "Registro de Activación"

    ''' <summary>
    ''' Non-modal registration. If the form is already open, it is only brought forward. Otherwise a
    ''' new form is placed 20 px right of and 150 px below this window's top-left corner, the offset
    ''' most child windows here use, and its closing is routed to frmRegistro_FormClosed, which does
    ''' all the activation work.
    ''' </summary>
    Private Sub RegistrarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrarToolStripMenuItem.Click
        ' Verificar si el formulario ya está abierto
        If frmRegistro IsNot Nothing AndAlso Not frmRegistro.IsDisposed Then
            ' Si el formulario ya está abierto, traerlo al frente
            frmRegistro.BringToFront()
        Else
            ' Si el formulario no está abierto, crearlo y mostrarlo
            frmRegistro = New FormularioRegistro()
            frmRegistro.StartPosition = FormStartPosition.Manual
            frmRegistro.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            ' Activation is handled when the form closes, because Show returns at once and does
            ' not wait for the user.
            AddHandler frmRegistro.FormClosed, AddressOf frmRegistro_FormClosed
            frmRegistro.Show()
        End If
    End Sub

    ' Manejador para el evento FormClosed del formulario de registro
    Private Sub frmRegistro_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' The sender is the registration form that has just closed. If its ActivacionExitosa is
        ' False, nothing in this handler runs, so closing without activating leaves the demo state
        ' exactly as it was.
        Dim frm As FormularioRegistro = DirectCast(sender, FormularioRegistro)
        If frm.ActivacionExitosa Then ' Usamos la propiedad pública
            _isProgramActivated = True
            My.Settings.IsProgramActivated = True

            ' Iniciar siempre con plantilla vacía
            Console.WriteLine("DEBUG: Activación exitosa. Iniciando con plantilla vacía.")
            ' On activation the demo events are discarded and the scheduler starts empty. Because
            ' Timer1_Tick walks _listaEventos every second, replacing the list here stops the
            ' remaining demo announcements at once.
            _listaEventos = New List(Of Eventos)()
            _nombreArchivoPlantillaActual = String.Empty
            _fullPathPlantillaActual = String.Empty

            ' Actualizar la configuración para que no recuerde la última plantilla
            My.Settings.LastOpenedTemplatePath = String.Empty
            ' Clearing LastOpenedTemplatePath matters because loading the demo template also saved
            ' its path there; without this, the next start in activated mode would reopen the demo
            ' file.
            My.Settings.Save()

            lblPlantillaActual.Text = "Plantilla Actual: Ninguna"

            ' ApplyActivationState hides this item as well; doing it here also hides it before the
            ' rest of the UI is refreshed.
            RegistrarToolStripMenuItem.Visible = False
            lblEstadoActivacion.Visible = False ' Asegurarse de que el label esté oculto
            ApplyActivationState() ' Aplica los cambios en el Form1

            ' Actualizar la UI de eventos del Form1
            ActualizarEventosHoyUI()

            ' Actualizar el estado del reproductor de música si está abierto
            If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then
                ' Only the music player is told. Other open child windows keep the activation
                ' value they were created with.
                miReproductorMP3.UpdateRegistrationStatus(_isProgramActivated)
            End If

            ' Mostramos el mensaje con instrucciones solo una vez tras la activación
            MessageBox.Show("¡AvisosPro ha sido activado con éxito! Ahora tienes acceso completo a todas las funciones. Usa el menú Archivo -> Nueva Plantilla para crear tu primera Plantilla de Avisos.", "Activación Completada", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

#Region "#Ciclo de Vida del Form1 y TTS"

    ' Constructor
    Public Sub New()
        ' Runs before Form1_Load. The designer enables Timer1, but ticks are only handled once the
        ' message loop runs, so by then the event list is already non-null.
        MyBase.New
        InitializeComponent()
        ' Ensures that _listaEventos is never Nothing before a template is loaded, so
        ' ActualizarEventosHoyUI can iterate it without a check.
        _listaEventos = New List(Of Eventos)() ' Inicializar lista vacía para evitar NullRef
        InicializarRutasCarpetas()
    End Sub

    ''' <summary>
    ''' All folders are resolved against AppDomain.CurrentDomain.BaseDirectory, the executable's
    ''' folder. Directory.CreateDirectory throws if that folder cannot be written, and because this
    ''' runs from the constructor, the main form would then fail to open.
    ''' </summary>
    Private Sub InicializarRutasCarpetas()
        ' 1. Definir ruta de la carpeta de Plantillas
        _rutaCarpetaPlantillas = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CARPETA_PLANTILLAS)

        ' 2. Definir ruta de la carpeta de Audios
        _rutaCarpetaAudios = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, CARPETA_AUDIOS)

        ' 3. Crear las carpetas, si no existen
        If Not Directory.Exists(_rutaCarpetaPlantillas) Then
            Directory.CreateDirectory(_rutaCarpetaPlantillas)
        End If

        If Not Directory.Exists(_rutaCarpetaAudios) Then
            Directory.CreateDirectory(_rutaCarpetaAudios)
        End If

        ' 3.1 Crear la carpeta de Logotipos si no existe
        If Not Directory.Exists(RUTA_CARPETA_LOGOTIPOS) Then
            Directory.CreateDirectory(RUTA_CARPETA_LOGOTIPOS)
        End If

    End Sub

    ''' <summary>
    ''' Start-up order matters. The activation flag is read first because the template branch
    ''' depends on it. The synthesizer is created before AplicarConfiguracionVozTTS configures it.
    ''' The label style is captured before any event can restyle it. ApplyActivationState runs last
    ''' so that, in demo mode, it can override the logo and name loaded earlier.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Cargar el estado de activación desde la configuración
        _isProgramActivated = My.Settings.IsProgramActivated

        ' Posicionar la ventana para centrar horizontalmente y cerca de arriba
        Dim screenWidth As Integer = My.Computer.Screen.WorkingArea.Width
        Dim formWidth As Integer = Me.Width
        ' Centres the window horizontally on the primary screen's working area. Example: a working
        ' width of 1920 and a form width of 934 give (1920 - 934) / 2 = 493. With a width of 935
        ' the quotient is 492.5, which CInt rounds to the even value 492.
        Dim centerX As Integer = CInt((screenWidth - formWidth) / 2)

        Dim topY As Integer = 60 ' 0 sería pegarse arriba del todo

        ' Only the vertical position is fixed at 60 px. WndProc then stops the user from dragging
        ' the window anywhere else.
        Me.Location = New Point(centerX, topY) ' 60 px desde el borde superior

        ' Configuración inicial de la hora y la fecha
        lblHoraActual.Text = Now.ToString("HH:mm:ss")
        ' Formatted with the es-ES culture, so weekday and month names come out in Spanish
        ' whatever the Windows locale is. Timer1_Tick rewrites the label with the same pattern
        ' when the date changes.
        lblFechaCompleta.Text = System.DateTime.Now.ToString("dddd, d 'de' MMMM 'de' yyyy", New CultureInfo("es-ES"))

        ' Timer1 drives both the clock and the scheduler; its 1000 ms interval comes from the
        ' designer.
        Timer1.Enabled = True

        ' Inicializar la instancia de TTS y los temporizadores
        _playbackSequenceTimer.Interval = 500 ' Pequeño delay para la voz después del sonido (500ms)
        ' Both helper timers fire 500 ms after they are started. Their handlers stop them on the
        ' first tick, so they act as one-shot delays.
        _avisoVisualTimer.Interval = 500

        _speechSynthesizer = New SpeechSynthesizer()
        _speechSynthesizer.SetOutputToDefaultAudioDevice()
        ' Applies the saved voice name, culture, rate and volume to the synthesizer just created.
        ' frmConfigVoz_FormClosed runs it again each time the voice window closes.
        AplicarConfiguracionVozTTS() ' Aplica la configuración inicial de voz

        ' Cargar el logo personalizado al inicio
        CargarLogoPrincipalEnPanel()
        ' These show the custom logo and name. In demo mode, ApplyActivationState at the end of
        ' this method replaces them with the defaults.
        CargarNombreEmpresaPrincipal()

        ' Guardar los colores y fuentes originales del mensaje del evento para restaurarlos después
        _originalMensajeEventoForeColor = lblMensajeEvento.ForeColor
        ' This font and colour become the reference values that RestaurarMensajeEventoUI puts back
        ' after an event.
        _originalMensajeEventoFont = lblMensajeEvento.Font ' Guardar la fuente original

        ' Inicializar control de fecha y eventos
        _fechaUltimaComprobacion = Date.Today ' Use Date.Today for proper date
        ' Today's date is stored before the first refresh, so the first Timer1_Tick does not see a
        ' day change and clear anything.
        ActualizarEventosHoyUI() ' Actualizar la UI al iniciar

        ' Llamar a la función para actualizar el título de todas las ventanas abiertas
        ActualizarTitulosVentanas()

        ' Recuperar la última plantilla abierta
        Dim lastTemplate As String = My.Settings.LastOpenedTemplatePath
        Dim demoDataPath As String = "DemoData"

        ' The demo template is expected at <startup
        ' folder>\Plantillas\DemoData\PlantillaPruebas.xml.
        Dim rutaPlantillaPrueba = System.IO.Path.Combine(Application.StartupPath, CARPETA_PLANTILLAS, demoDataPath, "PlantillaPruebas.xml")

        ' Not activated: load the demo template and move its times forward so the demo plays
        ' within the next few minutes. Activated: reopen the last template saved in settings.
        If Not IsProgramActivated Then
            ' ---- MODO NO ACTIVADO: Cargar la "Plantilla de Pruebas" ---
            ' 1. Definir ruta de la carpeta de Plantillas de Pruebas
            _rutaCarpetaPlantillaPruebas = Path.Combine(Application.StartupPath, CARPETA_PLANTILLA_PRUEBAS)

            ' DEBUG: Informar que estamos en el bloque de no activado
            Console.WriteLine("DEBUG: Modo NO ACTIVADO detectado. Buscando plantilla de prueba.")

            If System.IO.File.Exists(rutaPlantillaPrueba) Then
                ' DEBUG: Plantilla de prueba encontrada
                Console.WriteLine("DEBUG: Plantilla de prueba encontrada. Cargando: " & rutaPlantillaPrueba)
                ' CargarPlantillaEnForm1 also prefixes every demo message and saves this path as
                ' the last opened template.
                CargarPlantillaEnForm1(rutaPlantillaPrueba)
                ' Ajustar las rutas de audio para la plantilla de pruebas
                If _listaEventos IsNot Nothing Then
                    For Each evento As Eventos In _listaEventos
                        If Not String.IsNullOrEmpty(evento.RutaSonido) Then
                            Dim fileName As String = Path.GetFileName(evento.RutaSonido)
                            ' Demo sounds are re-pointed by file name to the local Audios folder,
                            ' whatever folder the template recorded. Example: a stored path
                            ' D:\Origen\campana.mp3 becomes <startup folder>\Audios\campana.mp3.
                            ' Empty paths are left empty, so those events stay speech-only.
                            evento.RutaSonido = Path.Combine(Application.StartupPath, CARPETA_AUDIOS, fileName)
                        End If
                    Next
                End If
                ' Ajustar las horas de los eventos de pruebas si la lista se ha cargado correctamente
                If _listaEventos IsNot Nothing AndAlso _listaEventos.Count > 0 Then
                    ' Esta línea de código es igual al reloj del formulario
                    Dim horaCargaPlantilla As DateTime = DateTime.Now

                    ' Convierte la hora actual (con segundos y milisegundos) en una hora "redonda" hh:mm:00
                    Dim baseTiempoParaAjustarPlantillaPruebas As DateTime = New DateTime(horaCargaPlantilla.Year, horaCargaPlantilla.Month, horaCargaPlantilla.Day, horaCargaPlantilla.Hour, horaCargaPlantilla.Minute, 0)

                    ' Sumamos 1 minuto a la hora base. Eso nos da el tiempo del primer evento
                    ' Después, el resto de los eventos empezarán a ejecutarse a partir de ahí
                    Dim horaComienzoPrimerEvento As DateTime = baseTiempoParaAjustarPlantillaPruebas.AddMinutes(1)

                    ' Le pasamos la lista de eventos que ya hemos cargado y nuestra hora de inicio base.
                    AjustarHorasPlantillaPruebas(_listaEventos, horaComienzoPrimerEvento)

                    ' Actualizamos la interfaz de usuario para mostrar los cambios.
                    ActualizarEventosHoyUI()
                End If ' Fin del bloque de eventos cargados y horas ajustadas

            Else
                ' DEBUG: Plantilla de prueba NO encontrada.
                Console.WriteLine("DEBUG: Plantilla de prueba NO encontrada en: " & rutaPlantillaPrueba)
                ' Si la plantilla de prueba no se encuentra, inicializamos con una lista vacía
                _listaEventos = New List(Of Eventos)()
                ' Y establecemos un nombre de plantilla genérico
                _nombreArchivoPlantillaActual = "PlantillaPruebas.xml"
                ' The missing demo file is still recorded as the current path, so the demo-prefix
                ' checks keep treating the session as a demo. LastOpenedTemplatePath is not
                ' touched in this branch.
                _fullPathPlantillaActual = rutaPlantillaPrueba
                ' Y actualizamos el label para reflejar esto
                lblPlantillaActual.Text = "Plantilla Actual: PlantillaPruebas.xml"
            End If

        Else
            ' ---- MODO ACTIVADO: Cargar la última plantilla guardada ---
            If Not String.IsNullOrEmpty(lastTemplate) AndAlso System.IO.File.Exists(lastTemplate) Then
                ' The empty check covers a template that was never saved. The existence check
                ' avoids the not-found message that CargarPlantillaEnForm1 would otherwise show at
                ' every start.
                CargarPlantillaEnForm1(lastTemplate)
            Else
                ' Without a template the list is replaced by an empty one, and
                ' LastOpenedTemplatePath is left as it is.
                _listaEventos = New List(Of Eventos)()
                lblPlantillaActual.Text = "Plantilla Actual: Ninguna"
            End If
        End If

        ' Maneja el estado de activación y la interfaz
        ' (ApplyActivationState() ya se encarga de los menús/elementos del Form1)
        ApplyActivationState()

    End Sub


    ''' <summary>
    ''' Rewrites the demo events in list order so they start at T_Base and follow each other every 2
    ''' minutes, and replaces their messages with fixed demo texts. Form1_Load passes the current
    ''' time cut to the minute, plus one minute. Example: loading at 10:37:42 gives T_Base 10:38, so
    ''' events 0 to 4 get 10:38, 10:40, 10:42, 10:44 and 10:46. Only Hora and Mensaje change; days,
    ''' sounds and Activo stay as the template defines them.
    ''' </summary>
    Public Sub AjustarHorasPlantillaPruebas(eventosCargados As List(Of Eventos), T_Base As DateTime)
        ' Validación inicial.
        If eventosCargados Is Nothing OrElse eventosCargados.Count = 0 Then Return

        ' Convertimos la hora de la T_Base a un string una sola vez para eficiencia.
        Dim horaBaseParaMensajeTTS As String = T_Base.ToString("HH:mm")

        ' Creamos nuestra lista de textos personalizados para cada evento de la demo.
        Dim textosFijosTTS() As String = {
            "Primer evento de Pruebas",
            "Segundo evento de pruebas",
            "Tercer evento de pruebas",
            "Cuarto evento de pruebas",
            "Último evento de pruebas"
        }

        ' The order is the list's order as loaded, not the events' original times: event i gets
        ' T_Base plus 2·i minutes. Only the clock part is kept through TimeOfDay, so a T_Base of
        ' 23:58 gives the third event 00:02.
        For i As Integer = 0 To eventosCargados.Count - 1
            Dim evento As Eventos = eventosCargados(i)

            ' Aseguramos de que no nos salgamos de los límites de nuestro array de textos
            Dim textoPersonalizado As String = If(i < textosFijosTTS.Length, textosFijosTTS(i), evento.Mensaje) ' Usa el texto original si el array es más corto

            ' Cada evento se programa 2 minutos después del anterior.
            Dim horaEventoDemo As DateTime = T_Base.AddMinutes(i * 2)

            ' Asignamos la nueva hora al evento.
            evento.Hora = horaEventoDemo.TimeOfDay

            ' Texto TTS personalizado de pruebas
            If i = 0 Then
                ' Usaremos el primer aviso para anunciar la hora base para el usuario.
                evento.Mensaje = $"Esto es una prueba de AvisosPro. La secuencia de demo comienza a las {horaBaseParaMensajeTTS}. {textoPersonalizado}"
            Else
                ' Only event 0 also announces the start time, formatted HH:mm from T_Base, for
                ' example 10:38. From the sixth event on there is no fixed text, and the event's
                ' current message follows the prefix.
                evento.Mensaje = $"Esto es una prueba de AvisosPro. {textoPersonalizado}"
            End If


        Next ' Termina el bucle For

        Console.WriteLine("DEBUG: Ajuste de horas y mensaje TTS completo finalizado.")

    End Sub


    Private Sub ApplyActivationState()
        ' Activated: the custom logo and name from settings are shown and the registration entry
        ' is removed. Demo: the defaults are shown and registration is offered. It does not reload
        ' the template or touch the scheduler.
        If IsProgramActivated Then
            ' Modo Activado: Cargar configuración personalizada de la empresa si existe
            CargarLogoPrincipalEnPanel()
            CargarNombreEmpresaPrincipal()

            ' Habilitar los ítems del menú "Archivos"
            MenuItemAbrir.Enabled = True
            MenuItemAbrir.ForeColor = Color.Black

            ' Ocultar la opción de registro
            RegistrarToolStripMenuItem.Enabled = False
            RegistrarToolStripMenuItem.Visible = False

            ' Ocultar label de estado de activación
            lblEstadoActivacion.Visible = False
        Else
            ' Modo NO Activado: Mostrar nombre por defecto, logotipo por defecto y funcionalidades limitadas
            CargarLogoPrincipalPorDefecto()
            CargarNombreEmpresaPorDefecto()

            ' Habilitar sólo la opción de Nueva Plantilla.
            MenuItemAbrir.Enabled = True
            ' In both states the item stays enabled and demo mode only greys its text, so a click
            ' still reaches MenuItemAbrir_Click, which shows the restriction message.
            MenuItemAbrir.ForeColor = Color.Gray

            ' Mostrar la opción de registro y habilitarla
            RegistrarToolStripMenuItem.Enabled = True
            RegistrarToolStripMenuItem.Visible = True

            ' Los ítems subordinados del menú "Datos" deben seguir siendo accesibles en modo No Activado
            DatosToolStripMenuItem.Enabled = True

            ' Label con el estado de activación (NO ACTIVADO)
            lblEstadoActivacion.Text = "Estado: NO ACTIVADO (Funcionalidad limitada)"
            ' The status label is shown only in demo mode; its colour is set here as well as in
            ' the designer.
            lblEstadoActivacion.ForeColor = Color.OrangeRed
            lblEstadoActivacion.Visible = True

        End If


    End Sub

    ''' <summary>
    ''' Loads a template file into _listaEventos and records it as the current template. Every
    ''' outcome (success, missing file or failure) leaves the list non-null, updates the template
    ''' label, writes LastOpenedTemplatePath (the path on success, empty otherwise) and refreshes
    ''' today's list, so callers need not clean up after a failed load.
    ''' </summary>
    Private Sub CargarPlantillaEnForm1(rutaArchivo As String)
        If Not System.IO.File.Exists(rutaArchivo) Then
            MessageBox.Show("El archivo de plantilla no se encontró: " & System.IO.Path.GetFileName(rutaArchivo), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _listaEventos = New List(Of Eventos)()
            _nombreArchivoPlantillaActual = String.Empty
            _fullPathPlantillaActual = String.Empty
            lblPlantillaActual.Text = "Plantilla Actual: Ninguna"

            ' Actualizar la configuración si la plantilla no existe
            My.Settings.LastOpenedTemplatePath = String.Empty
            My.Settings.Save()

            ' Después de cargar la plantilla exitosamente o crear una vacía
            ActualizarEventosHoyUI()

            ' Returning here skips the load attempt; the state left behind matches the Catch
            ' branch.
            Return
        End If

        Try
            ' The template editor form is built only to parse the file and expose EventosCargados;
            ' it is never shown here. Any exception from reading or parsing lands in the Catch.
            Dim frmTemp As FormularioPlantillas = New FormularioPlantillas(rutaArchivo, _rutaCarpetaAudios, _isProgramActivated)
            _listaEventos = frmTemp.EventosCargados
            frmTemp.Dispose()

            ' Si la plantilla cargada es la de pruebas, añade "Esto es una prueba de AvisosPro. " al evento
            If rutaArchivo.EndsWith("PlantillaPruebas.xml", StringComparison.OrdinalIgnoreCase) Then ' Usar OrdinalIgnoreCase para evitar problemas de mayúsc./minúsc.
                ' The prefix goes in front of every demo event that has a message or a sound. An
                ' event whose message is Nothing but which has a sound gets the prefix alone,
                ' because & treats Nothing as empty text. ActualizarEventosHoyUI and Timer1_Tick
                ' strip the prefix again for display, so it is heard but not shown.
                Dim PrefijoTextosRutinaPruebas As String = "Esto es una prueba de AvisosPro. "
                Console.WriteLine("DEBUG: Modificando texto TTS con prefijo de PRUEBA para todos los eventos.")
                For Each evento As Eventos In _listaEventos
                    ' Aplicar el prefijo a todos los eventos de la plantilla de pruebas
                    If Not String.IsNullOrEmpty(evento.Mensaje) OrElse Not String.IsNullOrEmpty(evento.RutaSonido) Then
                        ' Si es un evento de pruebas, aplicamos el prefijo al mensaje de TTS ( y audio)
                        evento.Mensaje = PrefijoTextosRutinaPruebas & evento.Mensaje
                    End If
                Next
            End If

            ' The label shows the file name without folder or extension; for example,
            ' C:\Plantillas\Tienda.xml is shown as Tienda.
            _nombreArchivoPlantillaActual = System.IO.Path.GetFileNameWithoutExtension(rutaArchivo)
            _fullPathPlantillaActual = rutaArchivo
            lblPlantillaActual.Text = "Plantilla Actual: " & _nombreArchivoPlantillaActual

            ' GUARDAR LA RUTA DE LA ÚLTIMA PLANTILLA ABIERTA
            My.Settings.LastOpenedTemplatePath = _fullPathPlantillaActual
            ' Saved even for the demo template; frmRegistro_FormClosed clears it again on
            ' activation.
            My.Settings.Save()

            ' Después de cargar la plantilla exitosamente o crear una vacía
            ActualizarEventosHoyUI()

        Catch ex As Exception
            ' Any exception also resets to an empty template and forgets the saved path, so a
            ' broken file is not reopened at the next start.
            MessageBox.Show("Error al cargar la plantilla: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _listaEventos = New List(Of Eventos)()
            _nombreArchivoPlantillaActual = String.Empty
            _fullPathPlantillaActual = String.Empty
            lblPlantillaActual.Text = "Plantilla Actual: Ninguna"

            ' Actualizar la configuración si hay un error
            My.Settings.LastOpenedTemplatePath = String.Empty
            My.Settings.Save()

            ActualizarEventosHoyUI()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list of today's events. Only active events whose DiasSemana contain today's
    ''' weekday are shown, sorted by time, one line each as "HH:mm - message - sound file name". The
    ''' list's horizontal scroll range is widened to the widest line. _listaEventos is read without
    ''' a Nothing check, because the constructor and every load path leave a list there.
    ''' </summary>
    Private Sub ActualizarEventosHoyUI()
        lstEventosHoy.Items.Clear()
        Dim hoy = DateTime.Now.DayOfWeek

        Dim eventosDeHoy As New List(Of Eventos)
        For Each evento In _listaEventos
            If evento.Activo AndAlso evento.DiasSemana.Contains(hoy) Then
                eventosDeHoy.Add(evento)
            End If
        Next

        ' Variables para controlar el texto de prueba
        Dim prefijoPrueba As String = "Esto es una prueba de AvisosPro. "
        ' The demo is recognised by file name alone, ignoring case.
        Dim esPlantillaDePruebas As Boolean = _fullPathPlantillaActual.EndsWith("PlantillaPruebas.xml", StringComparison.OrdinalIgnoreCase)

        ' Ancho máximo de los textos de los eventos
        Dim anchoMaximoEventos As Integer = 0

        If eventosDeHoy.Count = 0 Then
            ' Restaurar el mensaje del evento si el contador se activó
            If lblMensajeEvento.ForeColor <> _originalMensajeEventoForeColor Then
                ' When the label still has the event styling, only its colour and font are
                ' restored and its text is kept. A later call sets the "none" text once the colour
                ' matches again.
                RestaurarMensajeEventoUI() ' Restaura el color y la fuente
            Else
                lblMensajeEvento.Text = "Próximo Evento: Ninguno"
            End If

            ' Ajusta el scroll horizontal para un mensaje corto
            lstEventosHoy.HorizontalExtent = TextRenderer.MeasureText("No hay eventos activos programados para hoy.", lstEventosHoy.Font).Width + 10
            ' The list stays empty. Its scroll range was sized by measuring a fixed sentence, plus
            ' 10 px.
            Return
        End If

        ' OrderBy is a stable sort, so two events at the same time keep their relative order from
        ' the template.
        For Each evento In eventosDeHoy.OrderBy(Function(e) e.Hora)
            Dim horaString As String
            Try
                horaString = evento.Hora.ToString("hh\:mm")
            Catch ex As Exception
                ' The fallback builds the same zero-padded text from Hours and Minutes; for
                ' example, 8 h 5 min gives 08:05.
                horaString = evento.Hora.Hours.ToString("00") & ":" & evento.Hora.Minutes.ToString("00")
            End Try

            Dim mensaje = evento.Mensaje
            ' Quitar el prefijo de pruebas del texto mostrado
            If esPlantillaDePruebas AndAlso mensaje.StartsWith(prefijoPrueba) Then
                ' Replace removes every occurrence of the prefix, not only the leading one.
                mensaje = mensaje.Replace(prefijoPrueba, "")
            End If

            ' Concatena en una variable para agregar el Listbox
            Dim itemAMostrarLstEventosHoy As String = $"{horaString} - {mensaje} - {Path.GetFileName(evento.RutaSonido)}"
            ' Example line: "08:05 - Abrimos en cinco minutos - campana.mp3". An event without a
            ' sound ends in " - " followed by nothing, because Path.GetFileName of an empty or
            ' Nothing path yields empty or Nothing text.
            lstEventosHoy.Items.Add(itemAMostrarLstEventosHoy)

            ' Medir el ancho del evento
            Dim anchoEventoActual As Integer = TextRenderer.MeasureText(itemAMostrarLstEventosHoy, lstEventosHoy.Font).Width
            If anchoEventoActual > anchoMaximoEventos Then
                ' The widest measured line plus 10 px becomes HorizontalExtent, which sets how far
                ' the list's horizontal scrollbar can move.
                anchoMaximoEventos = anchoEventoActual
            End If

        Next

        ' Ancho total según el evento más largo
        lstEventosHoy.HorizontalExtent = anchoMaximoEventos + 10
    End Sub

#End Region

#Region "Funciones para la Cola de Audios"

    ''' <summary>
    ''' Opens the immediate-alert form only once; a second click only activates the existing window.
    ''' The form is handed this Form1 so it can call ReproducirAvisoInmediatoDesdeFormulario, and
    ''' FinalizarAvisoInmediato closes it and drops the reference when the alert ends.
    ''' </summary>
    Private Sub AvisoInmediatoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AvisoInmediatoToolStripMenuItem.Click
        ' Verificar si el formulario ya está abierto
        If _currentImmediateAlertForm IsNot Nothing AndAlso Not _currentImmediateAlertForm.IsDisposed Then
            ' Si el formulario ya está abierto, traerlo al frente
            _currentImmediateAlertForm.Activate()
        Else
            ' Si el formulario no está abierto, crear una nueva instancia y mostrarlo
            Dim newForm As New FormularioAvisoInmediato(_rutaCarpetaAudios, _isProgramActivated, Me)
            newForm.StartPosition = FormStartPosition.Manual
            newForm.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            ' Non-modal, so the clock and scheduled events keep running while the user writes the
            ' alert.
            newForm.Show() ' Usar .Show() en lugar de .ShowDialog() para permitir la multitarea
            _currentImmediateAlertForm = newForm ' Guardar la referencia al formulario
        End If
    End Sub

#End Region

#Region "Funciones para Gestión de Plantillas y Menú"

    ''' <summary>
    ''' New template: the editor is modal and is disposed when the Using block ends. Only when it
    ''' returns OK with a saved path does that file become the current template; cancelling keeps
    ''' the current one.
    ''' </summary>
    Private Sub MenuItemNuevo_Click(sender As Object, e As EventArgs) Handles MenuItemNuevo.Click
        ' Crear una nueva plantilla, ahora pasamos el estado de activación
        Using ventanaPlantillas As New FormularioPlantillas(_rutaCarpetaAudios, _isProgramActivated)
            ventanaPlantillas.StartPosition = FormStartPosition.Manual
            ventanaPlantillas.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            If ventanaPlantillas.ShowDialog() = DialogResult.OK Then
                Dim rutaPlantilla As String = ventanaPlantillas.RutaUltimaPlantillaGuardada
                If Not String.IsNullOrEmpty(rutaPlantilla) Then
                    CargarPlantillaEnForm1(rutaPlantilla)
                    ' Después de guardar la plantilla exitosamente o crear una vacía
                    ActualizarEventosHoyUI()
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The check uses the field, not the menu item's Enabled state, which stays True in demo mode.
    ''' </summary>
    Private Sub MenuItemAbrir_Click(sender As Object, e As EventArgs) Handles MenuItemAbrir.Click
        ' Verificar si el programa está activado
        If Not _isProgramActivated Then
            MessageBox.Show("Funcionalidad restringida. Por favor, registra el programa para acceder a esta característica.", "Funcionalidad Limitada", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' Si está activado, continúa con la lógica original para cargar plantillas
        Using frmGestionPlantillas As FormGestionPlantillas = New FormGestionPlantillas()
            frmGestionPlantillas.StartPosition = FormStartPosition.Manual
            frmGestionPlantillas.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            If frmGestionPlantillas.ShowDialog() = DialogResult.OK Then
                ' SelectedTemplatePath is read while the dialog still exists, before Using
                ' disposes it.
                Dim rutaPlantillaSeleccionada = frmGestionPlantillas.SelectedTemplatePath
                If Not String.IsNullOrEmpty(rutaPlantillaSeleccionada) Then
                    CargarPlantillaEnForm1(rutaPlantillaSeleccionada)
                    ' Después de cargar una plantilla seleccionada
                    ActualizarEventosHoyUI()
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Edits the template currently loaded. The editor opens the file at _fullPathPlantillaActual.
    ''' After OK, the file it saved, which may be at a different path, becomes the current template.
    ''' </summary>
    Private Sub MenuItemEditarActual_Click(sender As Object, e As EventArgs) Handles MenuItemEditar.Click

        ' Empty means no template is loaded. Activation resets the path to empty, so editing is
        ' refused until a template is created or opened.
        If String.IsNullOrEmpty(_fullPathPlantillaActual) Then
            MessageBox.Show("No hay ninguna plantilla cargada para editar.", "Editar Plantilla Actual", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Using frmEditor = New FormularioPlantillas(_fullPathPlantillaActual, _rutaCarpetaAudios, _isProgramActivated)
            frmEditor.StartPosition = FormStartPosition.Manual
            frmEditor.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            If frmEditor.ShowDialog() = DialogResult.OK Then
                Dim rutaPlantilla As String = frmEditor.RutaUltimaPlantillaGuardada
                If Not String.IsNullOrEmpty(rutaPlantilla) Then
                    CargarPlantillaEnForm1(rutaPlantilla)
                    ' Después de editar y guardar una plantilla
                    ActualizarEventosHoyUI()
                End If
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Closing runs Form1_FormClosing, which stops all scheduled-event sound before resources are
    ''' released.
    ''' </summary>
    Private Sub MenuItemSalir_Click(sender As Object, e As EventArgs) Handles MenuItemSalir.Click
        Me.Close()
    End Sub

#End Region

#Region "Lógica del Programador de Avisos"

    ''' <summary>
    ''' Runs every 1000 ms and acts as the scheduler. Each tick updates the clock, resets the
    ''' fired-event keys when the date changes, shows the next pending event, and enqueues any
    ''' active event for today whose hour and minute match the current ones. The check uses whole
    ''' minutes and ticks arrive every second, so an event matches on about 60 ticks; the key set
    ''' makes it fire only once.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim ahora = DateTime.Now
        lblHoraActual.Text = ahora.ToString("HH:mm:ss")
        ' Detects a date change, such as the first tick after midnight. The date label is redrawn,
        ' the fired keys are cleared so yesterday's announcements can fire again today, and
        ' today's list is rebuilt for the new weekday.
        If ahora.Date <> _fechaUltimaComprobacion.Date Then
            lblFechaCompleta.Text = ahora.ToString("dddd, d 'de' MMMM 'de' yyyy", New CultureInfo("es-ES"))
            _eventosDisparadosHoy.Clear()
            _fechaUltimaComprobacion = ahora.Date
            ActualizarEventosHoyUI()
            Console.WriteLine("DEBUG: Timer1_Tick - Reinicio de día, eventos disparados borrados.")
        End If

        Dim diaDeLaSemana = ahora.DayOfWeek
        Dim horaActual = New TimeSpan(ahora.Hour, ahora.Minute, 0)

        ' Manejar el caso en que no haya eventos o la plantilla esté vacía
        If _listaEventos Is Nothing OrElse _listaEventos.Count = 0 Then
            ' Restaurar el mensaje si el contador se activó
            If lblMensajeEvento.ForeColor <> _originalMensajeEventoForeColor Then
                RestaurarMensajeEventoUI()
            Else
                lblMensajeEvento.Text = "Próximo Evento: Ninguno"
            End If
            ' There is nothing to schedule, so nothing is enqueued on this tick.
            Exit Sub
        End If

        ' Verificar mensaje (Buscar el próximo evento a reproducir hoy)
        Dim prefijoPrueba As String = "Esto es una prueba de AvisosPro. "
        Dim proximoEvento As Eventos = Nothing
        ' With MaxValue as the start, the first candidate is always smaller. proximoEvento stays
        ' Nothing when no event is still ahead today.
        Dim tiempoRestante As TimeSpan = TimeSpan.MaxValue ' Valor máximo para comparar

        For Each evento In _listaEventos
            If evento.Activo AndAlso evento.DiasSemana.Contains(diaDeLaSemana) Then
                ' Creamos un TimeSpan solo con la hora y los minutos del evento, ignorando los segundos y milisegundos del evento.
                Dim horaEventoHoy As TimeSpan = New TimeSpan(evento.Hora.Hours, evento.Hora.Minutes, 0)
                ' Strictly later than now: an event at 10:38 is no longer "next" at 10:38:00.5, so
                ' during its own minute the label already names the following event.
                If horaEventoHoy > ahora.TimeOfDay Then ' Comparamos con la hora actual del día
                    Dim tiempoHastaEvento As TimeSpan = horaEventoHoy - ahora.TimeOfDay
                    If tiempoHastaEvento < tiempoRestante Then
                        tiempoRestante = tiempoHastaEvento
                        ' Keeps the smallest positive gap. On a tie the first event in list order
                        ' wins, because the comparison is strict.
                        proximoEvento = evento
                    End If
                End If
            End If
        Next

        ' Actualización del lblMensajeEvento (Próximo evento pendiente)
        ' Solo actualizar si no hay un evento reproduciéndose o próximo a reproducirse
        ' Esto evita que el mensaje del próximo evento 'salte' mientras uno está en curso.
        Dim esPlantillaDePruebas As Boolean = _fullPathPlantillaActual.EndsWith("PlantillaPruebas.xml", StringComparison.OrdinalIgnoreCase)
        ' RestaurarMensajeEventoUI is called on every tick in this branch, so once
        ' _isProcessingQueue drops, the colour and font are back to the originals within a second,
        ' even before _avisoVisualTimer fires.
        If Not _isProcessingQueue AndAlso Not _isAlertProcessing Then ' no bloquear mensajes si hay un aviso inmediato reproduciéndose.
            If proximoEvento IsNot Nothing Then
                Dim horaStringProx As String
                Try
                    horaStringProx = proximoEvento.Hora.ToString("hh\:mm")
                Catch ex As Exception
                    horaStringProx = proximoEvento.Hora.Hours.ToString("00") & ":" & proximoEvento.Hora.Minutes.ToString("00")
                End Try

                Dim mensajeProx = proximoEvento.Mensaje
                If esPlantillaDePruebas AndAlso mensajeProx.StartsWith(prefijoPrueba) Then
                    mensajeProx = mensajeProx.Replace(prefijoPrueba, "")
                End If
                lblMensajeEvento.Text = $"Próximo Evento: {horaStringProx} - {mensajeProx}"
                RestaurarMensajeEventoUI() ' _originalMensajeEventoFont se asigna dentro de RestaurarMensajeEventoUI()
            Else
                lblMensajeEvento.Text = "No hay próximos eventos programados para hoy."
                RestaurarMensajeEventoUI() ' _originalMensajeEventoFont se asigna dentro de RestaurarMensajeEventoUI()
            End If
        End If

        ' Verificar eventos y añadir a la cola, sin reproducir directamente
        For Each evento In _listaEventos
            ' Esta comparación ignora los segundos y milisegundos del evento
            If evento.Activo AndAlso evento.DiasSemana.Contains(diaDeLaSemana) AndAlso evento.Hora.Hours = ahora.Hour AndAlso evento.Hora.Minutes = ahora.Minute Then

                ' Variable que contiene la hora del evento
                Dim horaExactaDeEvento As String
                Try
                    horaExactaDeEvento = evento.Hora.ToString("hh\:mm")
                Catch ex As Exception
                    horaExactaDeEvento = evento.Hora.Hours.ToString("00") & ":" & evento.Hora.Minutes.ToString("00")
                End Try

                ' Key for the once-per-day rule, made of time, message and weekday; for example
                ' "10:38-Abrimos-Tuesday", since DayOfWeek formats as its English name. Two events
                ' with the same time and message share a key, so only the first of them fires that
                ' day.
                Dim eventoIdentificador As String = $"{horaExactaDeEvento}-{evento.Mensaje}-{diaDeLaSemana}"

                ' Only the first tick within the minute gets past this check, because the key is
                ' added right after the event is enqueued.
                If Not _eventosDisparadosHoy.Contains(eventoIdentificador) Then
                    Console.WriteLine($"DEBUG: Timer1_Tick - Evento '{evento.Mensaje}' detectado para disparar.")
                    ' Events are enqueued, not played, so several events in the same minute play
                    ' one after another through ProcessAudioQueue.
                    _audioQueue.Enqueue(evento)
                    _eventosDisparadosHoy.Add(eventoIdentificador)
                    ' Records that a scheduled event is waiting for the music fade, so
                    ' OnReproductorMusicFadeOutCompleted knows to continue the queue.
                    _isScheduledEventPendingDuck = True
                    Console.WriteLine("DEBUG: Timer1_Tick - _isScheduledEventPendingDuck = True.")

                    ' Intentar bajar el volumen del reproductor MP3 si existe y está visible
                    If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then
                        Console.WriteLine("DEBUG: Timer1_Tick - Reproductor MP3 encontrado. Intentando AjustarVolumenParaAlerta(True).")
                        ' If AjustarVolumenParaAlerta(True) returns True, a fade has started and
                        ' MusicFadeOutCompleted will continue the queue. If it returns False,
                        ' playback can start now.
                        If Not miReproductorMP3.AjustarVolumenParaAlerta(True) Then
                            ' Si no necesita ducking o ya está en ducking, procesamos la cola inmediatamente
                            Console.WriteLine("DEBUG: Timer1_Tick - Reproductor MP3 no necesita ducking. Procediendo a cola de audio.")
                            ProcessAudioQueue()
                        Else
                            Console.WriteLine("DEBUG: Timer1_Tick - Ducking iniciado en Reproductor MP3. Esperando OnReproductorMusicFadeOutCompleted.")
                        End If
                    Else
                        ' Si el reproductor MP3 no está disponible, reproducimos el evento directamente
                        Console.WriteLine("DEBUG: Timer1_Tick - Reproductor MP3 no disponible. Reproduciendo evento directamente.")
                        ' Without a music player there is nothing to fade, so the queue starts at
                        ' once.
                        ProcessAudioQueue()
                    End If
                End If
            End If
        Next
    End Sub

    ' Procesa el siguiente elemento en la cola de audios.
    Private Sub ProcessAudioQueue()
        Console.WriteLine($"DEBUG: ProcessAudioQueue - INICIO. _isProcessingQueue = {_isProcessingQueue}, _audioQueue.Count = {_audioQueue.Count}.")
        ' Only one event plays at a time: a call while an event is playing, or with nothing
        ' queued, does nothing. Every completion path clears _isProcessingQueue and calls back
        ' here, which is how the next queued event starts.
        If _isProcessingQueue OrElse _audioQueue.Count = 0 Then
            Console.WriteLine("DEBUG: ProcessAudioQueue - Salida temprana: ya procesando o cola vacía.")
            Exit Sub
        End If

        _isProcessingQueue = True

        ' _currentEventToPlay is shared with the playback handlers. It stays set until the next
        ' dequeue or until StopAndCleanUpAllPlayback.
        _currentEventToPlay = _audioQueue.Dequeue()
        Console.WriteLine($"DEBUG: ProcessAudioQueue - Evento '{_currentEventToPlay.Mensaje}' desencolado.")

        ' --- Manejo del estado de la ventana antes de mostrar el aviso ---
        _wasMinimizedBeforeEvent = (Me.WindowState = FormWindowState.Minimized)
        ' The window state is remembered so that AvisoVisualTimer_Tick can minimise the window
        ' again after the last event.
        Console.WriteLine($"DEBUG: ProcessAudioQueue - Ventana estaba minimizada antes del evento: {_wasMinimizedBeforeEvent}.")

        ' --- Cambiar el aspecto visual del label ANTES de restaurar la ventana ---
        ' Formatear la hora de forma segura
        Dim horaStringEventoCola As String
        Try
            horaStringEventoCola = _currentEventToPlay.Hora.ToString("hh\:mm")
        Catch ex As Exception
            horaStringEventoCola = _currentEventToPlay.Hora.Hours.ToString("00") & ":" & _currentEventToPlay.Hora.Minutes.ToString("00")
        End Try
        lblMensajeEvento.Text = $"¡EVENTO EN CURSO: {horaStringEventoCola}!"
        ' DarkBlue differs from the designer's MidnightBlue. That colour difference is what
        ' ActualizarEventosHoyUI and Timer1_Tick test to know the in-progress look is still
        ' showing.
        lblMensajeEvento.ForeColor = Color.DarkBlue

        ' Asegurarse de que el mensaje esté centrado para la visualización del aviso
        ' Esto sobrescribe la configuración 'MiddleLeft' del Designer solo en tiempo de ejecución
        lblMensajeEvento.Font = _originalMensajeEventoFont ' Restaurando el Tamaño y la Fuente
        ' Alinear el texto al centro horizontal y verticalmente
        lblMensajeEvento.TextAlign = ContentAlignment.MiddleCenter

        ' Mostrar el texto del aviso en el PanelAvisoCompleto
        txtMensajeCompleto.Text = _currentEventToPlay.Mensaje
        ' The full message panel covers today's list while the event plays; AvisoVisualTimer_Tick
        ' or StopAndCleanUpAllPlayback hides it again.
        pnlAvisoCompleto.Visible = True
        pnlAvisoCompleto.BringToFront() ' Asegurar que esté encima de otros controles
        Console.WriteLine("DEBUG: ProcessAudioQueue - UI de aviso visible.")

        ' --- Traer la ventana al frente si estaba minimizada ---
        If _wasMinimizedBeforeEvent Then
            ' A minimised window is restored first, so the announcement text is visible while it
            ' plays.
            Me.WindowState = FormWindowState.Normal
            Me.BringToFront()
            Me.Activate() ' Asegurar que el formulario principal gane el foco
            Console.WriteLine("DEBUG: ProcessAudioQueue - Ventana restaurada y al frente.")
        End If

        ' NAUDIO/SPEECH: Iniciar la reproducción del audio de aviso de Form1
        IniciarReproduccionEventoActual()

        Console.WriteLine("DEBUG: ProcessAudioQueue - Llamando a IniciarReproduccionEventoActual().")
        Console.WriteLine("DEBUG: ProcessAudioQueue - FIN.")

    End Sub

    ''' <summary>
    ''' Starts the current event's output. If a sound file can be found, it plays through NAudio and
    ''' the speech follows via _playbackSequenceTimer once the sound ends. Without a sound the event
    ''' goes straight to the timer. With neither sound nor text, the event is finished and the queue
    ''' moves on.
    ''' </summary>
    Private Sub IniciarReproduccionEventoActual()
        Console.WriteLine("DEBUG: IniciarReproduccionEventoActual - INICIO.")

        ' Defensive exit: it releases the queue and tries the next event.
        If _currentEventToPlay Is Nothing Then
            Console.WriteLine("DEBUG: IniciarReproduccionEventoActual - _currentEventToPlay es Nothing. Salida temprana.")
            _isProcessingQueue = False
            ProcessAudioQueue()
            Exit Sub
        End If

        ' This is a local copy only. A path rescued below is used for this playback but is not
        ' written back to the event.
        Dim rutaAudio As String = _currentEventToPlay.RutaSonido

        ' --- LÓGICA DE RESCATE 'No se encontró archivo de audio (MP3/WAV)':  ---
        ' Si el archivo no existe con la ruta original, intentamos buscarlo en la carpeta Audios de la instalación
        ' Esto es vital cuando se ha cargado una demo o se han movido archivos.

        If Not String.IsNullOrEmpty(rutaAudio) AndAlso Not File.Exists(rutaAudio) Then
            Console.WriteLine("DEBUG: Ruta original no encontrada. Intentando rescate en carpeta Audios...")

            ' 1. Extraer solo el nombre del archivo (ej: "MiAudio.mp3" de "C:\guardado\MiAudio.mp3")
            Dim nombreArchivo As String = Path.GetFileName(rutaAudio)

            ' 2. Construir la ruta local segura
            ' Apunta a: [Carpeta Ejecutable]\Audios\MiAudio.mp3
            Dim rutaSegura As String = Path.Combine(Application.StartupPath, CARPETA_AUDIOS, nombreArchivo)

            ' 3. Si existe en local, ACTUALIZAMOS la ruta y continuamos
            If File.Exists(rutaSegura) Then
                ' Example: a template path D:\Anuncios\cierre.mp3 that no longer exists is retried
                ' as <startup folder>\Audios\cierre.mp3. If that file is also missing, the event
                ' falls through to speech.
                rutaAudio = rutaSegura ' ¡La reescribimos para que se reproduzca abajo!
                Console.WriteLine("DEBUG: ¡Archivo encontrado en carpeta de instalación!: " & rutaAudio)
            End If

        End If
        ' ------------------------------------------------------------------------------------------------


        If Not String.IsNullOrEmpty(rutaAudio) AndAlso File.Exists(rutaAudio) Then
            Try
                ' A new device and reader are created for each event. PlaybackStopped is
                ' subscribed before Play, so the end of the sound is reported to
                ' WaveOutDevice_PlaybackStopped_Form1.
                _currentWaveOutDevice = New WaveOutEvent()
                _currentAudioFileReader = New AudioFileReader(rutaAudio)
                AddHandler _currentWaveOutDevice.PlaybackStopped, AddressOf WaveOutDevice_PlaybackStopped_Form1

                _currentWaveOutDevice.Init(_currentAudioFileReader)
                _currentWaveOutDevice.Play()
                Console.WriteLine($"DEBUG: IniciarReproduccionEventoActual - Iniciando NAudio con ruta: '{rutaAudio}'.")
            Catch ex As Exception

                Console.WriteLine($"ERROR: IniciarReproduccionEventoActual - Fallo en NAudio: {ex.Message}. Intentando con texto.")
                ' The device and a reader already opened are released, as at the end of a sound.
                If _currentWaveOutDevice IsNot Nothing Then _currentWaveOutDevice.Dispose()
                If _currentAudioFileReader IsNot Nothing Then _currentAudioFileReader.Dispose()
                _currentWaveOutDevice = Nothing
                _currentAudioFileReader = Nothing

                ' If the file cannot be opened or played, the event falls back to speech after the
                ' usual 500 ms delay.
                Me.Invoke(Sub()
                              _playbackSequenceTimer.Start()
                          End Sub)
            End Try
        Else
            ' Audio no encontrado, pasar directamente a TTS
            If Not String.IsNullOrEmpty(_currentEventToPlay.Mensaje) Then
                Console.WriteLine("DEBUG: IniciarReproduccionEventoActual - Audio no encontrado en ninguna ruta. Procediendo a texto.")
                Me.Invoke(Sub()
                              _playbackSequenceTimer.Start()
                          End Sub)
            Else
                ' Si no hay audio ni mensaje de texto, forzamos el avance de la cola
                Console.WriteLine("DEBUG: IniciarReproduccionEventoActual - Sin audio ni texto. Finalizando.")
                ' With neither sound nor text, the event counts as finished. The queue is released
                ' and the next event, if any, starts; the visual reset is scheduled only when
                ' nothing else started.
                _isProcessingQueue = False
                ProcessAudioQueue()
                If Not _isProcessingQueue Then
                    _avisoVisualTimer.Start()
                End If
            End If
        End If

        Console.WriteLine("DEBUG: IniciarReproduccionEventoActual - FIN.")
    End Sub

    ''' <summary>
    ''' Called by NAudio when the event sound ends or fails. The body runs through Invoke, so UI
    ''' state and timers are touched on the UI thread. The device and reader are disposed in both
    ''' cases. A clean end starts the 500 ms gap before the speech; an error skips the speech and
    ''' ends the event.
    ''' </summary>
    Private Sub WaveOutDevice_PlaybackStopped_Form1(sender As Object, e As StoppedEventArgs)
        Invoke(Sub()
                   Dim exception = e.Exception
                   If exception IsNot Nothing Then
                       Console.WriteLine($"Error durante la reproducción de audio de NAudio: {exception.Message}")
                   End If

                   ' Desvincular y limpiar NAudio aquí, antes de continuar
                   If _currentWaveOutDevice IsNot Nothing Then
                       ' The handler is unsubscribed before Dispose, so this device cannot call it
                       ' again.
                       RemoveHandler _currentWaveOutDevice.PlaybackStopped, AddressOf WaveOutDevice_PlaybackStopped_Form1
                       _currentWaveOutDevice.Dispose()
                       _currentWaveOutDevice = Nothing
                   End If
                   If _currentAudioFileReader IsNot Nothing Then
                       _currentAudioFileReader.Dispose()
                       _currentAudioFileReader = Nothing
                   End If

                   If exception Is Nothing Then
                       ' El audio terminó correctamente: continuar con la voz del evento
                       _playbackSequenceTimer.Start()
                   Else
                       ' Si NAudio falló, pasamos directamente a ProcessAudioQueue para manejar el siguiente evento.
                       _isProcessingQueue = False
                       ProcessAudioQueue()
                       If Not _isProcessingQueue Then
                           _avisoVisualTimer.Start()
                       End If
                   End If
               End Sub)
    End Sub

    ''' <summary>
    ''' Speaks the current event's message with the voice settings read from My.Settings at this
    ''' moment, so values saved in the voice window apply to the next event. Speech is asynchronous
    ''' and its completion arrives in SpeechSynthesizer_SpeakCompleted. If there is no text, or
    ''' synthesis cannot start, the event ends here instead.
    ''' </summary>
    Private Sub PlaybackSequenceTimer_Tick(sender As Object, e As EventArgs) Handles _playbackSequenceTimer.Tick
        ' The timer is stopped first, which makes it one-shot whichever branch follows.
        _playbackSequenceTimer.Stop()

        If _currentEventToPlay IsNot Nothing AndAlso Not String.IsNullOrEmpty(_currentEventToPlay.Mensaje) Then
            Try
                ' SpeechSynthesizer accepts a Rate from -10 to 10 and a Volume from 0 to 100. A
                ' stored value outside these ranges throws ArgumentOutOfRangeException, which the
                ' Catch turns into ending the event.
                Dim velocidadVoz As Integer = CType(My.Settings.VelocidadVozTTS, Integer)
                Dim volumenVoz As Integer = CType(My.Settings.VolumenVozTTS, Integer)
                Dim tonoVoz As Integer = My.Settings.TonoVozTTS

                ' Aplicar la configuración a la voz
                _speechSynthesizer.Rate = velocidadVoz
                _speechSynthesizer.Volume = volumenVoz

                ' Construir un String formateado SSML con el tono seleccionado
                Dim pitchValueSsml As String = $"{tonoVoz:+0;-0;0}st" ' Asume que el tono se ajusta en semitonos (st)

                ' Obtener el idioma actual de la voz seleccionada o sintetizador
                Dim cultureForSsml As String = "es-ES" ' Idioma por defecto si no se puede obtener
                ' xml:lang takes the culture of the selected voice, for example es-ES, so the SSML
                ' document's language matches the voice; es-ES is used when no culture is
                ' available. The pitch was built as semitones: a stored tone of 2 gives
                ' pitch='+2st', and -3 gives '-3st'.
                If _speechSynthesizer.Voice IsNot Nothing AndAlso _speechSynthesizer.Voice.Culture IsNot Nothing Then
                    cultureForSsml = _speechSynthesizer.Voice.Culture.Name
                End If

                ' Mensaje de voz TTS que leerá el Sinth
                Dim ssmlString As String = $"<speak version='1.0' xmlns='http://www.w3.org/2001/10/synthesis' xml:lang='{cultureForSsml}'>" &
                                   $"<prosody pitch='{pitchValueSsml}'>{SecurityElement.Escape(_currentEventToPlay.Mensaje)}</prosody>" &
                                   "</speak>"

                ' The message is XML-escaped before it goes inside the SSML, so text such as
                ' "Tallas S & M" is sent as "Tallas S &amp; M" without breaking the markup.
                ' SpeakSsmlAsync returns at once, and _isProcessingQueue stays True until
                ' SpeakCompleted.
                _speechSynthesizer.SpeakSsmlAsync(ssmlString)

            Catch ex As Exception
                Console.WriteLine($"Error al sintetizar voz para evento '{_currentEventToPlay.Mensaje}': {ex.Message}")
                ' Si hay error, no podemos confiar en SpeechSynthesizer_SpeakCompleted,
                ' entonces dispararemos la limpieza de estado y el ciclo.
                _isProcessingQueue = False ' Asegurar que el flag se libera
                ProcessAudioQueue() ' Intentar procesar el siguiente en la cola si existe
                If Not _isProcessingQueue Then ' Solo si no hay más en cola, iniciar el timer visual
                    _avisoVisualTimer.Start()
                End If
            End Try
        Else
            ' Si por alguna razón no hay mensaje de TTS (ej. solo sonido), limpiamos y seguimos
            _isProcessingQueue = False ' Asegurar que el flag se libera
            ProcessAudioQueue() ' Procesar el siguiente si existe
            If Not _isProcessingQueue Then ' Solo si no hay más en cola, iniciar el timer visual
                _avisoVisualTimer.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised when the scheduled-event speech finishes or is cancelled, and ends the current event.
    ''' The queue is released, the music is asked to return to its volume (after every event,
    ''' including one followed by another queued event), and the next queued event starts at once.
    ''' The 500 ms visual reset starts only when ProcessAudioQueue did not start another event, so
    ''' the panel stays up across a run of queued events.
    ''' </summary>
    Private Sub SpeechSynthesizer_SpeakCompleted(sender As Object, e As SpeakCompletedEventArgs) Handles _speechSynthesizer.SpeakCompleted
        Console.WriteLine("DEBUG: SpeechSynthesizer_SpeakCompleted - INICIO. Voz finalizada.")
        ' Limpieza de estado
        _isProcessingQueue = False

        ' Restaurar el volumen del reproductor de música de fondo si estaba en ducking
        If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then
            miReproductorMP3.AjustarVolumenParaAlerta(False) ' Desactivar ducking
            Console.WriteLine("DEBUG: SpeechSynthesizer_SpeakCompleted - Subida de volumen iniciada en Reproductor MP3.")
        Else
            Console.WriteLine("DEBUG: SpeechSynthesizer_SpeakCompleted - Reproductor MP3 no disponible para subir volumen (miReproductorMP3 es Nothing o está dispuesto).")
        End If

        ' Procesar el siguiente audio en la cola si hay alguno
        ProcessAudioQueue()
        Console.WriteLine("DEBUG: SpeechSynthesizer_SpeakCompleted - Llamando a ProcessAudioQueue().")

        ' Iniciar el temporizador visual si ya no quedan eventos en cola
        If Not _isProcessingQueue Then
            _avisoVisualTimer.Start()
            Console.WriteLine("DEBUG: SpeechSynthesizer_SpeakCompleted - _avisoVisualTimer iniciado (no hay más en cola).")
        End If

        Console.WriteLine("DEBUG: SpeechSynthesizer_SpeakCompleted - FIN.")
    End Sub

    ''' <summary>
    ''' Runs 500 ms after the last event of a run ends. It restores the label style, hides the
    ''' message panel, and minimises the window again if ProcessAudioQueue had restored it. The
    ''' label text is left for the next Timer1_Tick to replace. The music is asked back here too,
    ''' for events that ended without SpeakCompleted (no text, or a failed sound or speech).
    ''' </summary>
    Private Sub AvisoVisualTimer_Tick(sender As Object, e As EventArgs) Handles _avisoVisualTimer.Tick
        _avisoVisualTimer.Stop() ' Detener el timer de la UI al finalizar el aviso completo
        If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then miReproductorMP3.AjustarVolumenParaAlerta(False)

        ' Restaurar el estilo visual original del mensaje de evento en la UI principal
        RestaurarMensajeEventoUI()

        ' Ocultar el panel del aviso completo
        pnlAvisoCompleto.Visible = False

        ' si la ventana estaba minimizada antes del evento, restaurarla
        If _wasMinimizedBeforeEvent Then
            Me.WindowState = FormWindowState.Minimized
        End If

        ' Resetear el flag de "estaba minimizado" al final de la lógica de restauración visual
        _wasMinimizedBeforeEvent = False ' Resetear el flag después de restaurar

        ' La llamada a ProcessAudioQueue() ya se hace en SpeechSynthesizer_SpeakCompleted
        ' para continuar con el siguiente evento si hay más en la cola.
    End Sub

    ''' <summary>
    ''' Stops everything the scheduled-event path may have running and resets its state: the NAudio
    ''' device and reader, pending speech, both helper timers, the queue and the on-screen
    ''' announcement. It is called from Form1_FormClosing before any resource is released. It does
    ''' not touch the immediate-alert objects or the music player's volume.
    ''' </summary>
    Private Sub StopAndCleanUpAllPlayback()

        ' --- Detener y limpiar NAUDIO ---
        If _currentWaveOutDevice IsNot Nothing Then
            If _currentWaveOutDevice.PlaybackState <> PlaybackState.Stopped Then
                _currentWaveOutDevice.Stop()
            End If
            ' Si el handler aún estuviera activo, se remueve.
            Try
                ' RemoveHandler for a delegate that is not subscribed does nothing, so this runs
                ' the same whether or not the stopped handler has already removed it.
                RemoveHandler _currentWaveOutDevice.PlaybackStopped, AddressOf WaveOutDevice_PlaybackStopped_Form1
            Catch ex As Exception
                ' Capturar error si el handler ya fue removido (ej. si se removió en WaveOutDevice_PlaybackStopped)
            End Try
            _currentWaveOutDevice.Dispose()
            _currentWaveOutDevice = Nothing
        End If

        If _currentAudioFileReader IsNot Nothing Then
            _currentAudioFileReader.Dispose()
            _currentAudioFileReader = Nothing
        End If

        ' --- Detener y limpiar Sintetizador de VOZ ---
        If _speechSynthesizer IsNot Nothing Then
            ' Cancelling pending speech makes the synthesizer raise SpeakCompleted for the
            ' cancelled prompt.
            _speechSynthesizer.SpeakAsyncCancelAll()
        End If

        ' --- Detener Timers de Secuencia y Aviso Visual ---
        If _playbackSequenceTimer IsNot Nothing Then _playbackSequenceTimer.Stop()
        If _avisoVisualTimer IsNot Nothing Then _avisoVisualTimer.Stop()

        ' --- Limpiar la cola y flags de estado ---
        _audioQueue.Clear()
        ' The flag is cleared after the queue is emptied, so ProcessAudioQueue is ready for a
        ' later event with nothing pending.
        _isProcessingQueue = False
        _currentEventToPlay = Nothing

        ' --- Restaurar UI que pudo quedar en estado de aviso ---
        RestaurarMensajeEventoUI()
        pnlAvisoCompleto.Visible = False
        _wasMinimizedBeforeEvent = False
    End Sub

    ''' <summary>
    ''' Restores only colour and font; the centred TextAlign set by ProcessAudioQueue stays in
    ''' place.
    ''' </summary>
    Private Sub RestaurarMensajeEventoUI()
        ' Restaurar solo el color de fuente y el estilo de la letra, no el texto
        lblMensajeEvento.ForeColor = _originalMensajeEventoForeColor
        lblMensajeEvento.Font = _originalMensajeEventoFont ' Restaurar también la fuente original
    End Sub

    ''' <summary>
    ''' Configures the scheduled-event synthesizer from settings. It first selects the saved voice
    ''' by exact name; if that voice's culture differs from the saved culture, it picks any
    ''' installed voice of that culture. Without saved values, or after any selection error, the
    ''' system's default choice is used. Rate and volume are applied last, and
    ''' PlaybackSequenceTimer_Tick sets them again before each event.
    ''' </summary>
    Private Sub AplicarConfiguracionVozTTS()

        ' Aplica la configuración de voz desde My.Settings
        Dim nombreVozGuardada As String = My.Settings.VozTTSSeleccionada
        Dim culturaVozGuardada As String = My.Settings.VozTTSCulturaSeleccionada
        Dim velocidadVoz As Integer = CType(My.Settings.VelocidadVozTTS, Integer)
        Dim volumenVoz As Integer = CType(My.Settings.VolumenVozTTS, Integer)


        If _speechSynthesizer IsNot Nothing Then
            ' Intenta seleccionar la voz guardada. Si falla o no se encuentra, usa la cultura.
            ' Si tampoco se encuentra, usa el default del sistema o de .NET.
            Try
                If Not String.IsNullOrEmpty(nombreVozGuardada) AndAlso Not String.IsNullOrEmpty(culturaVozGuardada) Then
                    ' CultureInfo throws for an unknown culture name. That exception, like
                    ' SelectVoice failing for a voice that is not installed, lands in the outer
                    ' Catch and falls back to the default voice.
                    Dim preferredCulture As New Globalization.CultureInfo(culturaVozGuardada)

                    ' Intentar seleccionar por nombre exacto
                    _speechSynthesizer.SelectVoice(nombreVozGuardada)

                    ' Verificar si la cultura de la voz seleccionada coincide, si no, intentar buscar por cultura
                    If Not _speechSynthesizer.Voice.Culture.Name.Equals(preferredCulture.Name, StringComparison.OrdinalIgnoreCase) Then
                        ' Example: the saved name selects an installed en-US voice while the saved
                        ' culture is es-ES, so the hint selection picks an installed es-ES voice
                        ' instead.
                        _speechSynthesizer.SelectVoiceByHints(VoiceGender.NotSet, VoiceAge.NotSet, 0, preferredCulture)
                    End If
                Else
                    ' Si no hay configuración guardada, dejamos que el sistema elija una por defecto
                    _speechSynthesizer.SelectVoiceByHints(VoiceGender.NotSet, VoiceAge.NotSet, 0)
                End If
            Catch ex As Exception
                ' Si hay un error al seleccionar la voz (ej. voz no instalada, cultura inválida)
                ' Intentamos seleccionar una voz por defecto en lugar de fallar
                Try
                    ' If even the default selection fails, the synthesizer keeps whatever voice it
                    ' already had.
                    _speechSynthesizer.SelectVoiceByHints(VoiceGender.NotSet, VoiceAge.NotSet, 0)
                Catch innerEx As Exception
                ' No hacer nada si incluso la selección por defecto falla.
                End Try
            End Try

            ' Verificar si la voz se seleccionó correctamente para asignar el Rate y Volume
            If _speechSynthesizer.Voice IsNot Nothing Then
                _speechSynthesizer.Rate = velocidadVoz
                _speechSynthesizer.Volume = volumenVoz
            End If
        End If

    End Sub


#End Region

#Region "Lógica de Configuración de Empresa (Personalización de Logotipo)"

    ''' <summary>
    ''' The logo path in settings is captured before the company window opens, because that window
    ''' may change the setting while it is open. frmEmpresa_FormClosed uses this copy either to
    ''' delete the replaced logo or to restore it on cancel. A click while the window is already
    ''' open captures the path again.
    ''' </summary>
    Private Sub EmpresaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmpresaToolStripMenuItem.Click
        ' Guardamos el logo actual antes de abrir la ventana de configuración por si se cancela.
        _tempOriginalLogoPath = My.Settings.RutaLogotipoPersonalizado

        If frmEmpresa IsNot Nothing AndAlso Not frmEmpresa.IsDisposed Then
            ' Si el formulario ya está abierto, traerlo al frente
            frmEmpresa.BringToFront()
        Else
            ' Si no está abierta o fue dispuesta, crear una nueva instancia
            frmEmpresa = New FormConfiguracionEmpresa(_isProgramActivated)
            frmEmpresa.StartPosition = FormStartPosition.Manual
            frmEmpresa.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            ' All logo and name updates happen on close, so changes made in the window appear in
            ' the main form only after it closes.
            AddHandler frmEmpresa.FormClosed, AddressOf frmEmpresa_FormClosed
            frmEmpresa.Show()
        End If
    End Sub

    Private Sub frmEmpresa_FormClosed(sender As Object, e As FormClosedEventArgs)

        Dim frm As FormConfiguracionEmpresa = DirectCast(sender, FormConfiguracionEmpresa)

        ' OK: act on LogoChangeAction. Cancel: put back the captured path. Any other DialogResult
        ' leaves settings and display as they are.
        If frm.DialogResult = DialogResult.OK Then
            ' La ventana se cerró con éxito y los cambios fueron aplicados por el propio form
            ' Se actualiza el logotipo principal y el nombre en Form1
            Select Case frm.LogoChangeAction
                ' GestionarLogoGuardado saves the new bitmap, deletes the previous file, and takes
                ' ownership of the bitmap by disposing it.
                Case LogoAction.NewCustomLogoSelected
                    ' Caso 1: Se seleccionó un NUEVO logo. Se recibe el bitmap desde el formhijo.
                    GestionarLogoGuardado(frm.SelectedFinalLogo, _tempOriginalLogoPath)

                ' The previous custom file is deleted only if it lies in the logos folder. The
                ' empty setting then makes CargarLogoPrincipalEnPanel fall back to the built-in
                ' logo.
                Case LogoAction.DefaultLogoRestored
                    ' Caso 2: Se restauró el logo por defecto. Borra el archivo y restablece la configuración.
                    EliminarArchivoLogo(_tempOriginalLogoPath)
                    My.Settings.RutaLogotipoPersonalizado = String.Empty
                    My.Settings.Save()

                Case LogoAction.NoChange
                    ' Caso 3: No hubo cambios en el logotipo.
                    ' No hay nada que hacer.
            End Select

            ' Aplica el nombre de empresa y recarga el logo en el Form1 para mostrar el resultado
            CargarLogoPrincipalEnPanel()
            CargarNombreEmpresaPrincipal()

            ' Llama a la función para actualizar el título de todas las ventanas abiertas
            ActualizarTitulosVentanas()

        ElseIf frm.DialogResult = DialogResult.Cancel Then
            ' Si se canceló, restauramos el logo al que estaba antes de abrir la ventana
            My.Settings.RutaLogotipoPersonalizado = _tempOriginalLogoPath
            My.Settings.Save()
            ' The panel and name are reloaded from settings, so the display matches the restored
            ' path.
            CargarLogoPrincipalEnPanel()
            CargarNombreEmpresaPrincipal()

            ' Llama a la función para actualizar el título de todas las ventanas abiertas
            ActualizarTitulosVentanas()

        End If
        ' En otros casos de DialogResult, no hacemos nada.

    End Sub

    ' Recibir imagen del formhijo
    Private Sub GestionarLogoGuardado(newLogoBitmapReceived As Image, oldLogoPathToDelete As String)
        ' Lógica para guardar un nuevo logotipo permanentemente: Libera, guarda, actualiza y elimina el anterior.

        ' Libera la imagen actual del panel para poder reemplazarla
        LiberarLogoPrincipal()

        ' Guarda el nuevo logo seleccionado por el usuario
        If newLogoBitmapReceived IsNot Nothing Then
            Try
                ' Guardamos el archivo con un nuevo nombre único en la carpeta de logos
                Dim uniqueFileName As String = "custom_logo_" & Guid.NewGuid().ToString() & ".png" ' Siempre PNG para consistencia con la compresión
                ' Each save gets a new GUID-based name, custom_logo_<guid>.png, so the new file
                ' never overwrites the one being replaced, and the old one can be deleted
                ' afterwards.
                Dim newFilePath As String = Path.Combine(RUTA_CARPETA_LOGOTIPOS, uniqueFileName)

                ' Guardamos la imagen en la nueva ruta
                newLogoBitmapReceived.Save(newFilePath, System.Drawing.Imaging.ImageFormat.Png) ' Siempre guarda como PNG

                ' Eliminamos el logo antiguo ahora que el nuevo está guardado y listo
                EliminarArchivoLogo(oldLogoPathToDelete)

                ' Actualiza la configuración con la nueva ruta
                My.Settings.RutaLogotipoPersonalizado = newFilePath
                ' The setting switches to the new file only after the save and the deletion have
                ' run. If Save throws, the Catch clears the setting instead and the built-in logo
                ' is shown.
                My.Settings.Save()
            Catch ex As Exception
                MessageBox.Show("Error al guardar el logotipo personalizado en disco: " & ex.Message, "Error de Guardado de Logo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                My.Settings.RutaLogotipoPersonalizado = String.Empty
                My.Settings.Save()
            Finally
                ' Aquí liberamos el bitmap personalizado recibido, ya que ha sido guardado en disco
                If newLogoBitmapReceived IsNot Nothing Then newLogoBitmapReceived.Dispose()
            End Try
        Else ' Si newLogoBitmapReceived es Nothing, el logo ha sido restaurado a por defecto
            ' No necesitamos guardar nada, solo asegurarnos de que la configuración apunte al logo por defecto.
            My.Settings.RutaLogotipoPersonalizado = String.Empty
            My.Settings.Save()
        End If
    End Sub

    ' Eliminar el archivo del logo anterior.
    Private Sub EliminarArchivoLogo(filePath As String)

        ' Nothing happens for an empty path or a file that does not exist, so callers can pass the
        ' captured path even when no custom logo was set.
        If Not String.IsNullOrEmpty(filePath) AndAlso File.Exists(filePath) Then
            Try
                ' SEGURIDAD: Solo borramos si la ruta está DENTRO de la carpeta "Logotipos"
                ' Esto evita que, por un error, la app intente borrar archivos del sistema o de otros programas.
                If filePath.StartsWith(RUTA_CARPETA_LOGOTIPOS, StringComparison.OrdinalIgnoreCase) Then
                    ' The prefix test compares text only, ignoring case, against the logos folder
                    ' path; a file elsewhere is silently kept. A locked file raises an exception
                    ' and the user sees a warning, but the caller carries on.
                    File.Delete(filePath)
                End If
            Catch ex As Exception
                ' Es importante no detener el proceso si el archivo no se puede borrar (ej. si está bloqueado),
                ' pero es bueno informar al usuario.
                MessageBox.Show($"Advertencia: No se pudo eliminar el archivo de logo anterior: {Path.GetFileName(filePath)}. Puede que esté en uso. {ex.Message}", "Error de Eliminación", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End If
    End Sub

    ' Liberación de recursos (para el Logo de Imagen que lo llama)
    Private Sub LiberarLogoPrincipal()

        ' Disposing releases the GDI+ bitmap at once instead of waiting for finalisation. The
        ' property is then set to Nothing so the panel never paints a disposed image.
        If Panel1.BackgroundImage IsNot Nothing Then
            Panel1.BackgroundImage.Dispose()
            Panel1.BackgroundImage = Nothing
        End If
    End Sub

    ' Carga el logo principal, sea personalizado o por defecto
    Private Sub CargarLogoPrincipalEnPanel()
        ' Shows the custom logo when the setting points to an existing file, and the built-in
        ' resource otherwise. Any load failure falls back to the resource; if that also fails, the
        ' panel is left without an image.
        Dim rutaLogoActual As String = My.Settings.RutaLogotipoPersonalizado
        LiberarLogoPrincipal() ' Liberar cualquier recurso de imagen antes de asignar una nueva

        Try
            If Not String.IsNullOrEmpty(rutaLogoActual) AndAlso System.IO.File.Exists(rutaLogoActual) Then
                ' Si hay un logo personalizado y el archivo existe, cargarlo (ya comprimido)
                Using ms As New MemoryStream(File.ReadAllBytes(rutaLogoActual)), original As Image = Image.FromStream(ms)
                    ' The file is read fully into memory and copied into a new Bitmap, so neither
                    ' the file nor the stream stays in use. GDI+ needs the source stream to stay
                    ' open for an image made by Image.FromStream, and a file held open could not
                    ' be deleted later by EliminarArchivoLogo.
                    Panel1.BackgroundImage = New Bitmap(original)
                End Using
            Else
                ' Si no hay logo personalizado o el archivo no existe, cargar el logo por defecto (AvisosPro.png)
                ' El archivo AvisosPro.png está configurado en Resources.resx
                ' como el recurso "AvisosPro", de tipo Bitmap.
                Panel1.BackgroundImage = My.Resources.AvisosPro ' Cargar el logo por defecto
            End If

            ' Siempre ajusta el layout después de asignar cualquier imagen,
            ' sea personalizada o por defecto.
            Panel1.BackgroundImageLayout = ImageLayout.Stretch

        Catch ex As Exception
            MessageBox.Show("Error al cargar el logotipo principal en el panel: " & ex.Message & Environment.NewLine & "Se intentará cargar el logo por defecto.",
                            "Error de Carga de Logo", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Como último recurso, dejar el logotipo por defecto
            Try
                ' Cargar el logo por defecto
                Panel1.BackgroundImage = My.Resources.AvisosPro
                Panel1.BackgroundImageLayout = ImageLayout.Stretch ' Asegurarse de que el layout sea correcto
            Catch innerEx As Exception
                ' No se pudo cargar el logo personalizado ni el por defecto. Solo limpiar.
                MessageBox.Show("Error fatal: No se pudo cargar el logotipo principal ni el por defecto: " & innerEx.Message, "Error de Logo Crítico", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Panel1.BackgroundImage = Nothing ' O establecer un color de fondo neutro si no está disponible
            End Try
        End Try

    End Sub

    Private Sub CargarNombreEmpresaPrincipal()

        Dim nombreEmpresaConfigurado As String = My.Settings.NombreEmpresa
        ' Names made only of whitespace count as empty, and the default name is shown instead.
        If String.IsNullOrWhiteSpace(nombreEmpresaConfigurado) Then
            nombreEmpresaConfigurado = "AvisosPro" ' Fallback si el nombre está vacío
        End If
        If lblNombreEmpresaPrincipal IsNot Nothing Then
            lblNombreEmpresaPrincipal.Text = nombreEmpresaConfigurado
        End If

    End Sub

    ' Actualiza el título de todas las ventanas abiertas con el nombre de la empresa.
    Private Sub ActualizarTitulosVentanas()
        ' Obtiene el nombre actual de la empresa desde la configuración
        Dim nombreEmpresaConfigurado As String = My.Settings.NombreEmpresa
        ' The configured company name prefixes the titles of other windows, while the main
        ' window's title is fixed text. Forms are matched by their Name property, so a form whose
        ' Name differs from the cases listed keeps its title.
        If String.IsNullOrWhiteSpace(nombreEmpresaConfigurado) Then
            nombreEmpresaConfigurado = "AvisosPro" ' Fallback si el nombre está vacío
        End If

        ' Actualiza el título del Form1 principal (siempre fijo)
        Me.Text = "AvisosPro DALSARA"

        ' Itera sobre todos los formularios que están actualmente abiertos para actualizarlos
        For Each openForm As Form In Application.OpenForms

            ' Para Form1, se ignora ya que se actualizó arriba
            If openForm.Name = Me.Name Then
                Continue For
            End If

            ' Case para cada tipo de formulario que se va a actualizar
            Select Case openForm.Name
                Case "FormularioAvisoInmediato"
                    openForm.Text = $"{nombreEmpresaConfigurado} - Aviso Inmediato"
                Case "FormularioPlantillas"
                    openForm.Text = $"{nombreEmpresaConfigurado} - Plantillas"
                Case "FormConfiguracionEmpresa"
                    openForm.Text = $"{nombreEmpresaConfigurado} - Configuración de Empresa"
                Case "FormConfiguracionVoz"
                    openForm.Text = $"{nombreEmpresaConfigurado} - Configuración de Voz"
                Case "FormAcercaDe"
                    ' NOTA: El título de FormAcercaDe no lleva el prefijo de la empresa
                    ' porque está diseñado para mostrar el nombre general del programa
                    ' y sus créditos, sin personalización de empresa.
                    ' Se deja su Text original del Designer.
                Case "FormReproductorMP3"
                    openForm.Text = $"{nombreEmpresaConfigurado} - Reproductor MP3"
                ' Si hay otros formularios que deben actualizar su título, se pueden añadir aquí.
                Case Else
                    ' Para cualquier formulario no incluido en la lista de actualización,
                    ' se deja su Text original del Designer.
            End Select

        Next ' Fin del ciclo que itera sobre los formularios abiertos

    End Sub

#End Region

#Region "Lógica de Gestión de Audios"

    ''' <summary>
    ''' Unlike the other menu windows, no reference is kept, so each click opens another independent
    ''' audio management window.
    ''' </summary>
    Private Sub AudiosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AudiosToolStripMenuItem.Click
        ' Abre el formulario FormGestionAudios (no modal).
        Dim frm As New FormGestionAudios(_isProgramActivated) With {
            .StartPosition = FormStartPosition.Manual,
            .Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
        }
        frm.Show()

    End Sub

#End Region

#Region "Lógica de Gestión de Voces (Sistema TTS)"

    ''' <summary>
    ''' Only one voice window is open at a time. When it closes, AplicarConfiguracionVozTTS reloads
    ''' the settings into the scheduled-event synthesizer; immediate alerts are unaffected, because
    ''' they pass their own voice values.
    ''' </summary>
    Private Sub GestionDeVocesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestionDeVocesToolStripMenuItem.Click
        If frmConfigVoz IsNot Nothing AndAlso Not frmConfigVoz.IsDisposed Then
            frmConfigVoz.BringToFront()
        Else
            frmConfigVoz = New FormConfiguracionVoz()
            frmConfigVoz.StartPosition = FormStartPosition.Manual
            frmConfigVoz.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            AddHandler frmConfigVoz.FormClosed, AddressOf frmConfigVoz_FormClosed
            frmConfigVoz.Show()
        End If
    End Sub

    Private Sub frmConfigVoz_FormClosed(sender As Object, e As FormClosedEventArgs)
        AplicarConfiguracionVozTTS()
    End Sub

#End Region

#Region "Lógica de Ayuda y Créditos"

    ''' <summary>
    ''' A single About window is reused while it is open; ActualizarTitulosVentanas leaves its title
    ''' unchanged.
    ''' </summary>
    Private Sub MenuItemAcercaDe_Click(sender As Object, e As EventArgs) Handles MenuItemAcercaDe.Click
        ' Crea la instancia del formulario de "Acerca de" y lo muestra.
        ' Verificación de si el formulario ya está abierto y si no está dispuesto
        If frmAcercaDe IsNot Nothing AndAlso Not frmAcercaDe.IsDisposed Then
            frmAcercaDe.BringToFront()
        Else
            frmAcercaDe = New FormAcercaDe()
            frmAcercaDe.StartPosition = FormStartPosition.Manual
            frmAcercaDe.Location = New Point(Me.Location.X + 20, Me.Location.Y + 150)
            frmAcercaDe.Show()
        End If
    End Sub

#End Region

#Region "Cerrar la Aplicación"

    ' Maneja el cierre de la aplicación
    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Asegura que el proceso se libera LO PRIMERO, antes de liberar otros recursos.
        StopAndCleanUpAllPlayback()

        ' --- Liberar el formulario FormularioAvisoInmediato si está abierto ---
        If _currentImmediateAlertForm IsNot Nothing AndAlso Not _currentImmediateAlertForm.IsDisposed Then
            _currentImmediateAlertForm.Dispose()
            _currentImmediateAlertForm = Nothing ' Opcional, pero buena práctica
        End If

        ' The immediate alert's sound and speech stop here too, so no callback reaches this form.
        StopCurrentImmediateAlertPlayback()
        If _miSpeechSynthesizerAlerta IsNot Nothing Then _miSpeechSynthesizerAlerta.Dispose()

        ' Liberar recursos ACTUALES
        If _speechSynthesizer IsNot Nothing Then
            ' StopAndCleanUpAllPlayback has already cancelled its pending speech.
            _speechSynthesizer.Dispose()
            _speechSynthesizer = Nothing
        End If
        If _playbackSequenceTimer IsNot Nothing Then
            _playbackSequenceTimer.Stop()
            ' The helper timers are stopped and disposed after the playback cleanup, which may
            ' already have stopped them; stopping a stopped timer has no effect.
            _playbackSequenceTimer.Dispose()
            _playbackSequenceTimer = Nothing
        End If
        If _avisoVisualTimer IsNot Nothing Then
            _avisoVisualTimer.Stop()
            _avisoVisualTimer.Dispose()
            _avisoVisualTimer = Nothing
        End If

        ' Asegura que si el timer principal del aviso está activo, se detenga
        If Timer1 IsNot Nothing Then
            ' Stopping Timer1 before the music player closes means no later tick can enqueue an
            ' event or touch a control while the form is shutting down.
            Timer1.Stop()
            Timer1.Dispose()
            Timer1 = Nothing ' Opcional, pero buena práctica para liberar la referencia
        End If

        ' Asegura que si el reproductor MP3 está abierto, se cierre
        If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then
            miReproductorMP3.Close()
            miReproductorMP3 = Nothing
        End If

        ' Liberar el logotipo principal antes de salir
        LiberarLogoPrincipal()

    End Sub

    ''' <summary>
    ''' Prevents moving the main window. A left-button press on the title bar and the system menu's
    ''' Move command are swallowed before default handling. Windows uses the low four bits of the
    ''' WM_SYSCOMMAND wParam internally, so they are masked off; &amp;HF012, for example, also
    ''' counts as SC_MOVE. All other messages go to MyBase.WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Desactiva el movimiento de la ventana interceptando el mensaje de click en la barra de título.
        If m.Msg = WM_NCLBUTTONDOWN AndAlso m.WParam.ToInt32() = HTCAPTION Then
            Return ' Retorna sin procesar el mensaje, bloqueando el movimiento
        End If

        ' También bloquea el comando de movimiento del sistema que se activa con la tecla Alt.
        If m.Msg = WM_SYSCOMMAND AndAlso ((m.WParam.ToInt32() And &HFFF0) = SC_MOVE) Then
            Return ' Retorna sin procesar el mensaje de movimiento
        End If
        ' Procesa el resto de los mensajes de forma normal
        MyBase.WndProc(m)
    End Sub

#End Region

#Region "Lógica del Reproductor MP3"

    ''' <summary>
    ''' Creates the music player on first use or after it was closed; otherwise restores it and
    ''' brings it forward. It receives the activation flag, and its MusicFadeOutCompleted event
    ''' drives both scheduled events and immediate alerts after a fade. It is placed 16 px right and
    ''' 114 px down, an offset that differs from the other child windows.
    ''' </summary>
    Private Sub ReproductorMP3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReproductorMP3ToolStripMenuItem.Click
        If miReproductorMP3 Is Nothing OrElse miReproductorMP3.IsDisposed Then
            miReproductorMP3 = New FormReproductorMP3(_isProgramActivated)
            AddHandler miReproductorMP3.MusicFadeOutCompleted, AddressOf OnReproductorMusicFadeOutCompleted
            miReproductorMP3.Location = New Point(Me.Location.X + 16, Me.Location.Y + 114)
            miReproductorMP3.Show()
        Else
            If miReproductorMP3.WindowState = FormWindowState.Minimized Then
                miReproductorMP3.WindowState = FormWindowState.Normal
            End If
            miReproductorMP3.BringToFront()
        End If
    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Lógica para minimizar el reproductor MP3 si el Form1 se minimiza
        If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then
            ' Only minimising is mirrored; restoring the main window does not restore the player.
            If Me.WindowState = FormWindowState.Minimized Then
                miReproductorMP3.WindowState = FormWindowState.Minimized
            End If
        End If
    End Sub

#End Region

#Region "Lógica del Ducking (Atenuación de Música de Fondo)"

    ''' <summary>
    ''' Se dispara cuando el reproductor de música ha terminado de atenuar el volumen.
    ''' Determina si la ducking fue por un evento programado o por un aviso inmediato.
    ''' </summary>
    Private Sub OnReproductorMusicFadeOutCompleted() Handles miReproductorMP3.MusicFadeOutCompleted
        ' Es crucial asegurar que este método se ejecute en el hilo de la UI
        If Me.InvokeRequired Then
            ' Re-enters itself on the UI thread through Invoke, so the flags and NAudio objects
            ' below are touched from one thread only; the off-thread call then returns.
            Me.Invoke(Sub()
                          OnReproductorMusicFadeOutCompleted() ' Llamada recursiva en el hilo de la UI
                      End Sub)
            Exit Sub
        End If

        Console.WriteLine("DEBUG: OnReproductorMusicFadeOutCompleted - INICIO. Analizando banderas.")

        Console.WriteLine($"DEBUG: OnReproductorMusicFadeOutCompleted - _isScheduledEventPendingDuck = {_isScheduledEventPendingDuck}, _isImmediateAlertPendingDuck = {_isImmediateAlertPendingDuck}.")

        ' Determinar quién solicitó el ducking usando las banderas de estado
        If _isScheduledEventPendingDuck Then
            ' Lógica para un EVENTO PROGRAMADO
            _isScheduledEventPendingDuck = False ' Resetear la bandera
            ' The scheduled-event flag is checked first. If a scheduled event and an immediate
            ' alert both wait for the same fade, the scheduled event continues now and the
            ' immediate alert stays pending until another fade completes.
            Console.WriteLine("DEBUG: OnReproductorMusicFadeOutCompleted - Es evento programado. Llamando a ProcessAudioQueue().")

            ProcessAudioQueue() ' Continuar la secuencia del evento programado

        ElseIf _isImmediateAlertPendingDuck Then
            ' Lógica para aviso inmediato
            _isImmediateAlertPendingDuck = False ' Resetear la bandera

            ' Same start sequence as the no-fade path in ReproducirAvisoInmediatoDesdeFormulario:
            ' the sound first, then the text through AlertAudioPlaybackStopped. Without a sound
            ' file, only the text is spoken.
            Console.WriteLine("DEBUG: OnReproductorMusicFadeOutCompleted - Ducking por aviso inmediato terminado. Iniciando reproducción del aviso.")

            ' Iniciar la reproducción del audio/TTS del aviso inmediato.
            If File.Exists(_currentAlertSoundPath) Then
                ' The stored path is used here because the method argument is gone. File.Exists
                ' returns False for an empty path, which sends the alert straight to speech.
                ' A file that can't be read ends the alert, as it does when no fade is needed.
                Try
                    _alertWaveOutDevice = New WaveOutEvent()
                    _alertAudioFileReader = New AudioFileReader(_currentAlertSoundPath)
                    AddHandler _alertWaveOutDevice.PlaybackStopped, AddressOf AlertAudioPlaybackStopped

                    _alertWaveOutDevice.Init(_alertAudioFileReader)
                    _alertWaveOutDevice.Play()
                    Console.WriteLine("DEBUG: Audio de aviso inmediato iniciado (tras ducking).")
                Catch ex As Exception
                    Console.WriteLine($"ERROR: Error al iniciar la reproducción de aviso inmediato tras el ducking: {ex.Message}")
                    FinalizarAvisoInmediato()
                End Try
            Else
                Console.WriteLine($"ERROR: Archivo de audio no encontrado para aviso inmediato: {_currentAlertSoundPath}. Procediendo solo con TTS (tras ducking).")
                ReproducirAlertTextoInmediato()
            End If
        Else
            ' A fade completion with neither flag set needs no action here.
            Console.WriteLine("DEBUG: OnReproductorMusicFadeOutCompleted - Ninguna bandera activa para ducking por AvisoPro (ignorando).")
        End If

        Console.WriteLine("DEBUG: OnReproductorMusicFadeOutCompleted - FIN.")
    End Sub


#End Region

#Region "Lógica de Aviso Inmediato (Reproducción)"

    ''' <summary>
    ''' Entry point for the immediate-alert form. It moves to the UI thread, drops the request if an
    ''' alert is already playing, stores the text and voice values, stops anything left from the
    ''' previous alert, and asks the music player to fade. It then plays the sound, followed by the
    ''' text. The sequence ends in FinalizarAvisoInmediato, which clears the busy flag, restores the
    ''' music and closes the form.
    ''' </summary>
    Public Sub ReproducirAvisoInmediatoDesdeFormulario(audioFilePath As String, spokenText As String, voiceRate As Integer, voiceVolume As Integer, voiceTone As Integer, voiceName As String)

        If Me.InvokeRequired Then
            Me.Invoke(Sub()
                          ReproducirAvisoInmediatoDesdeFormulario(audioFilePath, spokenText, voiceRate, voiceVolume, voiceTone, voiceName)
                      End Sub)
            Exit Sub
        End If

        If _isAvisoInmediatoReproduciendo Then
            Console.WriteLine("DEBUG: Aviso inmediato ya en reproducción. Ignorando nueva solicitud.")
            Exit Sub
        End If

        ' Marca el inicio de la reproducción del aviso inmediato
        _isAvisoInmediatoReproduciendo = True

        ' --- Asignación de la ruta del audio ---
        _currentAlertSoundPath = audioFilePath

        ' These are kept in fields because the text may be spoken only after a fade or after the
        ' sound ends, from other methods.
        _currentAlertSpokenText = spokenText
        _currentAlertVoiceRate = voiceRate
        _currentAlertVoiceVolume = voiceVolume
        _currentAlertVoiceTone = voiceTone
        _currentAlertVoiceName = voiceName

        Console.WriteLine($"DEBUG: Iniciando reproducción de aviso inmediato - Audio: '{audioFilePath}', Texto: '{spokenText}'")

        Try
            ' Releases any device, reader or speech handler left from a previous alert before new
            ' ones are stored in the same fields.
            StopCurrentImmediateAlertPlayback()

            If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then
                ' El aviso inmediato intenta aplicar el ducking. Si comienza, se pausa la reproducción
                ' hasta que OnReproductorMusicFadeOutCompleted se dispare
                _isImmediateAlertPendingDuck = True

                Console.WriteLine("DEBUG: ReproducirAvisoInmediatoDesdeFormulario - Reproductor MP3 encontrado. Intentando AjustarVolumenParaAlerta(True).")
                ' True means a fade has begun, so nothing plays yet;
                ' OnReproductorMusicFadeOutCompleted starts the alert when the fade ends.
                If Not miReproductorMP3.AjustarVolumenParaAlerta(True) Then
                    ' Si el reproductor MP3 no necesita iniciar un DUCKING (porque ya está en DUCKING o no hay música sonando),
                    ' reproducimos el aviso inmediato directamente.
                    _isImmediateAlertPendingDuck = False ' Resetear la bandera si no le aplica el efecto Ducking

                    Console.WriteLine("DEBUG: ReproducirAvisoInmediatoDesdeFormulario - Reproductor MP3 no necesita ducking. Procediendo a reproducir aviso.")
                    ' File.Exists is False for an empty or Nothing path, so an alert with text
                    ' only goes straight to ReproducirAlertTextoInmediato.
                    If File.Exists(audioFilePath) Then
                        _alertWaveOutDevice = New WaveOutEvent()
                        _alertAudioFileReader = New AudioFileReader(audioFilePath)
                        AddHandler _alertWaveOutDevice.PlaybackStopped, AddressOf AlertAudioPlaybackStopped

                        _alertWaveOutDevice.Init(_alertAudioFileReader)
                        _alertWaveOutDevice.Play()
                        Console.WriteLine("DEBUG: Audio de aviso inmediato iniciado (sin ducking previo).")
                    Else
                        Console.WriteLine($"ERROR: Archivo de audio no encontrado para aviso inmediato: {audioFilePath}. Procediendo solo con TTS (sin ducking previo).")
                        ReproducirAlertTextoInmediato()
                    End If
                Else
                    ' Si AjustarVolumenParaAlerta(True) devolvió True, el ducking está en proceso
                    ' OnReproductorMusicFadeOutCompleted será llamado cuando termine
                    Console.WriteLine("DEBUG: ReproducirAvisoInmediatoDesdeFormulario - Ducking iniciado en Reproductor MP3. Esperando OnReproductorMusicFadeOutCompleted.")
                End If
            Else
                ' Reproductor MP3 no disponible, reproducimos el aviso inmediato directamente
                Console.WriteLine("DEBUG: ReproducirAvisoInmediatoDesdeFormulario - Reproductor MP3 no disponible. Reproduciendo aviso directamente (sin fader).")
                If File.Exists(audioFilePath) Then
                    _alertWaveOutDevice = New WaveOutEvent()
                    _alertAudioFileReader = New AudioFileReader(audioFilePath)
                    AddHandler _alertWaveOutDevice.PlaybackStopped, AddressOf AlertAudioPlaybackStopped

                    _alertWaveOutDevice.Init(_alertAudioFileReader)
                    _alertWaveOutDevice.Play()
                    Console.WriteLine("DEBUG: Audio de aviso inmediato iniciado (sin Reproductor MP3).")
                Else
                    Console.WriteLine($"ERROR: Archivo de audio no encontrado para aviso inmediato: {audioFilePath}. Procediendo solo con TTS (sin Reproductor MP3).")
                    ReproducirAlertTextoInmediato()
                End If
            End If
        Catch ex As Exception
            Console.WriteLine($"ERROR: Error general al iniciar la reproducción de aviso inmediato o el ducking: {ex.Message}")
            ' A failure to start clears both flags, and FinalizarAvisoInmediato then restores the
            ' music and closes the alert form, so one failed alert does not block the next.
            _isAvisoInmediatoReproduciendo = False
            _isImmediateAlertPendingDuck = False
            FinalizarAvisoInmediato()
        End Try
    End Sub

    ''' <summary>
    ''' End of the alert sound, whether it finished or failed. It runs on the UI thread, disposes
    ''' the reader and device, and always continues with the text, so an alert whose sound fails is
    ''' still spoken.
    ''' </summary>
    Private Sub AlertAudioPlaybackStopped(sender As Object, e As StoppedEventArgs)
        ' Es crucial asegurar que este método se ejecute en el hilo de la UI
        If Me.InvokeRequired Then
            Me.Invoke(Sub()
                          AlertAudioPlaybackStopped(sender, e)
                      End Sub)
            Exit Sub
        End If

        Console.WriteLine("DEBUG: Audio de aviso inmediato finalizado.")

        ' Desechar recursos de NAudio para el aviso inmediato
        If _alertAudioFileReader IsNot Nothing Then
            _alertAudioFileReader.Dispose()
            _alertAudioFileReader = Nothing
        End If
        If _alertWaveOutDevice IsNot Nothing Then
            ' Desvincular el evento antes de disposing para evitar posibles llamadas tardías
            RemoveHandler _alertWaveOutDevice.PlaybackStopped, AddressOf AlertAudioPlaybackStopped
            _alertWaveOutDevice.Dispose()
            _alertWaveOutDevice = Nothing
        End If

        ' Manejar si hubo una excepción durante NAudio
        If e.Exception IsNot Nothing Then
            Console.WriteLine($"ERROR: Error durante la reproducción de audio del aviso inmediato: {e.Exception.Message}")
            ' Aunque haya un error de NAudio, intentamos leer el TTS
        End If

        ' Continuar con el TTS del aviso inmediato, después del audio
        ReproducirAlertTextoInmediato()

    End Sub

    ''' <summary>
    ''' Speaks the stored alert text with the stored voice values; with no text, the alert ends at
    ''' once. The synthesizer is created on demand because AlertSpeechCompleted disposes it after
    ''' each alert, so each alert normally gets a fresh instance with a single SpeakCompleted
    ''' subscription.
    ''' </summary>
    Private Sub ReproducirAlertTextoInmediato()
        ' Si no hay texto para la voz, finalizar
        If String.IsNullOrEmpty(_currentAlertSpokenText) Then
            Console.WriteLine("DEBUG: No hay texto para reproducir en el aviso inmediato. Finalizando.")
            FinalizarAvisoInmediato()
            Exit Sub
        End If

        Try
            ' Instanciar _miSpeechSynthesizerAlerta si aún no lo está (o re-instanciar si lo dispusimos)
            If _miSpeechSynthesizerAlerta Is Nothing Then
                _miSpeechSynthesizerAlerta = New SpeechSynthesizer()
                _miSpeechSynthesizerAlerta.SetOutputToDefaultAudioDevice()
            End If

            ' Cancelamos cualquier operación pendiente para preparar una nueva reproducción limpia.
            _miSpeechSynthesizerAlerta.SpeakAsyncCancelAll()

            ' Configuración de la voz (rate, volume)
            _miSpeechSynthesizerAlerta.Rate = _currentAlertVoiceRate
            ' Rate accepts -10 to 10 and Volume 0 to 100. A value outside these ranges throws, and
            ' the Catch ends the alert without speech.
            _miSpeechSynthesizerAlerta.Volume = _currentAlertVoiceVolume

            ' Selecciona la voz por nombre o, si no es posible, una voz por defecto
            If Not String.IsNullOrEmpty(_currentAlertVoiceName) Then
                Try
                    _miSpeechSynthesizerAlerta.SelectVoice(_currentAlertVoiceName)
                Catch ex As Exception
                    Console.WriteLine($"Advertencia: No se pudo seleccionar la voz '{_currentAlertVoiceName}' para aviso inmediato: {ex.Message}")
                    ' If the named voice cannot be selected, a neutral-gender hint picks a
                    ' substitute voice.
                    _miSpeechSynthesizerAlerta.SelectVoiceByHints(VoiceGender.Neutral)
                End Try
            Else
                _miSpeechSynthesizerAlerta.SelectVoiceByHints(VoiceGender.Neutral)
            End If

            ' Tono de la voz (prosodia SSML)
            Dim pitchValueSsml As String = $"{_currentAlertVoiceTone:+0;-0;0}st"

            ' Idioma de la voz seleccionada
            Dim cultureForSsml As String = "es-ES"
            ' xml:lang follows the chosen voice's culture, with es-ES as the fallback. The pitch
            ' is the stored tone in semitones, so -2 becomes '-2st'.
            If _miSpeechSynthesizerAlerta.Voice IsNot Nothing AndAlso _miSpeechSynthesizerAlerta.Voice.Culture IsNot Nothing Then
                cultureForSsml = _miSpeechSynthesizerAlerta.Voice.Culture.Name
            End If

            ' Cadena SSML con la prosodia para el TTS
            Dim xmlDeTextoVoz As String = $"<speak version='1.0' xmlns='http://www.w3.org/2001/10/synthesis' xml:lang='{cultureForSsml}'>" &
                                    $"<prosody pitch='{pitchValueSsml}'>{SecurityElement.Escape(_currentAlertSpokenText)}</prosody>" &
                                    "</speak>" ' prosody pitch es el tono que aplica; el rate lo aplica la propiedad nativa del sintetizador

            ' ======= Comentarios necesarios
            ' rate en SSML es 'rate="string"'. Ejemplos: 'x-slow', 'slow', 'medium', 'fast', 'x-fast', o porcentajes como '+10%', '-20%'.
            ' volume en SSML es 'volume="number"' o 'volume="number%"'. Los valores van de 0 a 100.
            ' Siempre es mejor aplicarlos con las propiedades nativas del sinth para evitar errores.
            ' ========================================================

            ' Asignar manejador de eventos para cuando TERMINE de sonar el texto
            AddHandler _miSpeechSynthesizerAlerta.SpeakCompleted, AddressOf AlertSpeechCompleted

            ' Iniciar la reproducción asíncrona del texto
            _miSpeechSynthesizerAlerta.SpeakSsmlAsync(xmlDeTextoVoz)

            Console.WriteLine("DEBUG: Texto de aviso inmediato iniciado (TTS).")

        Catch ex As Exception
            Console.WriteLine($"ERROR: Error al iniciar la reproducción de texto del aviso inmediato (TTS): {ex.Message}")
            FinalizarAvisoInmediato()
        End Try
    End Sub

    ''' <summary>
    ''' Completion of the alert speech, including cancellation and errors. The synthesizer is
    ''' unsubscribed, cancelled and disposed, and the field is set to Nothing in Finally so
    ''' ReproducirAlertTextoInmediato creates a new one next time. The alert is then finished.
    ''' </summary>
    Private Sub AlertSpeechCompleted(sender As Object, e As SpeakCompletedEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(Sub()
                          AlertSpeechCompleted(sender, e)
                      End Sub)
            Exit Sub
        End If

        Console.WriteLine("DEBUG: Texto de aviso inmediato finalizado (TTS).")

        If e.Error IsNot Nothing Then
            Console.WriteLine($"ERROR: Error durante la reproducción de TTS del aviso inmediato: {e.Error.Message}")
        End If

        ' ********* recursos con el Sintetizador de voz *************
        If _miSpeechSynthesizerAlerta IsNot Nothing Then
            Try
                RemoveHandler _miSpeechSynthesizerAlerta.SpeakCompleted, AddressOf AlertSpeechCompleted ' Desvincula el manejador
                _miSpeechSynthesizerAlerta.SpeakAsyncCancelAll()

                _miSpeechSynthesizerAlerta.Dispose()
            Catch ex As Exception

                Console.WriteLine($"ADVERTENCIA: Error al intentar disponer _miSpeechSynthesizerAlerta: {ex.Message}")
            Finally ' Bloque para limpiar la referencia sin importar si hubo un error o no
                _miSpeechSynthesizerAlerta = Nothing ' IMPORTANTE: Anula la referencia para indicar que se dispuso
            End Try

        End If
        ' *********************************************************
        FinalizarAvisoInmediato() ' Finalizar el proceso completo del aviso inmediato
    End Sub

    ''' <summary>
    ''' Stops and releases the immediate-alert sound objects and cancels pending alert speech. The
    ''' synthesizer itself is kept, but its SpeakCompleted handler is removed.
    ''' </summary>
    Private Sub StopCurrentImmediateAlertPlayback()

        ' --- Detener y limpiar NAUDIO para el aviso inmediato ---
        If _alertWaveOutDevice IsNot Nothing Then
            If _alertWaveOutDevice.PlaybackState <> PlaybackState.Stopped Then
                _alertWaveOutDevice.Stop() ' Detiene la reproducción de sonido
            End If
            ' Usar 'Try...Catch' por si el manejo del evento de PlaybackStopped ya lo limpia
            Try
                RemoveHandler _alertWaveOutDevice.PlaybackStopped, AddressOf AlertAudioPlaybackStopped
            Catch ex As Exception
                Console.WriteLine($"ADVERTENCIA: Error al intentar quitar manejador de _alertWaveOutDevice: {ex.Message}")
            End Try
            _alertWaveOutDevice.Dispose()
            _alertWaveOutDevice = Nothing
        End If
        If _alertAudioFileReader IsNot Nothing Then
            _alertAudioFileReader.Dispose()
            _alertAudioFileReader = Nothing
        End If

        ' Limpiar y cancelar el sintetizador de voz del aviso inmediato si existía
        If _miSpeechSynthesizerAlerta IsNot Nothing Then
            _miSpeechSynthesizerAlerta.SpeakAsyncCancelAll()
            Try
                RemoveHandler _miSpeechSynthesizerAlerta.SpeakCompleted, AddressOf AlertSpeechCompleted
            Catch ex As Exception
                Console.WriteLine($"ADVERTENCIA: Error al intentar quitar manejador de _miSpeechSynthesizerAlerta: {ex.Message}")
            End Try
            ' No lo dispongo aquí para poder reutilizarlo en ReproducirAlertTextoInmediato
        End If

    End Sub

    ''' <summary>
    ''' Common end of every immediate alert, normal or failed. It clears the busy flag, asks the
    ''' music player to fade back up, and closes the alert form through CerrarFormulario, dropping
    ''' the reference so the next menu click creates a new form.
    ''' </summary>
    Private Sub FinalizarAvisoInmediato()

        Console.WriteLine("DEBUG: Proceso de aviso inmediato finalizado completamente.")
        _isAvisoInmediatoReproduciendo = False

        ' Restaurar el volumen del reproductor de música de fondo
        If miReproductorMP3 IsNot Nothing AndAlso Not miReproductorMP3.IsDisposed Then
            Console.WriteLine("DEBUG: FinalizarAvisoInmediato - Iniciando AjustarVolumenParaAlerta(False) para unducking.")
            miReproductorMP3.AjustarVolumenParaAlerta(False) ' Desactivar ducking con fader
        Else
            Console.WriteLine("DEBUG: FinalizarAvisoInmediato - Reproductor MP3 no disponible. No se restaura volumen.")
        End If

        ' IMPORTANTE: Solo cerrar el FormularioAvisoInmediato si ya se ha reproducido todo el aviso
        ' y el volumen de la música ha sido restaurado (o intentado restaurar).
        ' Se llama al método CerrarFormulario() del FormularioAvisoInmediato
        If _currentImmediateAlertForm IsNot Nothing AndAlso Not _currentImmediateAlertForm.IsDisposed Then
            Console.WriteLine("DEBUG: Solicitando cierre de FormularioAvisoInmediato.")
            _currentImmediateAlertForm.CerrarFormulario()
            _currentImmediateAlertForm = Nothing ' Limpiar la referencia
        End If
    End Sub

#End Region

End Class
