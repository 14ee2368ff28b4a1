Imports System.Management ' <-- Necesario para acceder a la información del hardware
Imports System.Security.Cryptography ' <-- Para usar MD5
Imports System.Text ' <-- Para usar StringBuilder
Public Class FormularioRegistro

    ' Propiedad pública para indicar si la activación fue exitosa
    Public Property ActivacionExitosa As Boolean = False

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
    End Sub

    Private Sub FormularioRegistro_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Generar y mostrar el ID de Hardware al cargar el formulario
        txtHardwareID.Text = GenerarHardwareID()
        lblMensaje.Text = "" ' Limpiar mensaje al cargar
        ' --- MODIFICACIÓN: AÑADIR INSTRUCCIONES ---
        ' Instrucciones sobre cómo obtener la licencia
        lblInstrucciones.Text = "Para activar el programa, sigue estos pasos:" & Environment.NewLine &
                                "1. Copia el 'ID de Hardware' que aparece abajo." & Environment.NewLine &
                                "2. Visita nuestra página web (dalsara.com) y ve a la sección de compra." & Environment.NewLine &
                                "3. Después del proceso de compra, rellena el formulario con todos los datos, introduce este 'ID de Hardware' y envía el correo." & Environment.NewLine &
                                "4. Tras completar el proceso, recibirás la 'Clave de Licencia' en tu correo electrónico." & Environment.NewLine &
                                "5. Introduce esa 'Clave de Licencia' en el campo de abajo y haz clic en 'Activar'."
        ' --- FIN MODIFICACIÓN ---
    End Sub

    Private Function GenerarHardwareID() As String
        Dim sb As New StringBuilder()

        Try
            ' Obtener el ID de la CPU
            For Each wmi As ManagementObject In New System.Management.ManagementObjectSearcher("SELECT ProcessorId FROM Win32_Processor").Get()
                If wmi("ProcessorId") IsNot Nothing Then
                    sb.Append(wmi("ProcessorId").ToString().Trim())
                End If
            Next

            ' Obtener el número de serie de la Placa Base
            For Each wmi As ManagementObject In New System.Management.ManagementObjectSearcher("SELECT SerialNumber FROM Win32_BaseBoard").Get()
                If wmi("SerialNumber") IsNot Nothing Then
                    sb.Append(wmi("SerialNumber").ToString().Trim())
                End If
            Next

        Catch ex As Exception
            ' Manejar errores si WMI no está disponible o no tiene permisos
            lblMensaje.Text = "Error al generar ID de Hardware: " & ex.Message
            lblMensaje.ForeColor = Drawing.Color.Red
            Return "ERROR_GENERANDO_ID"
        End Try

        ' Si no se obtuvo nada (muy raro), devolver un ID de advertencia
        If sb.Length = 0 Then
            Return "ID_NO_DISPONIBLE"
        End If

        ' Generar un hash de la cadena combinada para tener un ID más consistente
        Using md5Hash As MD5 = MD5.Create()
            Dim data As Byte() = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(sb.ToString()))
            Dim sBuilder As New StringBuilder()
            For i As Integer = 0 To data.Length - 1
                sBuilder.Append(data(i).ToString("X2")) ' Convierte byte a hexadecimal
            Next
            Return sBuilder.ToString().ToUpper() ' Devolver el hash en mayúsculas
        End Using

    End Function

    Private Sub btnCopiarID_Click(sender As Object, e As EventArgs) Handles btnCopiarID.Click
        Try
            If Not String.IsNullOrEmpty(txtHardwareID.Text) AndAlso txtHardwareID.Text <> "ERROR_GENERANDO_ID" AndAlso txtHardwareID.Text <> "ID_NO_DISPONIBLE" Then
                Clipboard.SetText(txtHardwareID.Text)
                lblMensaje.Text = "ID de Hardware copiado al portapapeles."
                lblMensaje.ForeColor = Drawing.Color.Green
            Else
                lblMensaje.Text = "No hay un ID de Hardware válido para copiar."
                lblMensaje.ForeColor = Drawing.Color.Red
            End If
        Catch ex As Exception
            lblMensaje.Text = "Error al copiar ID: " & ex.Message
            lblMensaje.ForeColor = Drawing.Color.Red
        End Try
    End Sub

    Private Sub txtClaveLicencia_KeyDown(sender As Object, e As KeyEventArgs) Handles txtClaveLicencia.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True ' Evita el sonido "beep" del sistema
            btnActivar.PerformClick() ' Simula un clic en el botón Activar
        End If
    End Sub

    Private Sub btnActivar_Click(sender As Object, e As EventArgs) Handles btnActivar.Click
        Dim hardwareID As String = txtHardwareID.Text.Trim()
        Dim claveLicenciaUsuario As String = txtClaveLicencia.Text.Trim()
        ' 1. Validar que se haya introducido una clave
        If String.IsNullOrEmpty(claveLicenciaUsuario) Then
            lblMensaje.Text = "Por favor, introduce la clave de licencia."
            lblMensaje.ForeColor = Drawing.Color.Red
            Return
        End If

        ' 2. Validar que el Hardware ID sea válido (no indicando error)
        If hardwareID = "ERROR_GENERANDO_ID" OrElse hardwareID = "ID_NO_DISPONIBLE" Then
            lblMensaje.Text = "No se pudo generar un ID de Hardware válido. No se puede activar."
            lblMensaje.ForeColor = Drawing.Color.Red
            Return
        End If

        ' 3. Generar la clave de licencia ESPERADA para este Hardware ID LOCALMENTE
        '    ¡PRECAUCIÓN! La lógica de generación siempre estará expuesta si se hace en el cliente.
        Dim claveLicenciaEsperada As String = GenerarClaveLicenciaEsperada(hardwareID)

        ' 4. Comparar la clave introducida por el usuario con la clave generada localmente
        '    Usamos comparación insensible a mayúsculas/minúsculas
        If claveLicenciaUsuario.Equals(claveLicenciaEsperada, StringComparison.OrdinalIgnoreCase) Then
            ' 5. Si las claves coinciden, la activación fue exitosa
            ActivacionExitosa = True
            lblMensaje.Text = "¡Programa activado con éxito!"
            lblMensaje.ForeColor = Drawing.Color.Green
            Me.DialogResult = DialogResult.OK ' Indica éxito al formulario que lo llamó
            Me.Close()
        Else
            ' 6. Si las claves no coinciden, la activación falló
            ActivacionExitosa = False
            lblMensaje.Text = "Clave de licencia incorrecta. Por favor, verifica e inténtalo de nuevo."
            lblMensaje.ForeColor = Drawing.Color.Red
        End If
    End Sub

    ' --- Función para generar la clave esperada (DEBE COINCIDIR CON LA LÓGICA DE LA PÁGINA WEB) ---
    ' !!! ADVERTENCIA DE SEGURIDAD: Si esta clave se genera en el cliente, siempre será vulnerable
    ' a ser descubierta observando el código/binario o mediante ingeniería inversa.
    ' Para una seguridad real, la generación y comparación de la licencia debe hacerse en un servidor.
    ' !!!
    Private Function GenerarClaveLicenciaEsperada(hardwareID As String) As String
        ' Concatenar el Hardware ID con un "secreto"
        Dim combined As String = hardwareID.ToUpper() & "<LICENSE_SECRET>" ' Debe ser EXACTO al de la página web

        ' Generar un hash de la cadena combinada (usando el mismo algoritmo que en la web)
        ' Nota: Para que el resultado sea idéntico al de la web, hay que usar exactamente el mismo
        ' algoritmo de hash y el mismo encoding (UTF8).
        Using md5Hash As MD5 = MD5.Create()
            Dim data As Byte() = md5Hash.ComputeHash(Encoding.UTF8.GetBytes(combined))
            Dim sBuilder As New StringBuilder()
            For i As Integer = 0 To data.Length - 1
                sBuilder.Append(data(i).ToString("X2")) ' Convierte byte a hexadecimal
            Next
            Return sBuilder.ToString().ToUpper() ' Devolver el hash en mayúsculas
        End Using
    End Function
    ' --- FIN DE Función para generar la clave esperada ---

    Private Sub btnCancelar_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        ActivacionExitosa = False
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ' --- INICIO: Manejador para ir diréctamente a la web ---
    Private Sub lnkDalsaraWeb2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDalsaraWeb2.LinkClicked
        Try
            ' --- CAMBIO IMPORTANTE: Poner el color a visitado ---
            lnkDalsaraWeb2.LinkVisited = True
            ' --- FIN CAMBIO IMPORTANTE ---

            ' Usar Process.Start para abrir el enlace en el navegador predeterminado del usuario
            System.Diagnostics.Process.Start("https://dalsara.com")
        Catch ex As Exception
            ' Manejar cualquier error que pueda ocurrir al intentar abrir el navegador
            MessageBox.Show("No se pudo abrir el enlace web: " & ex.Message, "Error al Abrir Enlace", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ' --- FIN: Manejador para ir diréctamente a la web ---

    ' --- Manejadores de eventos para efectos de imagen de fondo ---

    ' Manejador de evento MouseEnter
    Private Sub BotonRegistro_MouseEnter(sender As Object, e As EventArgs) Handles btnCopiarID.MouseEnter, btnActivar.MouseEnter, btnCancelar.MouseEnter
        Dim btn As Button = TryCast(sender, Button)
        If btn IsNot Nothing AndAlso Not btn.IsDisposed Then
            Select Case btn.Name ' Usamos el Name del botón para diferenciarlos
                Case "btnCopiarID"
                    btn.BackgroundImage = My.Resources.btn_CopiarID_hover
                Case "btnActivar"
                    btn.BackgroundImage = My.Resources.btn_Activar_hover
                Case "btnCancelar"
                    btn.BackgroundImage = My.Resources.btn_Cancelar_hover
                Case Else
                    ' No cambiar la imagen para otros botones si los hubiera
            End Select
        End If
    End Sub

    ' Manejador de evento MouseLeave
    Private Sub BotonRegistro_MouseLeave(sender As Object, e As EventArgs) Handles btnCopiarID.MouseLeave, btnActivar.MouseLeave, btnCancelar.MouseLeave
        Dim btn As Button = TryCast(sender, Button)
        If btn IsNot Nothing AndAlso Not btn.IsDisposed Then
            Select Case btn.Name ' Usamos el Name del botón para diferenciarlos
                Case "btnCopiarID"
                    btn.BackgroundImage = My.Resources.btn_CopiarID_up
                Case "btnActivar"
                    btn.BackgroundImage = My.Resources.btn_Activar_up
                Case "btnCancelar"
                    btn.BackgroundImage = My.Resources.btn_Cancelar_up
                Case Else
                    ' No cambiar la imagen para otros botones
            End Select
        End If
    End Sub

    ' Manejador de evento MouseDown
    Private Sub BotonRegistro_MouseDown(sender As Object, e As MouseEventArgs) Handles btnCopiarID.MouseDown, btnActivar.MouseDown, btnCancelar.MouseDown
        Dim btn As Button = TryCast(sender, Button)
        If btn IsNot Nothing AndAlso Not btn.IsDisposed AndAlso e.Button = MouseButtons.Left Then
            Select Case btn.Name ' Usamos el Name del botón para diferenciarlos
                Case "btnCopiarID"
                    btn.BackgroundImage = My.Resources.btn_CopiarID_down
                Case "btnActivar"
                    btn.BackgroundImage = My.Resources.btn_Activar_down
                Case "btnCancelar"
                    btn.BackgroundImage = My.Resources.btn_Cancelar_down
                Case Else
                    ' No cambiar la imagen para otros botones
            End Select
        End If
    End Sub

    ' Manejador de evento MouseUp
    Private Sub BotonRegistro_MouseUp(sender As Object, e As MouseEventArgs) Handles btnCopiarID.MouseUp, btnActivar.MouseUp, btnCancelar.MouseUp
        Dim btn As Button = TryCast(sender, Button)
        If btn IsNot Nothing AndAlso Not btn.IsDisposed Then
            ' Verificar si el mouse está sobre el botón cuando se libera
            If btn.ClientRectangle.Contains(btn.PointToClient(Cursor.Position)) Then
                ' El mouse está sobre el botón al soltar, poner estado "hover"
                Select Case btn.Name ' Usamos el Name del botón para diferenciarlos
                    Case "btnCopiarID"
                        btn.BackgroundImage = My.Resources.btn_CopiarID_hover
                    Case "btnActivar"
                        btn.BackgroundImage = My.Resources.btn_Activar_hover
                    Case "btnCancelar"
                        btn.BackgroundImage = My.Resources.btn_Cancelar_hover
                    Case Else
                        ' No cambiar la imagen para otros botones
                End Select
            Else
                ' El mouse no está sobre el botón al soltar, poner estado "normal"
                ' Forzar aquí para asegurar que vuelva al estado normal inmediatamente
                Select Case btn.Name ' Usamos el Name del botón para diferenciarlos
                    Case "btnCopiarID"
                        btn.BackgroundImage = My.Resources.btn_CopiarID_up
                    Case "btnActivar"
                        btn.BackgroundImage = My.Resources.btn_Activar_up
                    Case "btnCancelar"
                        btn.BackgroundImage = My.Resources.btn_Cancelar_up
                    Case Else
                        ' No cambiar la imagen para otros botones
                End Select
            End If
        End If
    End Sub
    ' --- FIN DE Manejadores de eventos para efectos de imagen de fondo ---
    Private Sub lblInstrucciones_Click(sender As Object, e As EventArgs) Handles lblInstrucciones.Click

    End Sub
End Class
