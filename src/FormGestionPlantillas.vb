Imports System.IO

Public Class FormGestionPlantillas

    ''' <summary>
    ''' Holds the full path of the chosen template file; it stays an empty string unless the Open
    ''' button (or a double-click) accepts a selection, so callers should read it only when the
    ''' dialog returns OK.
    ''' </summary>
    Public Property SelectedTemplatePath As String = ""
    Private Const CARPETA_PLANTILLAS As String = "Plantillas"
    ' Define la ruta de la carpeta en el directorio de la aplicación
    Private ReadOnly _rutaCarpetaPlantillas As String = Path.Combine(Application.StartupPath, CARPETA_PLANTILLAS)

    ''' <summary>
    ''' InitializeComponent must run first because the list view it creates is filled by the load
    ''' call; the folder is created beforehand so the first listing finds it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Asegurarse de que el directorio de plantillas exista
        If Not Directory.Exists(_rutaCarpetaPlantillas) Then
            Directory.CreateDirectory(_rutaCarpetaPlantillas)
        End If

        CargarListaPlantillas()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch on every call, which is how the view stays in step with the
    ''' folder after a delete; each item shows the name without extension and keeps the full path in
    ''' Tag for the button handlers.
    ''' </summary>
    Private Sub CargarListaPlantillas()
        lvPlantillas.Items.Clear()
        Try
            If Directory.Exists(_rutaCarpetaPlantillas) Then
                ' Only files directly in the folder are listed, in the order the file system
                ' returns them, with no sorting or subfolder search.
                Dim archivos As String() = Directory.GetFiles(_rutaCarpetaPlantillas, "*.xml")
                For Each rutaArchivo As String In archivos
                    Dim nombreArchivo As String = Path.GetFileNameWithoutExtension(rutaArchivo)
                    Dim item As New ListViewItem(nombreArchivo)
                    item.Tag = rutaArchivo
                    lvPlantillas.Items.Add(item)
                Next
            End If
        Catch ex As Exception
            ' Any exception stops the loop, so the list keeps whatever items were added before the
            ' failure.
            MessageBox.Show("Error al cargar la lista de plantillas: " & ex.Message, "Error de Carga", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnAbrirPlantilla_Click(sender As Object, e As EventArgs) Handles btnAbrirPlantilla.Click
        ' Only the first selected item is used, so if several items are selected the others are
        ' ignored.
        If lvPlantillas.SelectedItems.Count > 0 Then
            Dim selectedFullPath As String = lvPlantillas.SelectedItems(0).Tag.ToString()
            Me.SelectedTemplatePath = selectedFullPath
            ' The caller tells Open from Cancel or the window's close box by this result, not by
            ' the path property.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Por favor, selecciona una plantilla de la lista.", "Selección Requerida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnBorrarPlantilla_Click(sender As Object, e As EventArgs) Handles btnBorrarPlantilla.Click
        ' Uses the same selection rule as Open: the first selected item's Tag path.
        If lvPlantillas.SelectedItems.Count > 0 Then
            Dim selectedFullPath As String = lvPlantillas.SelectedItems(0).Tag.ToString()
            ' The confirmation shows the file name with its extension, unlike the list, which
            ' hides it.
            Dim selectedName As String = Path.GetFileName(selectedFullPath)
            If MessageBox.Show($"¿Estás seguro de que quieres borrar la plantilla '{selectedName}'?",
                           "Confirmar Borrado", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then

                Try
                    ' The list is reloaded only when the file existed and was deleted; a failed
                    ' delete leaves both file and list unchanged and reports the error.
                    If File.Exists(selectedFullPath) Then
                        File.Delete(selectedFullPath)
                        CargarListaPlantillas()
                    End If
                Catch ex As Exception
                    MessageBox.Show("Error al borrar el archivo: " & ex.Message, "Error de Borrado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        Else
            MessageBox.Show("Por favor, selecciona una plantilla de la lista para borrar.", "Selección Requerida", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnCancelarPlantilla_Click(sender As Object, e As EventArgs) Handles btnCancelarPlantilla.Click
        ' SelectedTemplatePath is left as it was, so a cancelled dialog returns no new path.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvPlantillas_DoubleClick(sender As Object, e As EventArgs) Handles lvPlantillas.DoubleClick
        ' Double-clicking reuses the Open logic, including its selection check and message.
        btnAbrirPlantilla_Click(sender, e)
    End Sub

    ' --------------------------------------------------------------------------------
    ' LÓGICA DE EFECTOS VISUALES PARA BOTONES DEL GESTOR
    ' --------------------------------------------------------------------------------

    Private Sub BotonGestion_MouseEnter(sender As Object, e As EventArgs) Handles btnAbrirPlantilla.MouseEnter, btnCancelarPlantilla.MouseEnter, btnBorrarPlantilla.MouseEnter
        ' One handler serves all three buttons and picks the image by control Name, so renaming a
        ' button in the designer leaves it without hover images and raises no error.
        Dim btn = CType(sender, Windows.Forms.Button)

        Select Case btn.Name
            Case "btnAbrirPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_AbrirArchivo_hover
            Case "btnBorrarPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_BorrarArchivo_hover
            Case "btnCancelarPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_Cancelar_hover
        End Select
    End Sub

    Private Sub BotonGestion_MouseLeave(sender As Object, e As EventArgs) Handles btnAbrirPlantilla.MouseLeave, btnCancelarPlantilla.MouseLeave, btnBorrarPlantilla.MouseLeave
        ' Restores each button's resting image, the same one the designer assigns at startup.
        Dim btn = CType(sender, Windows.Forms.Button)

        Select Case btn.Name
            Case "btnAbrirPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_AbrirArchivo_up
            Case "btnBorrarPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_BorrarArchivo_up
            Case "btnCancelarPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_Cancelar_up
        End Select
    End Sub

    Private Sub BotonGestion_MouseDown(sender As Object, e As MouseEventArgs) Handles btnAbrirPlantilla.MouseDown, btnCancelarPlantilla.MouseDown, btnBorrarPlantilla.MouseDown
        Dim btn = CType(sender, Windows.Forms.Button)

        Select Case btn.Name
            Case "btnAbrirPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_AbrirArchivo_down
            Case "btnBorrarPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_BorrarArchivo_down
            Case "btnCancelarPlantilla"
                btn.BackgroundImage = My.Resources.Resources.btn_Cancelar_down
        End Select
    End Sub

    Private Sub BotonGestion_MouseUp(sender As Object, e As MouseEventArgs) Handles btnAbrirPlantilla.MouseUp, btnCancelarPlantilla.MouseUp, btnBorrarPlantilla.MouseUp
        Dim btn = CType(sender, Windows.Forms.Button)

        ' Cursor.Position is in screen coordinates, so it is converted to the button's own
        ' coordinates first; for example a release at client point (100, 10) on the 90x50 Open
        ' button falls outside and shows the up image, while (40, 20) shows hover.
        If btn.ClientRectangle.Contains(btn.PointToClient(Cursor.Position)) Then
            Select Case btn.Name
                Case "btnAbrirPlantilla"
                    btn.BackgroundImage = My.Resources.Resources.btn_AbrirArchivo_hover
                Case "btnBorrarPlantilla"
                    btn.BackgroundImage = My.Resources.Resources.btn_BorrarArchivo_hover
                Case "btnCancelarPlantilla"
                    btn.BackgroundImage = My.Resources.Resources.btn_Cancelar_hover
            End Select
        Else
            Select Case btn.Name
                Case "btnAbrirPlantilla"
                    btn.BackgroundImage = My.Resources.Resources.btn_AbrirArchivo_up
                Case "btnBorrarPlantilla"
                    btn.BackgroundImage = My.Resources.Resources.btn_BorrarArchivo_up
                Case "btnCancelarPlantilla"
                    btn.BackgroundImage = My.Resources.Resources.btn_Cancelar_up
            End Select
        End If
    End Sub

End Class
