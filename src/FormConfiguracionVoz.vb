Imports System.Speech.Synthesis

''' <summary>
''' Settings dialog whose handlers all share one SpeechSynthesizer used only for previews. The combo
''' box and _availableVoices are filled together in the same order, so combo index i always refers
''' to _availableVoices(i); every lookup by SelectedIndex depends on that. The synthesizer field is
''' WithEvents, so SpeakCompleted is wired while the field holds an instance and unwired when it is
''' cleared on closing. Settings are read once on load and written only by the save button.
''' </summary>
Public Class FormConfiguracionVoz
    ' Objeto SpeechSynthesizer para probar las voces
    Private WithEvents _testSynthesizer As SpeechSynthesizer

    ' Lista para guardar la información de las voces disponibles
    Private _availableVoices As New List(Of VoiceInfo)

    ''' <summary>
    ''' Order matters here: the synthesizer must exist before voices are listed, and voices must be
    ''' listed before saved settings are applied, because the saved voice is found by scanning the
    ''' combo items.
    ''' </summary>
    Private Sub FormConfiguracionVoz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Inicializa el objeto SpeechSynthesizer para la prueba de voces
        _testSynthesizer = New SpeechSynthesizer()
        ' Previews play on the default output device rather than to a file or stream.
        _testSynthesizer.SetOutputToDefaultAudioDevice()

        ' Configura los rangos de los TrackBar
        trkVelocidadVoz.Minimum = -10
        ' These ranges match what SpeechSynthesizer accepts (Rate -10 to 10, Volume 0 to 100), so
        ' the Scroll handlers can copy trackbar values straight into the synthesizer.
        trkVelocidadVoz.Maximum = 10
        trkVolumenVoz.Minimum = 0
        trkVolumenVoz.Maximum = 100
        trkTonoVoz.Minimum = -10
        trkTonoVoz.Maximum = 10
        ' This default holds only until the saved pitch is loaded a few lines below.
        trkTonoVoz.Value = 0 ' Valor por defecto para el tono

        ' Carga las voces y las configuraciones guardadas
        CargarVocesDisponibles()
        ' Setting trackbar values in code does not raise Scroll, so the value labels are refreshed
        ' explicitly after this call.
        CargarConfiguracionesGuardadas()

        ' Actualiza las etiquetas de los TrackBar
        ActualizarEtiquetasTrackBar()
        ActualizarVisibilidadControlesTono() ' Actualiza la visibilidad de los controles de tono
    End Sub

    ''' <summary>
    ''' Carga las voces de TTS disponibles en el sistema y las muestra en el ComboBox.
    ''' </summary>
    Private Sub CargarVocesDisponibles()
        ' Both lists are cleared together to keep them the same length and order.
        cbVocesDisponibles.Items.Clear()
        _availableVoices.Clear()
        Dim vocesEncontradas As Boolean = False
        Try
            ' Only enabled voices are listed; disabled ones are skipped in both lists, which keeps
            ' the indexes aligned.
            For Each v As InstalledVoice In _testSynthesizer.GetInstalledVoices()
                If v.Enabled Then
                    ' El proveedor (v.VoiceInfo.Vendor) ya no se añade al string del ComboBox
                    Dim voiceName As String = v.VoiceInfo.Name
                    Dim cultureDisplayName As String = v.VoiceInfo.Culture.DisplayName
                    ' Display text is the voice name followed by its culture in parentheses, e.g.
                    ' a voice "Voz" with culture "Spanish (Spain)" shows as "Voz (Spanish
                    ' (Spain))". The saved-voice lookup relies on the "Name (" prefix.
                    cbVocesDisponibles.Items.Add($"{voiceName} ({cultureDisplayName})")
                    _availableVoices.Add(v.VoiceInfo)
                    vocesEncontradas = True
                End If
            Next

            ' DropDownList is set only when voices exist; otherwise the combo keeps its editable
            ' style so the message assigned to Text can be shown.
            If vocesEncontradas Then
                cbVocesDisponibles.DropDownStyle = ComboBoxStyle.DropDownList
            Else
                cbVocesDisponibles.Text = "No se encontraron voces de síntesis de voz."
                cbVocesDisponibles.Enabled = False
                ' This runs during Load, so the warning appears before the form is shown.
                MessageBox.Show("No se encontraron voces de síntesis de voz instaladas en el sistema. Por favor, instala voces adicionales desde la configuración de Windows.", "Voces no disponibles", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            ' Items added before the exception stay in both lists; the combo is still disabled.
            Console.WriteLine($"Error al cargar voces disponibles: {ex.Message}")
            cbVocesDisponibles.Text = "Error al cargar voces."
            cbVocesDisponibles.Enabled = False
            MessageBox.Show($"Error al cargar las voces TTS del sistema: {ex.Message}. Asegúrate de que las voces estén instaladas correctamente en Windows.", "Error de Voz", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Carga las configuraciones de voz guardadas en My.Settings y actualiza los controles.
    ''' </summary>
    Private Sub CargarConfiguracionesGuardadas()
        ' Carga la velocidad, volumen y tono guardados
        trkVelocidadVoz.Value = My.Settings.VelocidadVozTTS
        trkVolumenVoz.Value = My.Settings.VolumenVozTTS
        ' These values come straight from settings and must already lie within the trackbar
        ' ranges.
        trkTonoVoz.Value = My.Settings.TonoVozTTS ' Carga el tono guardado

        ' Selecciona la voz en el ComboBox basándose en el Nombre guardado
        Dim savedVoiceName As String = My.Settings.VozTTSSeleccionada
        ' Only the voice name takes part in the match below.
        Dim savedCultureName As String = My.Settings.VozTTSCulturaSeleccionada

        ' Stays -1 when the name is empty or no item matches.
        Dim selectedIndex As Integer = -1
        If Not String.IsNullOrEmpty(savedVoiceName) Then
            For i As Integer = 0 To cbVocesDisponibles.Items.Count - 1
                ' The " (" after the name stops partial matches: saved "Voz" matches "Voz (Spanish
                ' (Spain))" but not "Voz Dos (...)". The first match wins if two cultures share a
                ' name.
                If cbVocesDisponibles.Items(i).ToString().StartsWith($"{savedVoiceName} (") Then
                    selectedIndex = i
                    Exit For
                End If
            Next
        End If

        If selectedIndex <> -1 Then
            ' Changing SelectedIndex from -1 raises SelectedIndexChanged, which selects the voice
            ' and updates pitch visibility before the block below runs.
            cbVocesDisponibles.SelectedIndex = selectedIndex
        ElseIf cbVocesDisponibles.Items.Count > 0 Then
            ' A missing or uninstalled saved voice falls back to the first listed voice.
            cbVocesDisponibles.SelectedIndex = 0
        Else
            cbVocesDisponibles.Text = "No hay voces disponibles."
        End If

        ' Intenta seleccionar la voz real en el sintetizador al cargar
        If cbVocesDisponibles.SelectedItem IsNot Nothing Then
            Try
                ' Index lookup relies on combo and list having the same order.
                Dim selectedVoiceInfo As VoiceInfo = _availableVoices(cbVocesDisponibles.SelectedIndex)
                _testSynthesizer.SelectVoice(selectedVoiceInfo.Name)
                _testSynthesizer.Rate = trkVelocidadVoz.Value ' Aplica la velocidad cargada
                ' Pitch is not set here; SpeechSynthesizer has no pitch property, so pitch only
                ' takes effect through the SSML built for the preview.
                _testSynthesizer.Volume = trkVolumenVoz.Value ' Aplica el volumen cargado
            Catch ex As Exception
                Console.WriteLine($"Error al seleccionar la voz guardada en FormConfiguracionVoz: {ex.Message}")
                MessageBox.Show($"Error al cargar la voz guardada: {ex.Message}. Se usará la voz predeterminada del sistema.", "Error de Voz", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Falls back to hint-based selection with gender and age left unset.
                _testSynthesizer.SelectVoiceByHints(VoiceGender.NotSet, VoiceAge.NotSet, 0) ' Revertir a por defecto
            End Try
        Else
            _testSynthesizer.SelectVoiceByHints(VoiceGender.NotSet, VoiceAge.NotSet, 0) ' Si no hay voz seleccionada, la predeterminada del sistema
        End If

        ' Runs again after selection so the pitch controls reflect the final voice, or are hidden
        ' when nothing is selected.
        ActualizarVisibilidadControlesTono() ' Ajusta la visibilidad del tono después de cargar
    End Sub

    ''' <summary>
    ''' Actualiza las etiquetas de los TrackBar para mostrar sus valores actuales.
    ''' </summary>
    Private Sub ActualizarEtiquetasTrackBar()
        lblValorVelocidad.Text = trkVelocidadVoz.Value.ToString()
        lblValorVolumen.Text = trkVolumenVoz.Value.ToString()
        lblValorTono.Text = trkTonoVoz.Value.ToString() ' Actualiza el valor del tono
    End Sub

    ''' <summary>
    ''' Evento que se dispara cuando se selecciona una voz en el ComboBox.
    ''' </summary>
    Private Sub cbVocesDisponibles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbVocesDisponibles.SelectedIndexChanged
        ' The check skips the -1 that results when the selection is cleared.
        If cbVocesDisponibles.SelectedIndex <> -1 Then
            Try
                ' Obtenemos el VoiceInfo original de nuestra lista basándonos en el índice del ComboBox
                Dim selectedVoiceInfo As VoiceInfo = _availableVoices(cbVocesDisponibles.SelectedIndex)
                ' Selecting by the stored VoiceInfo name avoids parsing the display text shown in
                ' the combo.
                _testSynthesizer.SelectVoice(selectedVoiceInfo.Name) ' Usamos el Name del VoiceInfo original
                Console.WriteLine($"Voz seleccionada desde ComboBox: {selectedVoiceInfo.Name} ({selectedVoiceInfo.Culture.DisplayName})")
                ActualizarVisibilidadControlesTono() ' Actualiza la visibilidad al cambiar de voz
            Catch ex As Exception
                ' SelectedItem is not Nothing here because the index was checked above.
                Console.WriteLine($"Error al cambiar la voz a '{cbVocesDisponibles.SelectedItem.ToString()}': {ex.Message}")
                MessageBox.Show($"Error al seleccionar la voz: {ex.Message}. Intenta seleccionar otra voz o verifica la instalación.", "Error de Voz", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Evento que se dispara al hacer clic en el botón "Probar".
    ''' </summary>
    Private Sub btnProbarVoz_Click(sender As Object, e As EventArgs) Handles btnProbarVoz.Click
        ' Stops any preview still playing before a new one starts.
        _testSynthesizer.SpeakAsyncCancelAll() ' Cancela cualquier reproducción previo
        ' When no voice is set, only an information message is shown and the buttons stay as they
        ' are.
        If _testSynthesizer.Voice IsNot Nothing Then
            Try
                ' --- Configurar el sintetizador directamente en modo SAPI (sin depender de Naudio aquí) ---
                _testSynthesizer.Rate = trkVelocidadVoz.Value ' Velocidad nativa
                _testSynthesizer.Volume = trkVolumenVoz.Value ' Volumen nativo

                ' Construir el texto a reproducir directamente
                Dim nombreEmpresaPrueba As String = My.Settings.NombreEmpresa
                ' A blank or whitespace-only company setting falls back to a fixed name so the
                ' phrase is never empty.
                If String.IsNullOrWhiteSpace(nombreEmpresaPrueba) Then nombreEmpresaPrueba = "AvisosPro"
                Dim textoPrueba As String = $"Esta es una prueba de voz para {nombreEmpresaPrueba}."

                ' Construir el tono en formato SSML. Asumimos que SAPI lo interpretará.
                Dim pitchValueSsml As String = $"{trkTonoVoz.Value:+0;-0;0}st" ' Formato semitono para SSML

                ' Used only if the current voice reports no culture; otherwise the voice's own
                ' culture name, such as "es-ES" or "en-US", sets xml:lang.
                Dim cultureForSsml As String = "es-ES" ' Valor por defecto
                If _testSynthesizer.Voice.Culture IsNot Nothing Then
                    cultureForSsml = _testSynthesizer.Voice.Culture.Name
                End If

                ' Construir el SSML completo
                Dim ssmlText As String = $"<speak version='1.0' xmlns='http://www.w3.org/2001/10/synthesis' xml:lang='{cultureForSsml}'>" & _
                                         $"<prosody pitch='{pitchValueSsml}'>{System.Security.SecurityElement.Escape(textoPrueba)}</prosody>" & _
                                         "</speak>"

                ' The SSML uses the trackbar value in semitones: a value of -3 gives pitch='-3st',
                ' and 5 gives pitch='+5st'. The phrase is escaped with
                ' SecurityElement.Escape, so characters such as & or < in the company name do not
                ' break the XML.
                Console.WriteLine($"DEBUG SSML: {ssmlText}") ' Log para ver el SSML generado

                ' SpeakSsmlAsync returns at once; the buttons are disabled next and re-enabled by
                ' the SpeakCompleted handler. If this call throws, the catch block re-enables them
                ' instead.
                _testSynthesizer.SpeakSsmlAsync(ssmlText) ' Reproduce el SSML

                ' Deshabilita los botones mientras se reproduce la prueba.
                btnProbarVoz.Enabled = False
                btnGuardar.Enabled = False
                btnCancelar.Enabled = False
            Catch ex As Exception
                MessageBox.Show($"Error al reproducir la prueba de voz: {ex.Message}" & Environment.NewLine & _
                                "Asegúrate de que la voz predeterminada esté completamente instalada y sea compatible con SAPI 5.4.",
                                "Error de Voz", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Re-enabling here matters when the buttons were disabled before the exception,
                ' otherwise the dialog could not be saved or cancelled.
                Console.WriteLine($"ERROR en btnProbarVoz_Click: {ex.Message}")
                btnProbarVoz.Enabled = True
                btnGuardar.Enabled = True
                btnCancelar.Enabled = True
            End Try
        Else
            MessageBox.Show("No se encontró una voz TTS disponible para probar. Verifica la configuración de voz de Windows.", "Voz no disponible", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Raised when a preview finishes, and also when it is cancelled, restoring the buttons
    ''' disabled at the start of the preview.
    ''' </summary>
    Private Sub _testSynthesizer_SpeakCompleted(sender As Object, e As SpeakCompletedEventArgs) Handles _testSynthesizer.SpeakCompleted
        ' The form may be closing or closed by the time the event arrives; touching its buttons
        ' then is avoided.
        If Not Me.IsDisposed AndAlso Not Me.Disposing Then
            btnProbarVoz.Enabled = True
            btnGuardar.Enabled = True
            btnCancelar.Enabled = True
            Console.WriteLine("Prueba de voz completada. Botones rehabilitados.")
        End If
    End Sub

    ''' <summary>
    ''' Guarda la voz seleccionada en My.Settings y cierra el formulario.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        ' Guarda la velocidad, volumen y tono actuales
        My.Settings.VelocidadVozTTS = trkVelocidadVoz.Value
        ' The values saved come from the trackbars, not from the synthesizer, so previews never
        ' change what is stored.
        My.Settings.VolumenVozTTS = trkVolumenVoz.Value
        My.Settings.TonoVozTTS = trkTonoVoz.Value ' Guarda el tono

        ' Guarda el nombre de la voz seleccionada
        If cbVocesDisponibles.SelectedIndex <> -1 Then
            ' Index lookup relies on combo and list having the same order; the culture is stored
            ' alongside the name.
            Dim selectedVoice As VoiceInfo = _availableVoices(cbVocesDisponibles.SelectedIndex)
            My.Settings.VozTTSSeleccionada = selectedVoice.Name ' Guardamos el Nombre
            My.Settings.VozTTSCulturaSeleccionada = selectedVoice.Culture.Name
        Else
            ' Empty strings make the next load skip the name match and pick the first listed
            ' voice.
            My.Settings.VozTTSSeleccionada = String.Empty
            My.Settings.VozTTSCulturaSeleccionada = String.Empty
        End If

        ' Persists the values; without Save they would last only for this run.
        My.Settings.Save()
        ' DialogResult is set before Close so the caller of ShowDialog receives OK.
        Me.DialogResult = DialogResult.OK ' Esto es crucial para que FormMain lo detecte
        Console.WriteLine($"DEBUG: btnGuardar_Click - DialogResult establecido a: {Me.DialogResult}") ' Log para verificar
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' The check covers the case where FormClosing already cleared the field.
        If _testSynthesizer IsNot Nothing Then
            _testSynthesizer.SpeakAsyncCancelAll()
            btnProbarVoz.Enabled = True
            btnGuardar.Enabled = True
            btnCancelar.Enabled = True
            Console.WriteLine("Reproducción cancelada. Botones rehabilitados.")
        End If

        ' Nothing is written to settings on cancel; trackbar changes made here are lost.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs for every way of closing, including the window's close box. Clearing the WithEvents
    ''' field also unwires SpeakCompleted, so a late completion cannot reach this form.
    ''' </summary>
    Private Sub FormConfiguracionVoz_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If _testSynthesizer IsNot Nothing Then
            _testSynthesizer.SpeakAsyncCancelAll()
            _testSynthesizer.Dispose()
            _testSynthesizer = Nothing
            Console.WriteLine("Referencia a SpeechSynthesizer de prueba limpiada en FormClosing.")
        End If
    End Sub

    ' --- Eventos nuevos para TrackBar y Botón Acerca de ---
    Private Sub trkVelocidadVoz_Scroll(sender As Object, e As EventArgs) Handles trkVelocidadVoz.Scroll
        ' After FormClosing clears the field, these Scroll handlers do nothing.
        If _testSynthesizer IsNot Nothing Then
            ' The label is updated only inside the check, so it stays unchanged once the
            ' synthesizer is gone.
            _testSynthesizer.Rate = trkVelocidadVoz.Value
            lblValorVelocidad.Text = trkVelocidadVoz.Value.ToString()
        End If
    End Sub

    Private Sub trkVolumenVoz_Scroll(sender As Object, e As EventArgs) Handles trkVolumenVoz.Scroll
        ' Volume uses the same 0 to 100 scale as the trackbar, so the value is copied unchanged.
        If _testSynthesizer IsNot Nothing Then
            _testSynthesizer.Volume = trkVolumenVoz.Value
            lblValorVolumen.Text = trkVolumenVoz.Value.ToString()
        End If
    End Sub

    Private Sub trkTonoVoz_Scroll(sender As Object, e As EventArgs) Handles trkTonoVoz.Scroll
        ' Pitch only reaches the synthesizer through the SSML prosody element built in the preview
        ' handler.
        lblValorTono.Text = trkTonoVoz.Value.ToString() ' Solo actualiza el valor de la etiqueta
        ' No lo aplicamos directamente al sintetizador aquí, lo haremos al "Probar" o "Guardar"
    End Sub

    Private Sub btnAcercaVoces_Click(sender As Object, e As EventArgs) Handles btnAcercaVoces.Click
        ' Purely informational; it changes no state.
        MessageBox.Show("AvisosPro utiliza las voces de síntesis de voz (TTS) instaladas en tu sistema operativo (Windows) que son compatibles con la tecnología SAPI 5." & _
                        Environment.NewLine & Environment.NewLine & _
                        "Si tienes voces instaladas que no aparecen en la lista, es posible que no sean compatibles con SAPI 5 o que no estén habilitadas en la configuración de voz de Windows." & _
                        Environment.NewLine & Environment.NewLine & _
                        "Puedes gestionar e instalar más voces de alta calidad desde la configuración de Windows o buscar proveedores externos como IVONA, Acapela Group o Nuance. Asegúrate de que sean voces TTS compatibles con SAPI 5." & _
                        Environment.NewLine & Environment.NewLine & _
                        "Una vez instaladas y habilitadas, reinicia AvisosPro y las nuevas voces aparecerán disponibles para su selección en el listado." & _
                        Environment.NewLine & Environment.NewLine & _
                        "NOTA IMPORTANTE: Algunas voces de terceros (como IVONA o Acapela) pueden no soportar el ajuste de tono a través de la interfaz estándar de Windows. Si seleccionas una de estas voces, el control de 'Tono' se ocultará automáticamente para evitar confusiones, ya que el cambio no sería efectivo.", _
                        "Acerca de Voces TTS", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Oculta/Muestra los controles de tono según la voz seleccionada.
    ''' </summary>
    Private Sub ActualizarVisibilidadControlesTono()
        ' With no selection, all three pitch controls are hidden.
        If cbVocesDisponibles.SelectedIndex <> -1 Then
            ' Index lookup relies on combo and list having the same order.
            Dim selectedVoiceInfo As VoiceInfo = _availableVoices(cbVocesDisponibles.SelectedIndex)
            ' Lista de proveedores conocidos que NO soportan el ajuste de tono vía SAPI genérico.
            Dim isProblematicVoice As Boolean = selectedVoiceInfo.Name.IndexOf("IVONA", StringComparison.OrdinalIgnoreCase) <> -1 OrElse
                                                selectedVoiceInfo.Name.IndexOf("Acapela", StringComparison.OrdinalIgnoreCase) <> -1

            ' The test is a case-insensitive substring match on the voice name against the two
            ' vendor strings; a match hides the label, value and trackbar, while the stored pitch
            ' value is kept and still saved.
            lblValorTono.Visible = Not isProblematicVoice
            trkTonoVoz.Visible = Not isProblematicVoice
            lblTonoVoz.Visible = Not isProblematicVoice ' También el label que dice "Tono:"

            If isProblematicVoice Then
                Console.WriteLine($"DEBUG: La voz '{selectedVoiceInfo.Name}' no soporta ajuste de tono. Controles de tono ocultos.")
            Else
                Console.WriteLine($"DEBUG: La voz '{selectedVoiceInfo.Name}' soporta ajuste de tono. Controles de tono visibles.")
            End If
        Else
            lblValorTono.Visible = False
            trkTonoVoz.Visible = False
            lblTonoVoz.Visible = False ' También el label que dice "Tono:"
            Console.WriteLine("DEBUG: No hay voz seleccionada. Controles de tono ocultos.")
        End If
    End Sub
    
    ' ===========================================================================
    ' EVENTOS DE BOTONES TTS CON DISEÑO GRÁFICO
    ' ===========================================================================
    Private Function GetResourceNamePrefix(btnName As String) As String
        ' Maps a button's Name property to the start of its resource key; the cases must match the
        ' designer names exactly. For example "btnGuardar" maps to "btn_GuardarySalir", and the
        ' handlers below add "_hover", "_up" or "_down".
        Select Case btnName
            Case "btnProbarVoz"
                Return "btn_ProbarVoz"
            Case "btnGuardar" ' Es "Guardar y Salir" en el diseñador, pero nombre base "btnGuardar"
                Return "btn_GuardarySalir"
            Case "btnCancelar"
                Return "btn_Cancelar"
            Case "btnAcercaVoces"
                Return "btn_AcercadeVoces"
            ' An unknown name returns empty, which makes the mouse handlers leave the image
            ' unchanged.
            Case Else
                Return String.Empty
        End Select
    End Function
    
    ''' <summary>
    ''' One handler is shared by all four buttons; sender identifies which button raised the event.
    ''' </summary>
    Private Sub BotonesVoz_MouseEnter(sender As Object, e As EventArgs) Handles btnProbarVoz.MouseEnter, btnGuardar.MouseEnter, btnCancelar.MouseEnter, btnAcercaVoces.MouseEnter
        Dim btn As Button = DirectCast(sender, Button)
        Dim prefix As String = GetResourceNamePrefix(btn.Name)
        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceKey As String = prefix & "_hover"
            ' ResourceManager.GetObject returns Nothing for a missing key, so a missing hover
            ' image leaves the current image in place.
            Dim hoverImage As Object = My.Resources.Resources.ResourceManager.GetObject(resourceKey)
            
            If hoverImage IsNot Nothing Then
                btn.BackgroundImage = DirectCast(hoverImage, Image)
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' Restores the "_up" image, the same resource the designer assigns at startup.
    ''' </summary>
    Private Sub BotonesVoz_MouseLeave(sender As Object, e As EventArgs) Handles btnProbarVoz.MouseLeave, btnGuardar.MouseLeave, btnCancelar.MouseLeave, btnAcercaVoces.MouseLeave
        Dim btn As Button = DirectCast(sender, Button)
        Dim prefix As String = GetResourceNamePrefix(btn.Name)
        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceKey As String = prefix & "_up"
            Dim upImage As Object = My.Resources.Resources.ResourceManager.GetObject(resourceKey)
            
            If upImage IsNot Nothing Then
                btn.BackgroundImage = DirectCast(upImage, Image)
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' Shows the "_down" image while the button is pressed; the image changes back when the mouse
    ''' leaves the button.
    ''' </summary>
    Private Sub BotonesVoz_MouseDown(sender As Object, e As MouseEventArgs) Handles btnProbarVoz.MouseDown, btnGuardar.MouseDown, btnCancelar.MouseDown, btnAcercaVoces.MouseDown
        Dim btn As Button = DirectCast(sender, Button)
        Dim prefix As String = GetResourceNamePrefix(btn.Name)
        If Not String.IsNullOrEmpty(prefix) Then
            Dim resourceKey As String = prefix & "_down"
            Dim downImage As Object = My.Resources.Resources.ResourceManager.GetObject(resourceKey)
            
            If downImage IsNot Nothing Then
                btn.BackgroundImage = DirectCast(downImage, Image)
            End If
        End If
    End Sub
End Class
