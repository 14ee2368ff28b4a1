<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the message loop for the forms under test, and answers their message boxes.</summary>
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

    ''' <summary>The events Form1 schedules, to put one at the current minute.</summary>
    Friend Function EventosDe(f As AvisosPro.Form1) As List(Of AvisosPro.Eventos)
        Return CType(GetType(AvisosPro.Form1).GetField("_listaEventos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), List(Of AvisosPro.Eventos))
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

    ''' <summary>A silent .wav of the given length, as a song for the player.</summary>
    Friend Function Cancion(nombre As String, segundos As Integer) As String
        Directory.CreateDirectory(Carpeta)
        Dim ruta As String = Path.Combine(Carpeta, nombre)
        Using w As New NAudio.Wave.WaveFileWriter(ruta, New NAudio.Wave.WaveFormat(8000, 16, 1))
            w.Write(New Byte(16000 * segundos - 1) {}, 0, 16000 * segundos)
        End Using
        Return ruta
    End Function

End Module

''' <summary>Closes the message boxes that open while it lives, keeping their texts.</summary>
Friend Class Mensajes
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Private WithEvents _timer As New Timer With {.Interval = 50}

    Public Sub New()
        _timer.Start()
    End Sub

    Private Sub Cerrar(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.GetType().Name = "MessageBoxForm" Then
                Textos.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class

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
