Imports System.IO

Public Class FormGuardarAviso
    ''' <summary>
    ''' Read this only after the dialog returns OK. It is set before the replace question, so
    ''' answering No leaves it holding the rejected name while the dialog stays open.
    ''' </summary>
    Public Property FileName As String = String.Empty
    Private _folderPath As String

    Public Sub New(ByVal suggestedFileName As String, ByVal folderPath As String)
        InitializeComponent()
        ' The folder must be stored before CargarArchivos runs, because the listing and the later
        ' overwrite check both use it.
        _folderPath = folderPath
        Me.Text = "Guardar Aviso Inmediato"
        txtFileName.Text = suggestedFileName
        CargarArchivos()
    End Sub

    Private Sub CargarArchivos()
        lvArchivosExistentes.Items.Clear()
        Try
            ' If the folder does not exist, the list stays empty and no message is shown.
            If Directory.Exists(_folderPath) Then
                Dim files() As String = Directory.GetFiles(_folderPath, "*.txt")
                For Each file As String In files
                    lvArchivosExistentes.Items.Add(New ListViewItem(Path.GetFileName(file)))
                Next
                If lvArchivosExistentes.Columns.Count > 0 Then
                    ' The single headerless column is sized once here, from the list's width at
                    ' load time.
                    lvArchivosExistentes.Columns(0).Width = lvArchivosExistentes.Width - 5
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error al cargar la lista de archivos: " & ex.Message, "Error de Carga", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGuardar.Click
        If String.IsNullOrWhiteSpace(txtFileName.Text) Then
            MessageBox.Show("Por favor, introduce un nombre de archivo.", "Nombre Requerido", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' A separator or another character not allowed in a file name would leave the folder or
        ' fail the save, so the name is refused here, as FormGuardarPlantilla does.
        If txtFileName.Text.Trim().IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
            MessageBox.Show("El nombre del archivo contiene caracteres inválidos. Por favor, usa solo letras, números, guiones y espacios.", "Nombre Inválido", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        FileName = txtFileName.Text.Trim()
        ' The check ignores case. "aviso" becomes "aviso.txt", "Aviso.TXT" is kept as it is, and
        ' "notas.doc" becomes "notas.doc.txt".
        If Not FileName.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
            FileName &= ".txt"
        End If

        Dim fullPath As String = Path.Combine(_folderPath, FileName)
        If File.Exists(fullPath) Then
            Dim result As DialogResult = MessageBox.Show($"El archivo '{FileName}' ya existe. ¿Quieres reemplazarlo?", "Confirmar Reemplazo", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Answering No returns without closing, so the user can edit the name and try again.
            If result = DialogResult.Yes Then
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvArchivosExistentes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvArchivosExistentes.SelectedIndexChanged
        If lvArchivosExistentes.SelectedItems.Count > 0 Then
            ' Picking a listed file copies its exact name, so saving with it always leads to the
            ' replace question.
            txtFileName.Text = lvArchivosExistentes.SelectedItems(0).Text
        End If
    End Sub
End Class
