<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs the message loop for the forms under test, and answers their message boxes.</summary>
Friend Module Ui

    ''' <summary>Texts of the message boxes closed while pumping.</summary>
    Friend ReadOnly Property Mensajes As New List(Of String)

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
