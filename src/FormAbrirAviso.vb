Imports System.Windows.Forms
Imports System.IO ' Necesario para leer archivos y directorios

''' <summary>
''' Shown as a modal dialog with the folder path passed to the constructor; after it closes, the
''' caller checks DialogResult and, on OK, reads SelectedFilePath.
''' </summary>
Public Class FormAbrirAviso

    ' Variable para almacenar la ruta de la carpeta de avisos (recibida del principal)
    Private _rutaCarpetaAvisosInmediatos As String

    ' Propiedad pública para que el formulario principal pueda leer la selección
    Public Property SelectedFilePath As String = String.Empty

    ' Constructor del formulario: Recibe la ruta de la carpeta necesaria.
    Public Sub New(ByVal rutaCarpeta As String)
        InitializeComponent()
        ' The same folder is used to list the files and later to rebuild the full path in
        ' btnAbrir_Click, because the list only holds bare file names.
        _rutaCarpetaAvisosInmediatos = rutaCarpeta
        ' Opcional: Cambiar el texto del título para que coincida
        Me.Text = "Abrir Aviso Inmediato"
    End Sub

    ' Evento que se dispara al cargar el formulario.
    Private Sub FormAbrirAviso_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The list is filled once the form is shown, so a missing or unreadable folder is reported
        ' before the user can interact.
        CargarArchivosAviso()
    End Sub

    ' Función principal para leer y mostrar los archivos .txt.
    Private Sub CargarArchivosAviso()
        ' Limpiamos la lista por si acaso ya tiene elementos
        ListBoxArchivos.Items.Clear()

        Try
            ' Directory.Exists returns False for a missing folder and also for a Nothing or empty
            ' path, so those cases take the error branch too.
            If Directory.Exists(_rutaCarpetaAvisosInmediatos) Then

                ' Obtenemos todos los archivos con extensión .txt
                Dim archivos As String() = Directory.GetFiles(_rutaCarpetaAvisosInmediatos, "*.txt")

                ' An empty folder only shows a notice: the dialog stays open with an empty list,
                ' and pressing Abrir then gives the selection warning.
                If archivos.Length > 0 Then
                    ' Each full path is reduced to its file name, e.g. "C:\Avisos\corte.txt"
                    ' becomes "corte.txt".
                    For Each archivoRuta As String In archivos
                        ' Añadimos solo el nombre del archivo al ListBox (sin la ruta completa)
                        ListBoxArchivos.Items.Add(Path.GetFileName(archivoRuta))
                    Next
                Else
                    MessageBox.Show("No se encontraron archivos de aviso en la carpeta.", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                MessageBox.Show("La carpeta de avisos no existe: " & _rutaCarpetaAvisosInmediatos, "Error de Carpeta", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Si la carpeta no existe, cerramos el diálogo.
                Me.Close()
            End If

        Catch ex As Exception
            ' Failures from GetFiles, such as denied access, land here; the message carries the
            ' exception text, and the dialog closes without setting DialogResult to OK.
            MessageBox.Show("Error al cargar los archivos de aviso: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub


    ' Evento de clic del botón "Abrir"
    Private Sub btnAbrir_Click(sender As Object, e As EventArgs) Handles btnAbrir.Click
        ' Example: folder "C:\Avisos" and selected item "corte.txt" give SelectedFilePath
        ' "C:\Avisos\corte.txt"; SelectedFilePath stays String.Empty on every path except this
        ' one.
        If ListBoxArchivos.SelectedItem IsNot Nothing Then
            ' Construimos la ruta completa del archivo seleccionado
            SelectedFilePath = Path.Combine(_rutaCarpetaAvisosInmediatos, ListBoxArchivos.SelectedItem.ToString())

            ' Establecemos el resultado del diálogo a OK para que el formulario principal lo detecte
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            ' With nothing selected, DialogResult is left alone and the dialog remains open.
            MessageBox.Show("Por favor, selecciona un archivo de la lista.", "Selección Requerida", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ' Evento de clic del botón "Cancelar"
    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ' Establecemos el resultado del diálogo a Cancel y cerramos
        Me.DialogResult = DialogResult.Cancel
        ' SelectedFilePath is not touched here, so after a cancel it still holds String.Empty.
        Me.Close()
    End Sub

    Private Sub ListBoxArchivos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxArchivos.SelectedIndexChanged

    End Sub

    Private Sub ListBoxArchivos_DoubleClick(sender As Object, e As EventArgs) Handles ListBoxArchivos.DoubleClick
        ' A double-click with no item selected is ignored silently, unlike the Abrir button, which
        ' warns.
        If ListBoxArchivos.SelectedItem IsNot Nothing Then
            btnAbrir_Click(sender, e) ' Reutilizamos la lógica del botón Abrir
        End If
    End Sub

    ' --- Eventos para los botones Abrir y Cancelar ---
    Private Sub BotonAviso_MouseEnter(sender As Object, e As EventArgs) Handles btnAbrir.MouseEnter, btnCancelar.MouseEnter
        Dim boton As Button = DirectCast(sender, Button)

        ' The match is on the control's Name string, so renaming a button in the designer without
        ' changing these Case values silently stops the image swap.
        Select Case boton.Name
            Case "btnAbrir"
                boton.BackgroundImage = My.Resources.btn_AbrirArchivo_hover
            Case "btnCancelar"
                boton.BackgroundImage = My.Resources.btn_Cancelar_hover
        End Select
    End Sub

    ''' <summary>
    ''' Restores the same resting images the designer assigns at startup.
    ''' </summary>
    Private Sub BotonAviso_MouseLeave(sender As Object, e As EventArgs) Handles btnAbrir.MouseLeave, btnCancelar.MouseLeave
        Dim boton As Button = DirectCast(sender, Button)

        Select Case boton.Name
            Case "btnAbrir"
                boton.BackgroundImage = My.Resources.btn_AbrirArchivo_up
            Case "btnCancelar"
                boton.BackgroundImage = My.Resources.btn_Cancelar_up
        End Select
    End Sub

    ''' <summary>
    ''' Shows the pressed image; the MouseLeave handler sets the resting image again.
    ''' </summary>
    Private Sub BotonAviso_MouseDown(sender As Object, e As MouseEventArgs) Handles btnAbrir.MouseDown, btnCancelar.MouseDown
        Dim boton As Button = DirectCast(sender, Button)

        Select Case boton.Name
            Case "btnAbrir"
                boton.BackgroundImage = My.Resources.btn_AbrirArchivo_down
            Case "btnCancelar"
                boton.BackgroundImage = My.Resources.btn_Cancelar_down
        End Select
    End Sub

    Private Sub BotonAviso_MouseUp(sender As Object, e As MouseEventArgs)
    End Sub


End Class
