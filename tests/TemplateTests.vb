' Tests the template editor, which opens as a modal dialog from the main menu, plus template file
' loading and an event's day texts. A menu item's PerformClick returns only after the modal
' dialogs close. So each test builds its steps first and hands them to a Guion, which runs them
' from its timer inside the dialogs' message loop. Evento bundles the steps for one event: fill
' the event window, pick the sound in the audio viewer, accept, and wait for each window to close.
Imports AvisosPro

Public Class TemplateTests

    Private Shared Function Lineas(p As FormularioPlantillas) As String()
        Return p.lstEventosPlantilla.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Fills the open event window, picks its sound in the audio viewer and accepts it.</summary>
    Private Shared Function Evento(hora As Integer, minuto As Integer, texto As String, sonido As String, ParamArray dias As String()) As Func(Of Boolean)()
        Return {
            Con(Of FormularioEventos)(
                Sub(e)
                    ' The pickers take a full date; today plus the offset gives the wanted value,
                    ' so hour 8 and minute 30 give 08:30.
                    e.dtpHora.Value = Date.Today.AddHours(hora)
                    e.dtpMinutos.Value = Date.Today.AddMinutes(minuto)
                    e.txtTextoAviso.Text = texto
                    For Each dia As String In dias
                        ' Each day is a checkbox found by its control name, searching nested
                        ' containers too.
                        CType(e.Controls.Find(dia, True)(0), CheckBox).Checked = True
                    Next
                End Sub),
            Pulsar(Of FormularioEventos)(Function(e) e.btnSeleccionarSonido),
            Con(Of FormAudiosViewer)(Sub(v) v.lvAudios.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = sonido).Selected = True),
            Pulsar(Of FormAudiosViewer)(Function(v) v.btnSelectAudio),
            Cerrado(Of FormAudiosViewer)(),
            Pulsar(Of FormularioEventos)(Function(e) e.btnAnadirEvento),
            Cerrado(Of FormularioEventos)()}
    End Function

    <Fact>
    Public Sub NewTemplateAddsEditsAndDeletesEventsSortedByTimeAndRefusesToSaveInDemo()
        SettingsPorDefecto()
        ' These arrays are filled by steps while the dialog is open and checked only after
        ' MenuItemNuevo returns.
        Dim antes As String() = Nothing, editado As String() = Nothing, despues As String() = Nothing
        Dim pasos As New List(Of Func(Of Boolean))
        pasos.Add(Pulsar(Of FormularioPlantillas)(Function(p) p.btnAnadirEvento))
        ' 08:30 is added before 07:15, but the expected list shows 07:15 first, so entries are
        ' kept sorted by time.
        pasos.AddRange(Evento(8, 30, "Abrimos", "aviso.wav", "chkLunes", "chkViernes"))
        pasos.Add(Pulsar(Of FormularioPlantillas)(Function(p) p.btnAnadirEvento))
        pasos.AddRange(Evento(7, 15, "Cerramos", "tono.mp3", "chkLunes", "chkMartes", "chkMiercoles", "chkJueves", "chkViernes", "chkSabado", "chkDomingo"))
        pasos.Add(Con(Of FormularioPlantillas)(Sub(p) antes = Lineas(p)))
        pasos.Add(Con(Of FormularioPlantillas)(Sub(p) p.lstEventosPlantilla.SelectedIndex = 1))
        pasos.Add(Pulsar(Of FormularioPlantillas)(Function(p) p.btnEditarEvento))
        ' Index 1 is now the 08:30 Abrimos event; only its hour changes to 6, giving 06:30, which
        ' moves it to the top.
        pasos.Add(Con(Of FormularioEventos)(Sub(e) e.dtpHora.Value = Date.Today.AddHours(6)))
        pasos.Add(Pulsar(Of FormularioEventos)(Function(e) e.btnAnadirEvento))
        ' Each Cerrado step holds the queue until that window is gone, so the next action goes to
        ' the template window again.
        pasos.Add(Cerrado(Of FormularioEventos)())
        pasos.Add(Con(Of FormularioPlantillas)(Sub(p) editado = Lineas(p)))
        pasos.Add(Con(Of FormularioPlantillas)(Sub(p) p.lstEventosPlantilla.SelectedIndex = 1))
        ' Index 1 is now 07:15 Cerramos; Guion answers Yes to the delete confirmation, so one line
        ' remains.
        pasos.Add(Pulsar(Of FormularioPlantillas)(Function(p) p.btnEliminarEvento))
        pasos.Add(Con(Of FormularioPlantillas)(Sub(p) despues = Lineas(p)))
        pasos.Add(Pulsar(Of FormularioPlantillas)(Function(p) p.btnGuardarPlantilla))
        pasos.Add(Pulsar(Of FormularioPlantillas)(Function(p) p.btnCancelar))
        ' The Guion must exist before the menu click so its timer is already running when the
        ' modal loop takes over.
        Using datos As New DatosJuntoAlHost(), f As New Form1(), g As New Guion(pasos.ToArray())
            f.Show()
            f.MenuItemNuevo.PerformClick()
            Assert.Null(g.Fallo)
            ' Terminado means every step ran, so the captured arrays are filled.
            Assert.True(g.Terminado)
            Assert.Equal({"[07:15] Cerramos (Sonido: tono.mp3) - Días: Todos los días", "[08:30] Abrimos (Sonido: aviso.wav) - Días: lunes, viernes"}, antes)
            Assert.Equal({"[06:30] Abrimos (Sonido: aviso.wav) - Días: lunes, viernes", "[07:15] Cerramos (Sonido: tono.mp3) - Días: Todos los días"}, editado)
            Assert.Equal({"[06:30] Abrimos (Sonido: aviso.wav) - Días: lunes, viernes"}, despues)
            Assert.Contains(g.Textos, Function(t) t.StartsWith("¿Estás seguro de que quieres eliminar"))
            Assert.Contains(g.Textos, Function(t) t.StartsWith("Funcionalidad restringida"))
            ' The refused save leaves the demo template loaded as the current one.
            Assert.Equal("Plantilla Actual: PlantillaPruebas", f.lblPlantillaActual.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditCurrentOpensTheLoadedTemplateOrSaysThereIsNone()
        SettingsPorDefecto()
        Dim filas As String() = Nothing
        Using datos As New DatosJuntoAlHost(), f As New Form1(), g As New Guion(Con(Of FormularioPlantillas)(Sub(p) filas = Lineas(p)), Pulsar(Of FormularioPlantillas)(Function(p) p.btnCancelar))
            f.Show()
            f.MenuItemEditar.PerformClick()
            Assert.Equal(5, filas.Length)
            Assert.Equal("[09:00] Evento de pruebas 1 (Sonido: aviso.wav) - Días: Todos los días", filas(0))

            ' Emptying the private path field stands for having no template loaded, so the second
            ' Edit shows a message instead of opening the editor.
            GetType(Form1).GetField("_fullPathPlantillaActual", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, String.Empty)
            f.MenuItemEditar.PerformClick()
            ' Exactly one message: the first Edit opened the editor and showed none.
            Assert.Equal("No hay ninguna plantilla cargada para editar.", g.Textos.Single())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TemplateManagementIsRefusedInDemo()
        SettingsPorDefecto()
        Using datos As New DatosJuntoAlHost(), f As New Form1(), g As New Guion()
            f.Show()
            f.MenuItemAbrir.PerformClick()
            Assert.StartsWith("Funcionalidad restringida", g.Textos.Single())
            Assert.Null(Abierto(Of FormGestionPlantillas)())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ATemplateFileLoadsBackWithTimesDaysAndSoundsAndAMalformedHoraAsMidnight()
        ' One Hora is an ISO 8601 duration (PT8H30M) and the other is a plain "8:30".
        Dim ruta As String = Path.Combine(Path.GetTempPath(), "avisos-plantilla.xml")
        File.WriteAllText(ruta,
            "<ArrayOfEventos>" &
            "<Eventos><Hora>PT8H30M</Hora><Mensaje>Abrimos</Mensaje><RutaSonido>/a/campana.wav</RutaSonido><Activo>true</Activo><DiasSemana><DayOfWeek>Monday</DayOfWeek><DayOfWeek>Friday</DayOfWeek></DiasSemana></Eventos>" &
            "<Eventos><Hora>8:30</Hora><Mensaje>Roto</Mensaje><RutaSonido>/a/b.mp3</RutaSonido><Activo>false</Activo><DiasSemana><DayOfWeek>Sunday</DayOfWeek></DiasSemana></Eventos>" &
            "</ArrayOfEventos>")
        Using p As New FormularioPlantillas(ruta, Path.GetTempPath(), False)
            Dim eventos As List(Of Eventos) = p.EventosCargados
            Assert.Equal(2, eventos.Count)
            ' The malformed Hora loads as midnight and comes first, so the loaded events are
            ' ordered by time: 00:00 before 08:30.
            Assert.Equal(TimeSpan.Zero, eventos(0).Hora)
            Assert.Equal("Roto", eventos(0).Mensaje)
            Assert.False(eventos(0).Activo)
            Assert.Equal(New TimeSpan(8, 30, 0), eventos(1).Hora)
            Assert.Equal("/a/campana.wav", eventos(1).RutaSonido)
            ' The days keep the file's order and are joined by their enum names.
            Assert.Equal("Monday, Friday", String.Join(", ", eventos(1).DiasSemana))
        End Using
    End Sub

    <Fact>
    Public Sub DayTextsAreShortLongOrAllDays()
        Dim e As New Eventos With {.DiasSemana = New List(Of DayOfWeek) From {DayOfWeek.Monday, DayOfWeek.Sunday}}
        ' Both texts list days in DayOfWeek order, which starts at Sunday, so Monday then Sunday
        ' gives "Dom, Lun".
        Assert.Equal("Dom, Lun", e.ObtenerDiasComoCadenaCorta())
        Assert.Equal("domingo, lunes", e.ObtenerDiasComoCadenaLarga())
        e.DiasSemana = [Enum].GetValues(GetType(DayOfWeek)).Cast(Of DayOfWeek)().ToList()
        ' With all seven days the long text becomes a single phrase, while the short one still
        ' lists each day.
        Assert.Equal("Todos los días", e.ObtenerDiasComoCadenaLarga())
        Assert.Equal("Dom, Lun, Mar, Mié, Jue, Vie, Sáb", e.ObtenerDiasComoCadenaCorta())
        e.DiasSemana.Clear()
        ' An empty list gives "Ninguno" in both forms.
        Assert.Equal("Ninguno", e.ObtenerDiasComoCadenaCorta())
        Assert.Equal("Ninguno", e.ObtenerDiasComoCadenaLarga())
    End Sub

End Class
