Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Speech.Synthesis
Imports System.ComponentModel

''' <summary>
''' Results go back to the caller through SelectedFinalLogo and LogoChangeAction. Only btnGuardar
''' ends the dialog with DialogResult.OK, and only after the activation check passes; the company
''' name is the only value this form writes to My.Settings itself.
''' </summary>
Public Class FormConfiguracionEmpresa

    ' Propiedades públicas para que el formulario que lo llama pueda leerlas
    Public Property SelectedFinalLogo As Image = Nothing
    ''' <summary>
    ''' Reset to NoChange on Load. Set to NewCustomLogoSelected only when a browsed path differs
    ''' from _selectedLogoSourcePath, and set back to NoChange when that file cannot be decoded.
    ''' Cancel does not reset it, so only the DialogResult tells a save from a cancel.
    ''' </summary>
    Public Property LogoChangeAction As LogoAction = LogoAction.NoChange

    ' Campo privado para mantener la ruta original de la imagen seleccionada (solo se usa si es una nueva imagen)
    Private _selectedLogoSourcePath As String = String.Empty

    ' Constantes para los nombres de las carpetas relativas
    Private Const CARPETA_LOGOTIPOS As String = "Logotipos"

    ' Ruta de la carpeta "Logotipos" (actualmente no se usa para guardar/copiar, pero se mantiene como referencia)
    Private ReadOnly RUTA_CARPETA_LOGOTIPOS As String = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, CARPETA_LOGOTIPOS)

    ' Dimensiones recomendadas solo para informar al usuario
    Private Const ANCHO_RECOMENDADO As Integer = 600 ' Ejemplo: 600 píxeles
    ''' <summary>
    ''' These values only appear in Label1's text; no code checks the picked image's size, and the
    ''' preview stretches any image to the 323x230 PictureBox.
    ''' </summary>
    Private Const ALTO_RECOMENDADO As Integer = 900   ' Ejemplo: 900 píxeles

    ' Campo para la síntesis de voz en el envío de prueba (mantener localmente en este form)
    Private WithEvents _testSynthesizer As SpeechSynthesizer

    ' Campo local para almacenar el estado de activación pasado por el constructor
    Private _isProgramActivatedLocal As Boolean

    ' El constructor recibe el estado de activación desde Form1.
    Public Sub New(ByVal isProgramActivated As Boolean)

        ' Initialize UI components
        InitializeComponent()

        ' Asigna el estado de activación recibido al campo local
        Me._isProgramActivatedLocal = isProgramActivated

        ' Configuración inicial de propiedades del PictureBox (para el Preview)
        pbPreviewLogo.SizeMode = PictureBoxSizeMode.StretchImage

        ' Set etiqueta de dimensiones recomendadas
        Label1.Text = $"Formato recomendado: JPG o PNG.{Environment.NewLine}Dimensiones recomendadas: {ANCHO_RECOMENDADO}x{ALTO_RECOMENDADO} píxeles."
        Label1.ForeColor = Color.Gray ' Cambia color para que sea menos prominente
        ' Builds an 8-point italic font from the existing family, replacing the designer's
        ' 9.75-point regular one.
        Label1.Font = New Font(Label1.Font.FontFamily, 8, FontStyle.Italic) ' Cambia el estilo de fuente

        ' Set form title
        Me.Text = "Configuración de Empresa"

        ' --- CONFIGURAR MAXLENGTH DEL TEXTBOX DEL NOMBRE DE EMPRESA ---
        txtNombreEmpresa.MaxLength = 40 ' Establece el límite de caracteres

        ' --- Inicializar el sintetizador de voz para la prueba ---
        _testSynthesizer = New SpeechSynthesizer()
        ' The synthesizer speaks to the default audio device; FormClosing cancels any pending
        ' speech and disposes it.
        _testSynthesizer.SetOutputToDefaultAudioDevice()

    End Sub

    ''' <summary>
    ''' Order matters: the preview and _selectedLogoSourcePath are set first, then LogoChangeAction
    ''' is reset, then the stored name loads and the button state is applied.
    ''' </summary>
    Private Sub FormConfiguracionEmpresa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' El popup asume que recibe la información y la muestra
        Dim currentCustomLogoPath As String = My.Settings.RutaLogotipoPersonalizado

        ' An empty setting, or a saved path whose file no longer exists, falls back to the
        ' built-in logo. In that case _selectedLogoSourcePath stays empty, so any file picked
        ' later counts as a new logo.
        If Not String.IsNullOrEmpty(currentCustomLogoPath) AndAlso System.IO.File.Exists(currentCustomLogoPath) Then
            ' Hay un logo personalizado existente
            _selectedLogoSourcePath = currentCustomLogoPath ' El path que guardamos en My.Settings
            CargarImagenEnPreview(_selectedLogoSourcePath)
        Else
            ' No hay logo personalizado o la ruta es inválida.
            ' Mostrar el logotipo original del proyecto (el recurso 'AvisosPro')
            _selectedLogoSourcePath = String.Empty ' No hay path de fuente si es el recurso por defecto
            CargarImagenDefaultEnPreview()
        End If

        ' Asegúrate de que, al cargar, el enum se inicialice indicando que no hubo cambios aún
        Me.LogoChangeAction = LogoAction.NoChange

        ' Assigning Text here raises TextChanged, which cuts a stored name longer than 40
        ' characters down to 40.
        txtNombreEmpresa.Text = My.Settings.NombreEmpresa ' Carga el nombre guardado

        ActualizarEstadoBotonesRegistro()
    End Sub

    Private Sub txtNombreEmpresa_GotFocus(sender As Object, e As EventArgs) Handles txtNombreEmpresa.GotFocus
        ' The 40-character hint shows only while the name box has focus; LostFocus hides it again.
        lblCharLimitInfo.Visible = True
    End Sub

    Private Sub txtNombreEmpresa_LostFocus(sender As Object, e As EventArgs) Handles txtNombreEmpresa.LostFocus
        lblCharLimitInfo.Visible = False
    End Sub

    ''' <summary>
    ''' The dialog offers JPG/PNG first but also allows any file. A file that is not a valid image
    ''' is caught below and leaves the preview empty.
    ''' </summary>
    Private Sub btnExaminarLogo_Click(sender As Object, e As EventArgs) Handles btnExaminarLogo.Click
        Using ofd As New OpenFileDialog()
            ofd.Filter = "Archivos de Imagen (*.jpg;*.jpeg;*.png)|*.jpg;*.jpeg;*.png|Todos los archivos (*.*)|*.*"
            ofd.Title = "Seleccionar Archivo de Logotipo"
            ofd.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyPictures)

            If ofd.ShowDialog() = DialogResult.OK Then
                Dim newFilePath As String = ofd.FileName

                ' Lógica para LogoChangeAction:
                If Me._selectedLogoSourcePath <> newFilePath Then
                    ' The action is decided before the file is read. Re-picking the currently
                    ' loaded path gives NoChange; any other path gives NewCustomLogoSelected. The
                    ' catch below reverts the action if decoding fails.
                    Me.LogoChangeAction = LogoAction.NewCustomLogoSelected
                Else
                    Me.LogoChangeAction = LogoAction.NoChange
                End If

                Try
                    ' The whole file is read into memory, and the image is copied into a new
                    ' Bitmap before the stream closes. GDI+ needs its source stream for the
                    ' image's lifetime, so the copy is what lets the stream be disposed without
                    ' holding the file open.
                    Using originalStream As New MemoryStream(File.ReadAllBytes(newFilePath))
                        Using originalImage As Image = Image.FromStream(originalStream)

                            ' Liberar el recurso de la imagen anterior en el PictureBox
                            If pbPreviewLogo.Image IsNot Nothing Then
                                ' The old preview image is disposed before being replaced so its
                                ' GDI+ handle is released at once.
                                pbPreviewLogo.Image.Dispose()
                            End If

                            ' Establece el Bitmap de previsualización
                            pbPreviewLogo.Image = New Bitmap(originalImage)

                            ' Guardamos la fuente original para la lógica interna (previews/comparaciones)
                            Me._selectedLogoSourcePath = newFilePath
                        End Using
                    End Using
                Catch ex As Exception
                    ' After a failed load the preview is empty. A later Save then returns Nothing
                    ' as SelectedFinalLogo.
                    MessageBox.Show($"Error al cargar la imagen seleccionada para previsualización: {ex.Message}", "Error de Carga de Imagen", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If pbPreviewLogo.Image IsNot Nothing Then
                        pbPreviewLogo.Image.Dispose()
                        pbPreviewLogo.Image = Nothing
                    End If
                    ' Clearing the path means picking the same file again later is treated as a
                    ' new logo.
                    Me._selectedLogoSourcePath = String.Empty
                    Me.LogoChangeAction = LogoAction.NoChange
                End Try
            End If
        End Using
    End Sub

    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        ' When not activated, the method returns before setting DialogResult. The form stays open,
        ' and neither the name nor the logo is returned or saved.
        If Not _isProgramActivatedLocal Then
            MessageBox.Show("Funcionalidad restringida. Por favor, registra el programa para acceder a esta característica.", "Funcionalidad Limitada", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Al guardar, asumimos que el usuario quiere usar lo que está en el PictureBox
        If pbPreviewLogo.Image IsNot Nothing Then
            ' Creamos una copia nueva del Bitmap para asegurarnos de que el objeto devuelto es sólido
            Me.SelectedFinalLogo = New Bitmap(pbPreviewLogo.Image)
        Else
            ' This branch is reached only when the preview failed to load, and the caller then
            ' gets no image. Otherwise the branch above returns a separate Bitmap copy, because
            ' Close triggers FormClosing, which disposes the preview's own image.
            Me.SelectedFinalLogo = Nothing
        End If

        ' Only the trimmed name is persisted here; the logo is handed back through
        ' SelectedFinalLogo and RutaLogotipoPersonalizado is not written.
        My.Settings.NombreEmpresa = txtNombreEmpresa.Text.Trim()
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Nothing is saved, but SelectedFinalLogo and LogoChangeAction keep whatever values they
        ' already hold.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ' --- Métodos Privados para Carga de Imágenes (Sólo para PREVIEW) ---

    Private Sub CargarImagenEnPreview(rutaImagen As String)
        ' Called only from Load, with a path already checked to exist. It uses the same
        ' read-into-memory and Bitmap-copy pattern as the browse handler.
        Try
            If pbPreviewLogo.Image IsNot Nothing Then
                pbPreviewLogo.Image.Dispose()
                pbPreviewLogo.Image = Nothing
            End If

            If System.IO.File.Exists(rutaImagen) Then
                Using originalStream As New MemoryStream(System.IO.File.ReadAllBytes(rutaImagen)), originalImage As Image = System.Drawing.Image.FromStream(originalStream)
                    pbPreviewLogo.Image = New Bitmap(originalImage)
                End Using
            Else
                pbPreviewLogo.Image = Nothing ' No hay logotipo personalizado y el recurso por defecto no es simplemente un file path
            End If
        Catch ex As Exception
            ' Any read or decode error leaves the preview empty rather than showing a half-loaded
            ' image.
            MessageBox.Show($"Error al cargar la imagen de previsualización: {ex.Message}", "Error de Carga", MessageBoxButtons.OK, MessageBoxIcon.Error)
            pbPreviewLogo.Image = Nothing
        End Try
    End Sub

    ' Método Privado para cargar la imagen por defecto (el logotipo original del proyecto)
    Private Sub CargarImagenDefaultEnPreview()
        ' Shows the embedded AvisosPro resource as the fallback logo. Any previous preview image
        ' is released first.
        Try
            If pbPreviewLogo.Image IsNot Nothing Then
                pbPreviewLogo.Image.Dispose()
                pbPreviewLogo.Image = Nothing
            End If

            ' Carga la imagen desde los recursos del proyecto 'AvisosPro'
            pbPreviewLogo.Image = My.Resources.AvisosPro
        Catch ex As Exception
            ' On failure the preview stays empty; the dialog itself still opens.
            MessageBox.Show($"Error al cargar el logotipo por defecto del proyecto. Asegúrate de que el recurso 'AvisosPro' existe y está configurado correctamente: {ex.Message}", "Error de Recurso", MessageBoxButtons.OK, MessageBoxIcon.Error)
            pbPreviewLogo.Image = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs for Save, Cancel and the title-bar close alike. Pending speech is cancelled before the
    ''' synthesizer is disposed, and the field is cleared so the block cannot dispose it twice.
    ''' </summary>
    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If pbPreviewLogo.Image IsNot Nothing Then
            pbPreviewLogo.Image.Dispose()
            pbPreviewLogo.Image = Nothing
        End If

        ' --- DISPOSE DEL SINTETIZADOR SI TODAVÍA EXISTE ---
        If _testSynthesizer IsNot Nothing Then
            _testSynthesizer.SpeakAsyncCancelAll()
            _testSynthesizer.Dispose()
            _testSynthesizer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' MaxLength only limits typing and pasting, so text set from code (as in Load) can exceed it.
    ''' For example, a 50-character name with the caret at 45 becomes 40 characters with the caret
    ''' at 40; with the caret at 10 it stays at 10. Setting Text here raises TextChanged again, but
    ''' the length is now 40, so the handler does nothing the second time.
    ''' </summary>
    Private Sub txtNombreEmpresa_TextChanged(sender As Object, e As EventArgs) Handles txtNombreEmpresa.TextChanged
        ' Si la longitud del texto es mayor a 40, truncamos el exceso.
        If txtNombreEmpresa.Text.Length > 40 Then
            Dim selectionStart As Integer = txtNombreEmpresa.SelectionStart
            txtNombreEmpresa.Text = txtNombreEmpresa.Text.Substring(0, 40)
            ' Restaurar la posición del cursor al final del texto permitido
            If selectionStart > 40 Then
                txtNombreEmpresa.SelectionStart = 40
            Else
                txtNombreEmpresa.SelectionStart = selectionStart
            End If
        End If
    End Sub

    ' Método para actualizar el estado visual y funcional de los botones dependiendo de si el programa está activado.
    Private Sub ActualizarEstadoBotonesRegistro()
        ' Si está activado, el ForeColor es normal. Si no, es gris para indicar deshabilitado.
        If _isProgramActivatedLocal Then
            ' Only the colour differs between states; the button stays enabled so clicking it can
            ' show the registration message.
            btnGuardar.ForeColor = Color.Black
        Else
            btnGuardar.ForeColor = Color.Gray
        End If

        ' El botón de guardar siempre queda habilitado; la restricción se comprueba al pulsarlo.
        btnGuardar.Enabled = True
    End Sub

    ' --- Lógica para los efectos de botones usando los recursos (estandarizada) ---
    Private Function GetResourceNamePrefix(btnName As String) As String
        ' Maps a control's Name to a resource prefix, for example "btnGuardar" plus "_hover" gives
        ' "btn_GuardarySalir_hover". Renaming a button in the designer makes this return an empty
        ' string, and the handlers then leave its image unchanged.
        Select Case btnName
            Case "btnExaminarLogo"
                Return "btn_ExaminarCarpetas"
            Case "btnGuardar"
                Return "btn_GuardarySalir"
            Case "btnCancelar"
                Return "btn_Cancelar"
            Case Else
                Return String.Empty
        End Select
    End Function

    Private Sub BotonesConfig_MouseEnter(sender As Object, e As EventArgs) Handles btnExaminarLogo.MouseEnter,
                                                                                    btnGuardar.MouseEnter, btnCancelar.MouseEnter
        Dim btn As Button = DirectCast(sender, Button)
        Dim buttonPrefix As String = GetResourceNamePrefix(btn.Name)

        If Not String.IsNullOrEmpty(buttonPrefix) Then
            Dim resourceName As String = buttonPrefix & "_hover"
            ' GetObject returns Nothing for a missing resource name, so a missing state image
            ' keeps the current background instead of throwing.
            Dim img As Object = My.Resources.ResourceManager.GetObject(resourceName)

            If img IsNot Nothing Then
                btn.BackgroundImage = DirectCast(img, Image)
            End If
        End If
    End Sub

    Private Sub BotonesConfig_MouseLeave(sender As Object, e As EventArgs) Handles btnExaminarLogo.MouseLeave,
                                                                                    btnGuardar.MouseLeave, btnCancelar.MouseLeave
        Dim btn As Button = DirectCast(sender, Button)
        Dim buttonPrefix As String = GetResourceNamePrefix(btn.Name)

        If Not String.IsNullOrEmpty(buttonPrefix) Then
            ' Restores the same "_up" image the designer assigns, so leaving a button returns it
            ' to its initial look.
            Dim resourceName As String = buttonPrefix & "_up"
            Dim img As Object = My.Resources.ResourceManager.GetObject(resourceName)

            If img IsNot Nothing Then
                btn.BackgroundImage = DirectCast(img, Image)
            End If
        End If
    End Sub

    Private Sub BotonesConfig_MouseDown(sender As Object, e As MouseEventArgs) Handles btnExaminarLogo.MouseDown,
                                                                                  btnGuardar.MouseDown, btnCancelar.MouseDown
        Dim btn As Button = DirectCast(sender, Button)
        Dim buttonPrefix As String = GetResourceNamePrefix(btn.Name)

        If Not String.IsNullOrEmpty(buttonPrefix) Then
            ' There is no MouseUp handler, so the "_down" image remains until MouseLeave restores
            ' "_up".
            Dim resourceName As String = buttonPrefix & "_down"
            Dim img As Object = My.Resources.ResourceManager.GetObject(resourceName)

            If img IsNot Nothing Then
                btn.BackgroundImage = DirectCast(img, Image)
            End If
        End If
    End Sub

End Class
