<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the message loop for the forms under test and reaches into them.</summary>
Friend Module Ui

    ''' <summary>Pumps messages until the condition holds or the time runs out.</summary>
    Friend Function Esperar(condicion As Func(Of Boolean), Optional milisegundos As Integer = 5000) As Boolean
        Dim limite As Date = Date.Now.AddMilliseconds(milisegundos)
        Do
            Application.DoEvents()
            If condicion() Then Return True
            Threading.Thread.Sleep(10)
        Loop While Date.Now < limite
        Return condicion()
    End Function

    Friend Sub Pump(milisegundos As Integer)
        Esperar(Function() False, milisegundos)
    End Sub

    ''' <summary>Settings back to their defaults, so no test sees what another one saved.</summary>
    Friend Sub SettingsPorDefecto()
        ' Mono's Settings.Reset stores empty values, so each default is set by hand.
        For Each p As Configuration.SettingsProperty In AvisosPro.My.Settings.Properties
            AvisosPro.My.Settings(p.Name) = ComponentModel.TypeDescriptor.GetConverter(p.PropertyType).ConvertFromInvariantString(CStr(p.DefaultValue))
        Next
    End Sub

    ''' <summary>A private field's value, declared in the object's class or one of its bases.</summary>
    Friend Function Campo(objeto As Object, nombre As String) As Object
        Dim tipo As Type = objeto.GetType()
        Do
            Dim f As Reflection.FieldInfo = tipo.GetField(nombre, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If f IsNot Nothing Then Return f.GetValue(objeto)
            tipo = tipo.BaseType
        Loop
    End Function

    ''' <summary>The events Form1 schedules, to put one at the current minute or keep the demo's out of a test.</summary>
    Friend Function EventosDe(f As AvisosPro.Form1) As List(Of AvisosPro.Eventos)
        Return CType(Campo(f, "_listaEventos"), List(Of AvisosPro.Eventos))
    End Function

    ''' <summary>The current minute, at least five seconds before it ends.</summary>
    Friend Function MinutoActual() As TimeSpan
        If Date.Now.Second >= 55 Then Pump((61 - Date.Now.Second) * 1000)
        Return New TimeSpan(Date.Now.Hour, Date.Now.Minute, 0)
    End Function

    ''' <summary>A new empty folder for the sound device's output (AUDIO_OUT).</summary>
    Friend Function SalidaDeAudio() As String
        Dim carpeta As String = Path.Combine(Path.GetTempPath(), "avisos-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("AUDIO_OUT", carpeta)
        Return carpeta
    End Function

    ''' <summary>Lengths in seconds of what the device played, in order.</summary>
    Friend Function Reproducidos(carpeta As String) As Double()
        If Not Directory.Exists(carpeta) Then Return New Double() {}
        Return Directory.GetFiles(carpeta, "*.wav").OrderBy(Function(a) a).Select(
            Function(a)
                Using r As New NAudio.Wave.WaveFileReader(a)
                    Return r.TotalTime.TotalSeconds
                End Using
            End Function).ToArray()
    End Function

    Private ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "avisos-canciones")

    ''' <summary>A silent .wav of the given length, 16-bit mono unless a format is given, as a song for the player.</summary>
    Friend Function Cancion(nombre As String, segundos As Integer, Optional formato As NAudio.Wave.WaveFormat = Nothing) As String
        Directory.CreateDirectory(Carpeta)
        Dim ruta As String = Path.Combine(Carpeta, nombre)
        Using w As New NAudio.Wave.WaveFileWriter(ruta, If(formato, New NAudio.Wave.WaveFormat(8000, 16, 1)))
            Dim bytes As Integer = w.WaveFormat.AverageBytesPerSecond * segundos
            w.Write(New Byte(bytes - 1) {}, 0, bytes)
        End Using
        Return ruta
    End Function

End Module

''' <summary>
''' Drives modal windows from inside their own message loop: while it lives it answers each message
''' box (Yes where asked, else OK) keeping its text, and runs its steps in order, each one again
''' on the next tick until it returns True. A step that fails, or the time running out, closes the
''' modal windows so the test can end; the failure is kept in Fallo.
''' </summary>
Friend Class Guion
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Public Fallo As Exception
    Private ReadOnly _pasos As Queue(Of Func(Of Boolean))
    Private ReadOnly _limite As Date = Date.Now.AddSeconds(60)
    Private WithEvents _timer As New Timer With {.Interval = 50}

    Public Sub New(ParamArray pasos As Func(Of Boolean)())
        _pasos = New Queue(Of Func(Of Boolean))(pasos)
        _timer.Start()
    End Sub

    Public ReadOnly Property Terminado As Boolean
        Get
            Return _pasos.Count = 0
        End Get
    End Property

    Private Sub Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Textos.Add(CStr(Campo(f, "msgbox_text")))
                Dim botones As MessageBoxButtons = CType(Campo(f, "msgbox_buttons"), MessageBoxButtons)
                f.DialogResult = If(botones = MessageBoxButtons.YesNo OrElse botones = MessageBoxButtons.YesNoCancel, DialogResult.Yes, DialogResult.OK)
                Return
            End If
        Next
        If Fallo Is Nothing AndAlso Date.Now > _limite Then Fallo = New TimeoutException("steps left: " & _pasos.Count)
        If Fallo Is Nothing AndAlso _pasos.Count > 0 Then
            Try
                If _pasos.Peek()() Then _pasos.Dequeue()
            Catch ex As Exception
                Fallo = ex
            End Try
        End If
        If Fallo IsNot Nothing Then
            For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                f.DialogResult = DialogResult.Cancel
            Next
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class

Friend Module Pasos

    ''' <summary>The open window of that type, or Nothing.</summary>
    Friend Function Abierto(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
    End Function

    ''' <summary>Clicks once its window is open; the click runs after the tick, so it may open a dialog.</summary>
    Friend Function Pulsar(Of T As Form)(boton As Func(Of T, Button)) As Func(Of Boolean)
        Return Function()
                   Dim f As T = Abierto(Of T)()
                   If f Is Nothing Then Return False
                   f.BeginInvoke(New Action(AddressOf boton(f).PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>Acts on the window of that type once it is open.</summary>
    Friend Function Con(Of T As Form)(accion As Action(Of T)) As Func(Of Boolean)
        Return Function()
                   Dim f As T = Abierto(Of T)()
                   If f Is Nothing Then Return False
                   accion(f)
                   Return True
               End Function
    End Function

    ''' <summary>Waits until the window of that type has closed.</summary>
    Friend Function Cerrado(Of T As Form)() As Func(Of Boolean)
        Return Function() Abierto(Of T)() Is Nothing
    End Function

    ''' <summary>Picks a file in the open file dialog.</summary>
    Friend Function ElegirArchivo(ruta As String) As Func(Of Boolean)
        Return Function()
                   Dim dialogo As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
                   If dialogo Is Nothing Then Return False
                   Dim fd As Object = Campo(dialogo, "owner")
                   CType(Campo(fd, "fileNameComboBox"), ComboBox).Text = ruta
                   Dim abrir As Button = CType(Campo(fd, "openSaveButton"), Button)
                   dialogo.BeginInvoke(New Action(AddressOf abrir.PerformClick))
                   Return True
               End Function
    End Function

End Module

''' <summary>
''' The program reads its demo template and sounds beside its executable (Application.StartupPath);
''' under the test host that is the host's folder, so the output folder's copies are placed there
''' for the test and removed afterwards.
''' </summary>
Friend Class DatosJuntoAlHost
    Implements IDisposable

    Private ReadOnly _creadas As New List(Of String)

    Public Sub New()
        For Each carpeta As String In {"Plantillas", "Audios"}
            Dim origen As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, carpeta)
            Dim destino As String = Path.Combine(Application.StartupPath, carpeta)
            If Directory.Exists(destino) Then Continue For
            _creadas.Add(destino)
            For Each archivo As String In Directory.GetFiles(origen, "*", SearchOption.AllDirectories)
                Dim copia As String = destino & archivo.Substring(origen.Length)
                Directory.CreateDirectory(Path.GetDirectoryName(copia))
                File.Copy(archivo, copia)
            Next
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each carpeta As String In _creadas
            Directory.Delete(carpeta, True)
        Next
    End Sub

End Class
