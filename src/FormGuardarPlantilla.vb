Imports System.IO

Public Class FormGuardarPlantilla
    Private Const CARPETA_PLANTILLAS As String = "Plantillas"
    ''' <summary>
    ''' Built once in the constructor from the startup folder; both the listing and the overwrite
    ''' check use it, so they always look at the same folder.
    ''' </summary>
    Private ReadOnly _rutaCarpetaPlantillas As String

    ''' <summary>
    ''' Set only when the user confirms, to the trimmed name plus ".xml": for example "  Avisos "
    ''' becomes "Avisos.xml". It stays unset after a cancel.
    ''' </summary>
    Property FileName As String

    Public Sub New(suggestedFileName As String)
        ' This must run before CargarArchivosExistentes, which reads the path.
        _rutaCarpetaPlantillas = System.IO.Path.Combine(Application.StartupPath, CARPETA_PLANTILLAS)
        InitializeComponent()
        txtNombrePlantilla.Text = suggestedFileName
        CargarArchivosExistentes()
    End Sub

    Private Sub CargarArchivosExistentes()
        If Not Directory.Exists(_rutaCarpetaPlantillas) Then
            Directory.CreateDirectory(_rutaCarpetaPlantillas)
        End If
        ' Only .xml files are listed, without their extension, so each entry matches what the user
        ' would type.
        Dim archivos = Directory.GetFiles(_rutaCarpetaPlantillas, "*.xml")
        For Each archivo As String In archivos
            lvPlantillasExistentes.Items.Add(System.IO.Path.GetFileNameWithoutExtension(archivo))
        Next
    End Sub

    Private Sub btnGuardarPlantilla_Click(sender As Object, e As EventArgs) Handles btnGuardarPlantilla.Click
        ' Leading and trailing spaces are dropped, so a name of only blanks counts as empty.
        Dim nombreArchivo = txtNombrePlantilla.Text.Trim()
        If String.IsNullOrWhiteSpace(nombreArchivo) Then
            MessageBox.Show("Por favor, introduce un nombre para la plantilla.", "Nombre Requerido", MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim invalidChars = Path.GetInvalidFileNameChars()
        If nombreArchivo.IndexOfAny(invalidChars) >= 0 Then
            MessageBox.Show("El nombre del archivo contiene caracteres inválidos. Por favor, usa solo letras, números, guiones y espacios.", "Nombre Inválido", MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The trimmed name is checked, so "Avisos" matches the listed file Avisos.xml.
        If File.Exists(System.IO.Path.Combine(_rutaCarpetaPlantillas, nombreArchivo & ".xml")) Then
            Dim result = MessageBox.Show(String.Format("El archivo '{0}.xml' ya existe. ¿Quieres sobrescribirlo?", nombreArchivo), "Confirmar Sobrescribir", MessageBoxButtons.YesNo,
                                         MessageBoxIcon.Warning)
            ' Only No aborts; Yes goes on to accept the name.
            If result = DialogResult.No Then
                Exit Sub
            End If
        End If

        FileName = nombreArchivo & ".xml"
        ' The caller should read FileName only when the dialog returns OK.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancelarPlantilla_Click(sender As Object, e As EventArgs) Handles btnCancelarPlantilla.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
