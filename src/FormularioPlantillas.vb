Imports System.ComponentModel
Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports System.Xml.Serialization

''' <summary>
''' Lets the user build a list of Eventos, kept sorted by Hora, and save it as an XML-serialized
''' List(Of Eventos) in a Plantillas folder beside the executable. One constructor starts an empty
''' template and the other loads one through CargarPlantillaXML. Both finish by refreshing the list
''' and then clearing the pending-changes flag, because ActualizarListBox always sets it. The add,
''' edit and delete handlers change _eventosPlantilla and call ActualizarListBox, which re-sorts the
''' list and rebuilds the ListBox so the two share indices. Saving goes through
''' GuardarPlantillaConPregunta, which picks a path, into GuardarPlantillaXML, which writes the file
''' and updates path, title and flag.
''' </summary>
Public Class FormularioPlantillas
    Inherits Form

    ' Declaraciones para la lista de eventos, rutas y estado
    Private _eventosPlantilla As List(Of Eventos) = New List(Of Eventos)()
    ''' <summary>
    ''' Empty means the template has never been saved to a file, and GuardarPlantillaConPregunta
    ''' uses that to choose between asking for a new name and offering to overwrite.
    ''' </summary>
    Private _rutaArchivoPlantillaActual As String = String.Empty
    ''' <summary>
    ''' Shown in the title after "Plantilla: ". For a new template it is the placeholder text, which
    ''' is also passed to FormGuardarPlantilla as the suggested name.
    ''' </summary>
    Private _nombreArchivoPlantillaActual As String = String.Empty ' Para mostrar en el título
    ''' <summary>
    ''' Only forwarded to each FormularioEventos this form opens. Nothing else here reads it.
    ''' </summary>
    Private _rutaCarpetaAudios As String ' Para pasar a FormularioEventos
    ''' <summary>
    ''' Backing store for HayCambiosPendientes. Every ActualizarListBox call sets it True, and only
    ''' a successful save or the reset after loading sets it False.
    ''' </summary>
    Private _hayCambiosPendientesInterno As Boolean = False
    ''' <summary>
    ''' Copied once from the constructor argument. When False, the save button only shows a notice,
    ''' and closing never asks about unsaved changes.
    ''' </summary>
    Private _isProgramActivatedLocal As Boolean ' Campo para el estado de activación

    ' Constante para el nombre de la carpeta de plantillas
    Private Const CARPETA_PLANTILLAS As String = "Plantillas"
    ''' <summary>
    ''' Fixed when the form is built. Every name chosen through FormGuardarPlantilla is combined
    ''' with this folder, and GuardarPlantillaXML creates the folder if it is missing.
    ''' </summary>
    Private ReadOnly _rutaCarpetaPlantillas As String = Path.Combine(Application.StartupPath, CARPETA_PLANTILLAS) ' Ruta completa

    ' Propiedades públicas para que Form1 interactúe
    Public Property HayCambiosPendientes As Boolean
        Get
            Return Me._hayCambiosPendientesInterno
        End Get
        Set(value As Boolean)
            ' The comparison only skips a redundant assignment, since no event or other side
            ' effect is tied to a change.
            If Me._hayCambiosPendientesInterno <> value Then
                Me._hayCambiosPendientesInterno = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Exposes the live list. ActualizarListBox replaces _eventosPlantilla with a new sorted list
    ''' on every non-empty refresh, so a reference a caller keeps can stop being the one this form
    ''' edits.
    ''' </summary>
    Public Property EventosCargados As List(Of Eventos)
        Get
            Return Me._eventosPlantilla
        End Get
        Set(value As List(Of Eventos))
            ' Asegurarse de que la lista no sea nula
            If value IsNot Nothing Then
                Me._eventosPlantilla = value
            Else
                ' A null value becomes an empty list, so the rest of the form can assume the field
                ' is never Nothing after this setter.
                Me._eventosPlantilla = New List(Of Eventos)()
            End If
            ' Al cargar, no hay cambios pendientes según este formulario
            Me.ActualizarListBox()
            ' Must come after ActualizarListBox, which sets the flag True. Reversing the two would
            ' leave freshly loaded events marked as unsaved.
            Me.HayCambiosPendientes = False ' Inicializar estado de cambios
        End Set
    End Property

    ''' <summary>
    ''' Set only by GuardarPlantillaXML after a successful write. It stays empty if the user never
    ''' saves, so callers can tell whether a file was produced.
    ''' </summary>
    Private _RutaUltimaPlantillaGuardada As String = String.Empty
    Public Property RutaUltimaPlantillaGuardada As String
        Get
            Return Me._RutaUltimaPlantillaGuardada
        End Get
        Set(value As String)
            Me._RutaUltimaPlantillaGuardada = value
        End Set
    End Property

    ' Constructor para crear una plantilla nueva (o cuando no se especifica ruta)
    Public Sub New(rutaAudiosFolder As String, isProgramActivated As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._rutaCarpetaAudios = rutaAudiosFolder
        Me._isProgramActivatedLocal = isProgramActivated ' Almacena el estado

        ' Inicializar para una nueva plantilla
        Me._eventosPlantilla = New List(Of Eventos)()
        Me._rutaArchivoPlantillaActual = String.Empty ' No hay ruta guardada aún
        Me._nombreArchivoPlantillaActual = "[Nueva Plantilla]" ' Indicación visual
        Me.Text = "Plantilla: " & Me._nombreArchivoPlantillaActual

        ' Actualizar el ListBox (estará vacío inicialmente)
        Me.ActualizarListBox()

        ' Asegurar que el estado inicial indica que no hay cambios pendientes
        Me.HayCambiosPendientes = False

    End Sub

    ' Constructor para cargar una plantilla existente
    Public Sub New(rutaArchivoPlantilla As String, rutaAudiosFolder As String, isProgramActivated As Boolean)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me._rutaCarpetaAudios = rutaAudiosFolder
        Me._isProgramActivatedLocal = isProgramActivated ' Almacena el estado

        ' Cargar la plantilla especificada desde el archivo
        Me._eventosPlantilla = Me.CargarPlantillaXML(rutaArchivoPlantilla)
        ' Guardamos la ruta y el nombre del archivo y actualizamos el título
        Me._rutaArchivoPlantillaActual = rutaArchivoPlantilla
        ' The path and title are set from the argument even when CargarPlantillaXML failed and
        ' returned an empty list, so a later overwrite writes to this same path.
        Me._nombreArchivoPlantillaActual = Path.GetFileName(rutaArchivoPlantilla)
        Me.Text = "Plantilla: " & Me._nombreArchivoPlantillaActual

        ' Al cargar una existente, no hay cambios pendientes según este formulario
        Me.ActualizarListBox()
        ' Reset after the refresh for the same reason as in EventosCargados: ActualizarListBox has
        ' just set the flag True.
        Me.HayCambiosPendientes = False
    End Sub

    ' Evento FormClosing para manejar el guardado de cambios
    Private Sub FormularioPlantillas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Solo preguntar si está activado y hay cambios pendientes
        If Me._isProgramActivatedLocal AndAlso Me.HayCambiosPendientes Then
            ' Reached only when activated with pending changes. Yes tries to save, Cancel keeps
            ' the form open, and No lets it close and drops the edits.
            Dim resultado = MessageBox.Show("Hay cambios sin guardar. ¿Deseas guardar antes de salir?", "Cambios sin guardar", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)

            Select Case resultado
                Case DialogResult.Yes
                    ' Intentar guardar y cerrar solo si se guardó con éxito
                    If Not Me.GuardarPlantillaConPregunta() Then
                        ' GuardarPlantillaConPregunta returns False for an empty template, for any
                        ' cancelled choice and for a write error, so in all those cases the form
                        ' stays open.
                        e.Cancel = True ' Cancelar cierre si el guardado falló
                    End If
                Case DialogResult.Cancel
                    e.Cancel = True ' Cancelar el cierre
                Case DialogResult.No
                    ' No hacer nada, se cerrará y perderá los cambios
            End Select
        End If
    End Sub

    ' Evento para añadir un nuevo evento a la plantilla
    Private Sub btnAnadirEvento_Click(sender As Object, e As EventArgs) Handles btnAnadirEvento.Click
        ' Abrir el formulario de eventos pasándole la ruta de la carpeta
        Using agendaForm As FormularioEventos = New FormularioEventos(Me._rutaCarpetaAudios)
            ' Owner plus CenterParent centres the event dialog over this form. Only an OK result
            ' adds anything.
            agendaForm.Owner = Me
            agendaForm.StartPosition = FormStartPosition.CenterParent
            If agendaForm.ShowDialog() = DialogResult.OK Then
                ' Si el usuario creó un evento válido
                Me._eventosPlantilla.Add(New Eventos(agendaForm.EventoConfigurado))
                ' The refresh re-sorts, so the new event lands at its time position rather than at
                ' the end, and it marks the template as changed.
                Me.ActualizarListBox()
            End If
        End Using
    End Sub

    ' Evento para editar el evento seleccionado
    Private Sub btnEditarEvento_Click(sender As Object, e As EventArgs) Handles btnEditarEvento.Click
        ' The list box and _eventosPlantilla share indices because both are rebuilt in the same
        ' sorted order. The second test rejects the placeholder row shown for an empty template,
        ' for example index 0 with Count 0.
        If Me.lstEventosPlantilla.SelectedIndex = -1 OrElse Me.lstEventosPlantilla.SelectedIndex >= Me._eventosPlantilla.Count Then
            MessageBox.Show("Por favor, selecciona un evento para editar.", "Ningún Evento Seleccionado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Obtener el evento seleccionado y abrirlo para editar, pasando la ruta de la carpeta
        Dim eventoAEditar As Eventos = Me._eventosPlantilla(Me.lstEventosPlantilla.SelectedIndex)
        ' The selected Eventos instance is handed to FormularioEventos as the event to edit.
        Using agendaForm As FormularioEventos = New FormularioEventos(eventoAEditar, Me._rutaCarpetaAudios)
            agendaForm.Owner = Me
            agendaForm.StartPosition = FormStartPosition.CenterParent
            If agendaForm.ShowDialog() = DialogResult.OK Then
                ' Si el usuario guardó cambios válidos
                Me._eventosPlantilla(Me.lstEventosPlantilla.SelectedIndex) = agendaForm.EventoConfigurado
                ' The edited event took the old one's index. The refresh re-sorts, so a changed
                ' Hora moves it, and Items.Clear drops the selection.
                Me.ActualizarListBox()
            End If
        End Using
    End Sub

    ' Evento para eliminar el evento seleccionado
    Private Sub btnEliminarEvento_Click(sender As Object, e As EventArgs) Handles btnEliminarEvento.Click
        ' Same guard as editing, including the rejection of the placeholder row.
        If Me.lstEventosPlantilla.SelectedIndex = -1 OrElse Me.lstEventosPlantilla.SelectedIndex >= Me._eventosPlantilla.Count Then
            MessageBox.Show("Por favor, selecciona un evento para eliminar.", "Ningún Evento Seleccionado", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        Dim resultado = MessageBox.Show("¿Estás seguro de que quieres eliminar el evento seleccionado?", "Confirmar Eliminación", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resultado = DialogResult.Yes Then
            ' Eliminar el evento usando el índice seleccionado
            Me._eventosPlantilla.RemoveAt(Me.lstEventosPlantilla.SelectedIndex)
            ' RemoveAt used the list box index, which is valid because both sequences are in the
            ' same order. The refresh then shows the placeholder if this was the last event.
            Me.ActualizarListBox()
        End If
    End Sub

    ' Evento DoubleClick como atajo para editar
    Private Sub lstEventosPlantilla_DoubleClick(sender As Object, e As EventArgs) Handles lstEventosPlantilla.DoubleClick
        ' Goes through the edit handler so the same selection checks apply. Double-clicking the
        ' placeholder row shows the warning.
        Me.btnEditarEvento_Click(sender, e)
    End Sub

    ' Evento: Cancelar (solo cierra este formulario, los cambios NO se guardan automáticamente)
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Both branches close the form. FormClosing asks about unsaved changes only when
        ' activated, so the not-activated branch always closes without a prompt.
        If Not Me._isProgramActivatedLocal Then
            ' Si no está activado, cierra el formulario sin guardar
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        Else
            ' Si está activado, cierra el formulario (preguntará si hay cambios sin guardar gracias a FormClosing)
            Me.Close()
        End If
    End Sub

    ' Evento para guardar la plantilla
    Private Sub btnGuardarPlantilla_Click(sender As Object, e As EventArgs) Handles btnGuardarPlantilla.Click
        ' Without activation nothing can be saved from this form.
        If Not Me._isProgramActivatedLocal Then
            MessageBox.Show("Funcionalidad restringida. Por favor, registra el programa para acceder a esta característica.", "Funcionalidad Limitada", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return ' Salir si no está activado
        End If

        ' Llamar al método que incluye la lógica para preguntar si se sobrescribe o se guarda como nuevo
        Me.GuardarPlantillaConPregunta()
    End Sub

    ' Método para guardar gestionando la sobrescritura o guardar como...
    Private Function GuardarPlantillaConPregunta() As Boolean
        ' An empty template is never written. Returning False here also keeps the form open when
        ' Yes was chosen in the closing prompt.
        If Me._eventosPlantilla Is Nothing OrElse Me._eventosPlantilla.Count = 0 Then
            MessageBox.Show("No hay eventos para guardar en la plantilla.", "Guardar Plantilla", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False ' Indica que el guardado no fue exitoso o no hubo nada que guardar
        End If

        ' Stays empty only if no branch below picks a path.
        Dim rutaFinalParaGuardar As String = String.Empty

        ' Primero, decidimos si necesitamos el FormGuardarPlantilla (para un nombre nuevo) 
        ' o si la ruta actual existe y podemos preguntar por sobrescribir.

        If String.IsNullOrEmpty(Me._rutaArchivoPlantillaActual) Then
            ' Caso 1: Plantilla nueva, necesitamos abrir FormGuardarPlantilla SIEMPRE
            Using guardarForm As FormGuardarPlantilla = New FormGuardarPlantilla(Me._nombreArchivoPlantillaActual) ' Pasar el nombre actual para sugerir
                guardarForm.Owner = Me
                guardarForm.StartPosition = FormStartPosition.CenterParent

                ' Any result other than OK, including closing the name dialog, abandons the save.
                If guardarForm.ShowDialog() = DialogResult.OK Then
                    ' Si se seleccionó OK y se dio un nombre válido en FormGuardarPlantilla
                    Dim nombreArchivoElegido As String = guardarForm.FileName
                    ' FileName is placed in the templates folder as given. If it is a rooted path,
                    ' Path.Combine returns it unchanged.
                    rutaFinalParaGuardar = Path.Combine(Me._rutaCarpetaPlantillas, nombreArchivoElegido)
                Else
                    ' Si se cerró el FormGuardarPlantilla o se canceló, no hacemos nada más
                    Return False ' Indica que el guardado no fue exitoso
                End If
            End Using
        Else
            ' Caso 2: Plantilla existente, preguntamos si sobrescribir o guardar como
            Dim resultadoPregunta = MessageBox.Show(
                "La plantilla ya existe. ¿Deseas sobrescribir el archivo actual?" & Environment.NewLine &
                "Si seleccionas 'No', podrás guardarlo con un nuevo nombre.",
                "Guardar Plantilla", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            ' Yes keeps the current path, which may lie outside the templates folder if the
            ' template was loaded from elsewhere. No asks for a new name placed in the templates
            ' folder, and Cancel stops.
            If resultadoPregunta = DialogResult.Yes Then
                ' Caso 2a: Usuario quiere sobrescribir, la ruta final es la actual
                rutaFinalParaGuardar = Me._rutaArchivoPlantillaActual
            ElseIf resultadoPregunta = DialogResult.No Then
                ' Caso 2b: Usuario quiere guardar con un nuevo nombre
                ' Necesitamos el nombre actual para sugerir en el formulario
                Using guardarForm As FormGuardarPlantilla = New FormGuardarPlantilla(Path.GetFileNameWithoutExtension(Me._rutaArchivoPlantillaActual))
                    guardarForm.Owner = Me
                    guardarForm.StartPosition = FormStartPosition.CenterParent

                    If guardarForm.ShowDialog() = DialogResult.OK Then
                        Dim nombreArchivoElegido As String = guardarForm.FileName
                        rutaFinalParaGuardar = Path.Combine(Me._rutaCarpetaPlantillas, nombreArchivoElegido)
                    Else
                        ' Si se cerró el FormGuardarPlantilla o se canceló después de decir No
                        Return False ' Indica que el guardado no fue exitoso
                    End If
                End Using
            Else ' DialogResult.Cancel
                Return False ' Cancelar completamente el proceso de guardado
            End If
        End If

        ' Si llegamos aquí, tenemos una ruta final para guardar (rutaFinalParaGuardar ya contiene la ruta completa)
        If Not String.IsNullOrEmpty(rutaFinalParaGuardar) Then
            ' Only the write's own result decides success. On failure GuardarPlantillaXML has
            ' already shown the error.
            If Me.GuardarPlantillaXML(rutaFinalParaGuardar) Then
                ' Si el guardado XML es exitoso establecer DialogResult
                Me.DialogResult = DialogResult.OK
                Return True
            Else
                ' Si falla el guardado XML, no establecemos DialogResult para que no se cierre el form
                Return False ' Indica que el guardado no fue exitoso
            End If
        Else
            ' Sin ruta válida no se guarda nada
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes the whole list as one XML document. Only if that succeeds does it move the current
    ''' path, title and RutaUltimaPlantillaGuardada to the new file and clear the pending flag. Any
    ''' exception is shown and leaves that state as it was.
    ''' </summary>
    Private Function GuardarPlantillaXML(rutaArchivo As String) As Boolean
        ' Método: Guardar Plantilla XML, devuelve si tuvo éxito
        Try
            ' Asegurarse de que el directorio exista
            If Not Directory.Exists(Path.GetDirectoryName(rutaArchivo)) Then
                ' Needed for the first save, when the Plantillas folder may not exist yet.
                Directory.CreateDirectory(Path.GetDirectoryName(rutaArchivo))
            End If

            Dim xmlSerializer As XmlSerializer = New XmlSerializer(GetType(List(Of Eventos)))
            ' StreamWriter with a path creates or truncates the file, so an overwrite replaces the
            ' previous contents entirely.
            Using writer As StreamWriter = New StreamWriter(rutaArchivo)
                xmlSerializer.Serialize(writer, Me._eventosPlantilla)
            End Using

            ' Si el guardado XML es exitoso actualizamos el estado interno
            Me._rutaArchivoPlantillaActual = rutaArchivo ' Actualiza la ruta guardada en la nueva ubicación
            Me._nombreArchivoPlantillaActual = Path.GetFileName(rutaArchivo) ' Actualiza el nombre para mostrar
            Me.Text = "Plantilla: " & Me._nombreArchivoPlantillaActual ' Actualiza el título del formulario

            Me.RutaUltimaPlantillaGuardada = rutaArchivo ' Actualiza la propiedad con la última ruta guardada
            ' Cleared last, after every step that could fail, so a failure leaves the template
            ' marked unsaved.
            Me.HayCambiosPendientes = False ' Actualizar estado de cambios

            Return True ' Indica que la operación de guardado XML fue exitosa
        Catch ex As Exception
            MessageBox.Show($"Error al guardar la plantilla: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False ' Indica que la operación de guardado XML falló
        End Try

        ' DialogResult se establece en GuardarPlantillaConPregunta DESPUÉS de que GuardarPlantillaXML retorne True.
    End Function

    ''' <summary>
    ''' Always returns a list, never Nothing. A missing file, a document that is not a List(Of
    ''' Eventos), or any read or parse exception shows a message and yields an empty list, so the
    ''' constructor needs no check.
    ''' </summary>
    Private Function CargarPlantillaXML(rutaArchivo As String) As List(Of Eventos)
        ' Método: Cargar Plantilla XML desde una ruta específica
        If Not File.Exists(rutaArchivo) Then
            MessageBox.Show("El archivo de plantilla no se encontró: " & Path.GetFileName(rutaArchivo), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return New List(Of Eventos)() ' Retornar una lista vacía si el archivo no existe
        End If

        Try
            ' Must be built for the same type GuardarPlantillaXML serializes, or files written
            ' there will not read back.
            Dim xmlSerializer As XmlSerializer = New XmlSerializer(GetType(List(Of Eventos)))
            Using reader As StreamReader = New StreamReader(rutaArchivo)
                ' TryCast gives Nothing instead of throwing if the object is not a List(Of
                ' Eventos). Malformed XML throws instead and lands in the Catch.
                Dim eventos As List(Of Eventos) = TryCast(xmlSerializer.Deserialize(reader), List(Of Eventos))
                If eventos IsNot Nothing Then
                    ' No mostramos éxito aquí, la carga manual en Form1 sí puede mostrarlo
                    Return eventos
                Else
                    ' Esto ocurre si el XML no es válido o está vacío
                    MessageBox.Show("El archivo XML no contiene una lista de eventos válida.", "Error de Formato", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return New List(Of Eventos)()
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show($"Error al cargar la plantilla: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return New List(Of Eventos)()
        End Try
    End Function

    ''' <summary>
    ''' Sorts _eventosPlantilla by Hora, rebuilds the list box from it, and sizes the horizontal
    ''' scroll range to the widest item. It always marks the template as changed, so callers that
    ''' only load must reset the flag afterwards.
    ''' </summary>
    Private Sub ActualizarListBox()
        Me.lstEventosPlantilla.Items.Clear()

        ' Ordenar por hora antes de refrescar la vista
        If Me._eventosPlantilla IsNot Nothing AndAlso Me._eventosPlantilla.Count > 0 Then
            ' ToList makes a new list, so the field now points at a different object. Order By is
            ' stable, so events with equal Hora keep their previous relative order.
            Me._eventosPlantilla = (From e In Me._eventosPlantilla
                                    Order By e.Hora).ToList()
        End If

        ' Mostrar mensaje si la lista está vacía
        If Me._eventosPlantilla Is Nothing OrElse Me._eventosPlantilla.Count = 0 Then
            ' The placeholder row is a list box item with no matching event, which is why the
            ' selection handlers compare the index with Count.
            Me.lstEventosPlantilla.Items.Add("No hay eventos en esta plantilla.")
            ' Dejar el scroll horizontal en un valor mínimo, por ejemplo, el ancho actual
            Me.lstEventosPlantilla.HorizontalExtent = Me.lstEventosPlantilla.Width
        Else
            ' Inicializar el ancho máximo con el ancho actual del ListBox
            ' Esto es para que si ningún ítem es más ancho, la barra de scroll no aparezca
            Dim maxWidth As Integer = Me.lstEventosPlantilla.Width

            ' Recorrer cada elemento en la lista y agregarlo al ListBox
            For Each evento In Me._eventosPlantilla
                ' Convertir el elemento a cadena y añadirlo al ListBox
                Dim itemText As String = evento.ToString() ' Usar ToString() de Eventos
                Me.lstEventosPlantilla.Items.Add(itemText)

                ' Calcular el ancho del texto dibujado para este elemento
                Using g As Graphics = Me.lstEventosPlantilla.CreateGraphics()
                    ' Measured in pixels with the list box font. maxWidth only grows, so after the
                    ' loop it holds the larger of the control width and the widest item.
                    Dim textWidth As Integer = TextRenderer.MeasureText(itemText, Me.lstEventosPlantilla.Font).Width
                    If textWidth > maxWidth Then
                        maxWidth = textWidth
                    End If
                End Using
            Next

            ' Ajustar el ancho máximo un poco más (10 píxeles)
            maxWidth += 10

            ' Configurar el scroll horizontal solo si el ancho máximo calculado
            ' de los elementos es mayor que el ancho visible actual del ListBox
            If maxWidth > Me.lstEventosPlantilla.Width Then
                ' Example: a list box width of 383 and a widest item of 420 give a maxWidth of 430
                ' after padding, so the scroll range becomes 430 pixels.
                Me.lstEventosPlantilla.HorizontalExtent = maxWidth
            Else
                ' Si ningún elemento es más ancho, establece el scroll horizontal
                ' al ancho actual para evitar que aparezca el scroll horizontal.
                Me.lstEventosPlantilla.HorizontalExtent = Me.lstEventosPlantilla.Width
            End If

        End If

        ' Mark that there are pending changes because the collection was modified
        Me.HayCambiosPendientes = True
    End Sub

    ' Event handler for ListBox selection change
    Private Sub lstEventosPlantilla_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstEventosPlantilla.SelectedIndexChanged
    End Sub

    ' Event handler for form Load
    Private Sub FormularioPlantillas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Maps a button's Name to the resource name prefix of its images, and the mouse handlers
    ''' append _hover, _up or _down to it. An unknown name gives an empty string, and the image is
    ''' left alone.
    ''' </summary>
    Private Function GetResourceNamePrefix(btnName As String) As String
        Select Case btnName
            Case "btnAnadirEvento"
                Return "btn_AnadirEvento"
            Case "btnEditarEvento"
                Return "btn_EditarEvento"
            Case "btnEliminarEvento"
                Return "btn_EliminarEvento"
            Case "btnGuardarPlantilla"
                Return "btn_GuardarArchivo"
            Case "btnCancelar"
                Return "btn_Cancelar"
            Case Else
                Return String.Empty ' Unknown button, no image change
        End Select
    End Function

    ' Asignado a todos los botones de la plantilla
    Private Sub BotonesPlantilla_MouseEnter(sender As Object, e As EventArgs) Handles btnAnadirEvento.MouseEnter,
        btnEliminarEvento.MouseEnter,
        btnEditarEvento.MouseEnter,
        btnGuardarPlantilla.MouseEnter,
        btnCancelar.MouseEnter

        Dim btn = CType(sender, Button)
        Dim prefix = GetResourceNamePrefix(btn.Name) ' Usa el helper function
        If Not String.IsNullOrEmpty(prefix) Then
            Dim hoverImageName = prefix & "_hover"
            ' Intenta cargar la imagen de hover del recurso
            Dim hoverImage = My.Resources.ResourceManager.GetObject(hoverImageName)
            ' A missing resource returns Nothing, and the button keeps its current image.
            If hoverImage IsNot Nothing Then
                btn.BackgroundImage = CType(hoverImage, Image)
            End If
        End If
    End Sub

    ' Asignado a todos los botones de la plantilla
    Private Sub BotonesPlantilla_MouseLeave(sender As Object, e As EventArgs) Handles btnAnadirEvento.MouseLeave,
        btnEliminarEvento.MouseLeave,
        btnEditarEvento.MouseLeave,
        btnGuardarPlantilla.MouseLeave,
        btnCancelar.MouseLeave

        Dim btn = CType(sender, Button)
        Dim prefix = GetResourceNamePrefix(btn.Name) ' Usa el helper function
        If Not String.IsNullOrEmpty(prefix) Then
            Dim upImageName = prefix & "_up"
            ' Intenta cargar la imagen "up" del recurso
            Dim upImage = My.Resources.ResourceManager.GetObject(upImageName)
            ' Restores the resting image, the same one the designer assigns at start.
            If upImage IsNot Nothing Then
                btn.BackgroundImage = CType(upImage, Image)
            End If
        End If
    End Sub

    ' Asignado a todos los botones de la plantilla
    Private Sub BotonesPlantilla_MouseDown(sender As Object, e As MouseEventArgs) Handles btnAnadirEvento.MouseDown,
        btnEliminarEvento.MouseDown,
        btnEditarEvento.MouseDown,
        btnGuardarPlantilla.MouseDown,
        btnCancelar.MouseDown

        Dim btn = CType(sender, Button)
        Dim prefix = GetResourceNamePrefix(btn.Name) ' Usa el helper function
        If Not String.IsNullOrEmpty(prefix) Then
            Dim downImageName = prefix & "_down"
            ' Intenta cargar la imagen "down" del recurso
            Dim downImage = My.Resources.ResourceManager.GetObject(downImageName)
            ' The pressed image stays until MouseLeave or MouseEnter replaces it.
            If downImage IsNot Nothing Then
                btn.BackgroundImage = CType(downImage, Image)
            End If
        End If
    End Sub

End Class
