<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormReproductorMP3
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReproductorMP3))
        Me.lblTituloCancion = New System.Windows.Forms.Label()
        Me.pbProgreso = New System.Windows.Forms.ProgressBar()
        Me.lblTiempoActual = New System.Windows.Forms.Label()
        Me.lblTiempoTotal = New System.Windows.Forms.Label()
        Me.tbVolumen = New System.Windows.Forms.TrackBar()
        Me.btnAnterior = New System.Windows.Forms.Button()
        Me.btnSiguiente = New System.Windows.Forms.Button()
        Me.btnReproducir = New System.Windows.Forms.Button()
        Me.btnDetener = New System.Windows.Forms.Button()
        Me.lbListaReproduccion = New System.Windows.Forms.ListBox()
        Me.btnCargarArchivos = New System.Windows.Forms.Button()
        Me.btnMinimizar = New System.Windows.Forms.Button()
        Me.btnCerrar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblValorVolumen = New System.Windows.Forms.Label()
        Me.lblVolumenSubir = New System.Windows.Forms.Label()
        Me.lblVolumen = New System.Windows.Forms.Label()
        Me.lblVolumenMenos = New System.Windows.Forms.Label()
        Me.pnlVisualizador = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRepetirCancion = New System.Windows.Forms.Button()
        Me.btnReproAleatoria = New System.Windows.Forms.Button()
        Me.btnReproSecuencial = New System.Windows.Forms.Button()
        Me.lblModoPrueba = New System.Windows.Forms.Label()
        Me.AxWindowsMediaPlayer1 = New AxWMPLib.AxWindowsMediaPlayer()
        CType(Me.tbVolumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlVisualizador.SuspendLayout()
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTituloCancion
        '
        Me.lblTituloCancion.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTituloCancion.ForeColor = System.Drawing.Color.DimGray
        Me.lblTituloCancion.Location = New System.Drawing.Point(426, 5)
        Me.lblTituloCancion.Name = "lblTituloCancion"
        Me.lblTituloCancion.Size = New System.Drawing.Size(434, 28)
        Me.lblTituloCancion.TabIndex = 0
        Me.lblTituloCancion.Text = "Ninguna canción cargada"
        Me.lblTituloCancion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbProgreso
        '
        Me.pbProgreso.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbProgreso.Location = New System.Drawing.Point(421, 36)
        Me.pbProgreso.Name = "pbProgreso"
        Me.pbProgreso.Size = New System.Drawing.Size(445, 18)
        Me.pbProgreso.TabIndex = 1
        '
        'lblTiempoActual
        '
        Me.lblTiempoActual.AutoSize = True
        Me.lblTiempoActual.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTiempoActual.Location = New System.Drawing.Point(428, 58)
        Me.lblTiempoActual.Name = "lblTiempoActual"
        Me.lblTiempoActual.Size = New System.Drawing.Size(44, 18)
        Me.lblTiempoActual.TabIndex = 2
        Me.lblTiempoActual.Text = "00:00"
        '
        'lblTiempoTotal
        '
        Me.lblTiempoTotal.AutoSize = True
        Me.lblTiempoTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTiempoTotal.Location = New System.Drawing.Point(819, 58)
        Me.lblTiempoTotal.Name = "lblTiempoTotal"
        Me.lblTiempoTotal.Size = New System.Drawing.Size(44, 18)
        Me.lblTiempoTotal.TabIndex = 3
        Me.lblTiempoTotal.Text = "00:00"
        '
        'tbVolumen
        '
        Me.tbVolumen.BackColor = System.Drawing.Color.Silver
        Me.tbVolumen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbVolumen.Location = New System.Drawing.Point(25, 6)
        Me.tbVolumen.Maximum = 100
        Me.tbVolumen.Name = "tbVolumen"
        Me.tbVolumen.Size = New System.Drawing.Size(389, 45)
        Me.tbVolumen.TabIndex = 4
        Me.tbVolumen.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'btnAnterior
        '
        Me.btnAnterior.BackColor = System.Drawing.Color.Silver
        Me.btnAnterior.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAnterior.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnAnterior.Location = New System.Drawing.Point(4, 6)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Size = New System.Drawing.Size(102, 48)
        Me.btnAnterior.TabIndex = 5
        Me.btnAnterior.UseVisualStyleBackColor = False
        '
        'btnSiguiente
        '
        Me.btnSiguiente.BackColor = System.Drawing.Color.Silver
        Me.btnSiguiente.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSiguiente.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnSiguiente.Location = New System.Drawing.Point(225, 4)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(102, 50)
        Me.btnSiguiente.TabIndex = 6
        Me.btnSiguiente.UseVisualStyleBackColor = False
        '
        'btnReproducir
        '
        Me.btnReproducir.BackColor = System.Drawing.Color.Silver
        Me.btnReproducir.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnReproducir.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnReproducir.Location = New System.Drawing.Point(113, 5)
        Me.btnReproducir.Name = "btnReproducir"
        Me.btnReproducir.Size = New System.Drawing.Size(102, 50)
        Me.btnReproducir.TabIndex = 7
        Me.btnReproducir.UseVisualStyleBackColor = False
        '
        'btnDetener
        '
        Me.btnDetener.BackColor = System.Drawing.Color.Silver
        Me.btnDetener.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDetener.Font = New System.Drawing.Font("Webdings", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnDetener.Location = New System.Drawing.Point(336, 4)
        Me.btnDetener.Name = "btnDetener"
        Me.btnDetener.Size = New System.Drawing.Size(102, 50)
        Me.btnDetener.TabIndex = 8
        Me.btnDetener.UseVisualStyleBackColor = False
        '
        'lbListaReproduccion
        '
        Me.lbListaReproduccion.BackColor = System.Drawing.Color.GhostWhite
        Me.lbListaReproduccion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbListaReproduccion.FormattingEnabled = True
        Me.lbListaReproduccion.ItemHeight = 16
        Me.lbListaReproduccion.Location = New System.Drawing.Point(11, 18)
        Me.lbListaReproduccion.Name = "lbListaReproduccion"
        Me.lbListaReproduccion.Size = New System.Drawing.Size(404, 324)
        Me.lbListaReproduccion.TabIndex = 9
        '
        'btnCargarArchivos
        '
        Me.btnCargarArchivos.BackgroundImage = My.Resources.btn_CargarArchivosMP3_up
        Me.btnCargarArchivos.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCargarArchivos.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCargarArchivos.FlatAppearance.BorderSize = 0
        Me.btnCargarArchivos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCargarArchivos.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!)
        Me.btnCargarArchivos.ForeColor = System.Drawing.Color.Transparent
        Me.btnCargarArchivos.Location = New System.Drawing.Point(9, 6)
        Me.btnCargarArchivos.Name = "btnCargarArchivos"
        Me.btnCargarArchivos.Size = New System.Drawing.Size(134, 50)
        Me.btnCargarArchivos.TabIndex = 10
        Me.btnCargarArchivos.UseVisualStyleBackColor = True
        '
        'btnMinimizar
        '
        Me.btnMinimizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMinimizar.BackgroundImage = My.Resources.btn_Minimizar_up
        Me.btnMinimizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMinimizar.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnMinimizar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMinimizar.FlatAppearance.BorderSize = 0
        Me.btnMinimizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMinimizar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinimizar.ForeColor = System.Drawing.Color.Transparent
        Me.btnMinimizar.Location = New System.Drawing.Point(197, 7)
        Me.btnMinimizar.Name = "btnMinimizar"
        Me.btnMinimizar.Size = New System.Drawing.Size(120, 50)
        Me.btnMinimizar.TabIndex = 11
        Me.btnMinimizar.UseVisualStyleBackColor = True
        '
        'btnCerrar
        '
        Me.btnCerrar.BackColor = System.Drawing.Color.Silver
        Me.btnCerrar.BackgroundImage = My.Resources.btn_Cerrar_up
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCerrar.FlatAppearance.BorderSize = 0
        Me.btnCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.Transparent
        Me.btnCerrar.Location = New System.Drawing.Point(339, 7)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(89, 50)
        Me.btnCerrar.TabIndex = 12
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnDetener)
        Me.Panel1.Controls.Add(Me.btnAnterior)
        Me.Panel1.Controls.Add(Me.btnSiguiente)
        Me.Panel1.Controls.Add(Me.btnReproducir)
        Me.Panel1.Location = New System.Drawing.Point(421, 77)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(445, 64)
        Me.Panel1.TabIndex = 13
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lblValorVolumen)
        Me.Panel2.Controls.Add(Me.lblVolumenSubir)
        Me.Panel2.Controls.Add(Me.lblVolumen)
        Me.Panel2.Controls.Add(Me.lblVolumenMenos)
        Me.Panel2.Controls.Add(Me.tbVolumen)
        Me.Panel2.Location = New System.Drawing.Point(421, 210)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(445, 57)
        Me.Panel2.TabIndex = 14
        '
        'lblValorVolumen
        '
        Me.lblValorVolumen.AutoSize = True
        Me.lblValorVolumen.Font = New System.Drawing.Font("Segoe UI", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValorVolumen.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblValorVolumen.Location = New System.Drawing.Point(205, 23)
        Me.lblValorVolumen.Name = "lblValorVolumen"
        Me.lblValorVolumen.Size = New System.Drawing.Size(34, 25)
        Me.lblValorVolumen.TabIndex = 8
        Me.lblValorVolumen.Text = "50"
        '
        'lblVolumenSubir
        '
        Me.lblVolumenSubir.AutoSize = True
        Me.lblVolumenSubir.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolumenSubir.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblVolumenSubir.Location = New System.Drawing.Point(407, 1)
        Me.lblVolumenSubir.Name = "lblVolumenSubir"
        Me.lblVolumenSubir.Size = New System.Drawing.Size(31, 31)
        Me.lblVolumenSubir.TabIndex = 7
        Me.lblVolumenSubir.Text = "+"
        Me.lblVolumenSubir.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblVolumen
        '
        Me.lblVolumen.AutoSize = True
        Me.lblVolumen.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolumen.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblVolumen.Location = New System.Drawing.Point(121, 23)
        Me.lblVolumen.Name = "lblVolumen"
        Me.lblVolumen.Size = New System.Drawing.Size(91, 25)
        Me.lblVolumen.TabIndex = 5
        Me.lblVolumen.Text = "Volumen:"
        '
        'lblVolumenMenos
        '
        Me.lblVolumenMenos.AutoSize = True
        Me.lblVolumenMenos.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVolumenMenos.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lblVolumenMenos.Location = New System.Drawing.Point(6, -3)
        Me.lblVolumenMenos.Name = "lblVolumenMenos"
        Me.lblVolumenMenos.Size = New System.Drawing.Size(24, 31)
        Me.lblVolumenMenos.TabIndex = 6
        Me.lblVolumenMenos.Text = "-"
        Me.lblVolumenMenos.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'pnlVisualizador
        '
        Me.pnlVisualizador.BackColor = System.Drawing.Color.Transparent
        Me.pnlVisualizador.BackgroundImage = My.Resources.aluminio
        Me.pnlVisualizador.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlVisualizador.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlVisualizador.Controls.Add(Me.btnCerrar)
        Me.pnlVisualizador.Controls.Add(Me.btnCargarArchivos)
        Me.pnlVisualizador.Controls.Add(Me.btnMinimizar)
        Me.pnlVisualizador.Location = New System.Drawing.Point(421, 278)
        Me.pnlVisualizador.Name = "pnlVisualizador"
        Me.pnlVisualizador.Size = New System.Drawing.Size(445, 65)
        Me.pnlVisualizador.TabIndex = 15
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 100
        Me.ToolTip1.AutoPopDelay = 800
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'btnRepetirCancion
        '
        Me.btnRepetirCancion.BackColor = System.Drawing.Color.Silver
        Me.btnRepetirCancion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRepetirCancion.Location = New System.Drawing.Point(732, 147)
        Me.btnRepetirCancion.Name = "btnRepetirCancion"
        Me.btnRepetirCancion.Size = New System.Drawing.Size(60, 60)
        Me.btnRepetirCancion.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnRepetirCancion, "Repetir Canción")
        Me.btnRepetirCancion.UseVisualStyleBackColor = False
        '
        'btnReproAleatoria
        '
        Me.btnReproAleatoria.BackColor = System.Drawing.Color.Silver
        Me.btnReproAleatoria.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnReproAleatoria.Location = New System.Drawing.Point(620, 147)
        Me.btnReproAleatoria.Name = "btnReproAleatoria"
        Me.btnReproAleatoria.Size = New System.Drawing.Size(60, 60)
        Me.btnReproAleatoria.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnReproAleatoria, "Reproducción Aleatoria")
        Me.btnReproAleatoria.UseVisualStyleBackColor = False
        '
        'btnReproSecuencial
        '
        Me.btnReproSecuencial.BackColor = System.Drawing.Color.Silver
        Me.btnReproSecuencial.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnReproSecuencial.Location = New System.Drawing.Point(507, 147)
        Me.btnReproSecuencial.Name = "btnReproSecuencial"
        Me.btnReproSecuencial.Size = New System.Drawing.Size(60, 60)
        Me.btnReproSecuencial.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnReproSecuencial, "Reproducción Secuencial")
        Me.btnReproSecuencial.UseVisualStyleBackColor = False
        '
        'lblModoPrueba
        '
        Me.lblModoPrueba.AutoSize = True
        Me.lblModoPrueba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModoPrueba.ForeColor = System.Drawing.Color.DarkRed
        Me.lblModoPrueba.Location = New System.Drawing.Point(13, 2)
        Me.lblModoPrueba.Name = "lblModoPrueba"
        Me.lblModoPrueba.Size = New System.Drawing.Size(221, 13)
        Me.lblModoPrueba.TabIndex = 17
        Me.lblModoPrueba.Text = "Reproductor MP3 en Modo de Prueba"
        '
        'AxWindowsMediaPlayer1
        '
        Me.AxWindowsMediaPlayer1.Enabled = True
        Me.AxWindowsMediaPlayer1.Location = New System.Drawing.Point(433, 0)
        Me.AxWindowsMediaPlayer1.Name = "AxWindowsMediaPlayer1"
        Me.AxWindowsMediaPlayer1.OcxState = CType(resources.GetObject("AxWindowsMediaPlayer1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxWindowsMediaPlayer1.Size = New System.Drawing.Size(44, 33)
        Me.AxWindowsMediaPlayer1.TabIndex = 16
        Me.AxWindowsMediaPlayer1.Visible = False
        '
        'FormReproductorMP3
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(894, 363)
        Me.Controls.Add(Me.lblModoPrueba)
        Me.Controls.Add(Me.btnRepetirCancion)
        Me.Controls.Add(Me.btnReproAleatoria)
        Me.Controls.Add(Me.btnReproSecuencial)
        Me.Controls.Add(Me.AxWindowsMediaPlayer1)
        Me.Controls.Add(Me.pnlVisualizador)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lbListaReproduccion)
        Me.Controls.Add(Me.lblTiempoTotal)
        Me.Controls.Add(Me.lblTiempoActual)
        Me.Controls.Add(Me.pbProgreso)
        Me.Controls.Add(Me.lblTituloCancion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "FormReproductorMP3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Reproductor MP3"
        CType(Me.tbVolumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlVisualizador.ResumeLayout(False)
        CType(Me.AxWindowsMediaPlayer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTituloCancion As Label
    Friend WithEvents pbProgreso As ProgressBar
    Friend WithEvents lblTiempoActual As Label
    Friend WithEvents lblTiempoTotal As Label
    Friend WithEvents tbVolumen As TrackBar
    Friend WithEvents btnAnterior As Button
    Friend WithEvents btnSiguiente As Button
    Friend WithEvents btnReproducir As Button
    Friend WithEvents btnDetener As Button
    Friend WithEvents lbListaReproduccion As ListBox
    Friend WithEvents btnCargarArchivos As Button
    Friend WithEvents btnMinimizar As Button
    Friend WithEvents btnCerrar As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents pnlVisualizador As Panel
    Friend WithEvents lblVolumenSubir As Label
    Friend WithEvents lblVolumenMenos As Label
    Friend WithEvents lblVolumen As Label
    Friend WithEvents AxWindowsMediaPlayer1 As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents lblValorVolumen As Label
    Friend WithEvents btnReproAleatoria As Button
    Friend WithEvents btnReproSecuencial As Button
    Friend WithEvents btnRepetirCancion As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lblModoPrueba As Label
End Class
