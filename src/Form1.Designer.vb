<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        components = New ComponentModel.Container()
        GroupBox1 = New GroupBox()
        lblMensajeEvento = New Label()
        pnlAvisoCompleto = New Panel()
        txtMensajeCompleto = New TextBox()
        lblPlantillaActual = New Label()
        lstEventosHoy = New ListBox()
        Label1 = New Label()
        MenuStrip1 = New MenuStrip()
        ArchivosToolStripMenuItem = New ToolStripMenuItem()
        MenuItemAbrir = New ToolStripMenuItem()
        MenuItemEditar = New ToolStripMenuItem()
        MenuItemNuevo = New ToolStripMenuItem()
        MenuItemSalir = New ToolStripMenuItem()
        DatosToolStripMenuItem = New ToolStripMenuItem()
        RegistrarToolStripMenuItem = New ToolStripMenuItem()
        EmpresaToolStripMenuItem = New ToolStripMenuItem()
        AudiosToolStripMenuItem = New ToolStripMenuItem()
        GestionDeVocesToolStripMenuItem = New ToolStripMenuItem()
        MenuItemAcercaDe = New ToolStripMenuItem()
        AvisoInmediatoToolStripMenuItem = New ToolStripMenuItem()
        ReproductorMP3ToolStripMenuItem = New ToolStripMenuItem()
        Panel1 = New Panel()
        Panel2 = New Panel()
        lblEstadoActivacion = New Label()
        lblNombreEmpresaPrincipal = New Label()
        lblHoraActual = New Label()
        lblFechaCompleta = New Label()
        Timer1 = New Timer(components)
        ToolStripMenuItem2 = New ToolStripMenuItem()
        ToolStripMenuItem3 = New ToolStripMenuItem()
        ToolStripMenuItem4 = New ToolStripMenuItem()
        ToolStripMenuItem5 = New ToolStripMenuItem()
        TimerRestaurarMP3 = New Timer(components)
        GroupBox1.SuspendLayout()
        pnlAvisoCompleto.SuspendLayout()
        MenuStrip1.SuspendLayout()
        Panel2.SuspendLayout()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        GroupBox1.BackColor = SystemColors.ScrollBar
        GroupBox1.BackgroundImageLayout = ImageLayout.Center
        GroupBox1.Controls.Add(lblMensajeEvento)
        GroupBox1.Controls.Add(pnlAvisoCompleto)
        GroupBox1.Controls.Add(lblPlantillaActual)
        GroupBox1.Controls.Add(lstEventosHoy)
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(MenuStrip1)
        GroupBox1.Controls.Add(Panel1)
        GroupBox1.Controls.Add(Panel2)
        GroupBox1.FlatStyle = FlatStyle.Popup
        GroupBox1.Location = New Point(0, 3)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(916, 480)
        GroupBox1.TabIndex = 1
        GroupBox1.TabStop = False
        ' 
        ' lblMensajeEvento
        ' 
        lblMensajeEvento.AutoEllipsis = True
        lblMensajeEvento.Font = New Font("Arial Narrow", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblMensajeEvento.ForeColor = Color.MidnightBlue
        lblMensajeEvento.ImageAlign = ContentAlignment.MiddleLeft
        lblMensajeEvento.Location = New Point(572, 430)
        lblMensajeEvento.Name = "lblMensajeEvento"
        lblMensajeEvento.Size = New Size(336, 45)
        lblMensajeEvento.TabIndex = 13
        lblMensajeEvento.Text = "Label2"
        ' 
        ' pnlAvisoCompleto
        ' 
        pnlAvisoCompleto.BackColor = Color.LightSteelBlue
        pnlAvisoCompleto.BorderStyle = BorderStyle.FixedSingle
        pnlAvisoCompleto.Controls.Add(txtMensajeCompleto)
        pnlAvisoCompleto.Location = New Point(572, 142)
        pnlAvisoCompleto.Name = "pnlAvisoCompleto"
        pnlAvisoCompleto.Size = New Size(338, 292)
        pnlAvisoCompleto.TabIndex = 15
        pnlAvisoCompleto.Visible = False
        ' 
        ' txtMensajeCompleto
        ' 
        txtMensajeCompleto.BackColor = SystemColors.InactiveCaption
        txtMensajeCompleto.Dock = DockStyle.Fill
        txtMensajeCompleto.Font = New Font("Arial Rounded MT Bold", 12F)
        txtMensajeCompleto.Location = New Point(0, 0)
        txtMensajeCompleto.Multiline = True
        txtMensajeCompleto.Name = "txtMensajeCompleto"
        txtMensajeCompleto.ReadOnly = True
        txtMensajeCompleto.Size = New Size(336, 290)
        txtMensajeCompleto.TabIndex = 0
        ' 
        ' lblPlantillaActual
        ' 
        lblPlantillaActual.BorderStyle = BorderStyle.Fixed3D
        lblPlantillaActual.FlatStyle = FlatStyle.Popup
        lblPlantillaActual.Font = New Font("Arial Rounded MT Bold", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblPlantillaActual.ForeColor = Color.MidnightBlue
        lblPlantillaActual.ImageAlign = ContentAlignment.MiddleLeft
        lblPlantillaActual.Location = New Point(574, 77)
        lblPlantillaActual.Name = "lblPlantillaActual"
        lblPlantillaActual.Size = New Size(334, 48)
        lblPlantillaActual.TabIndex = 9
        lblPlantillaActual.Text = "Plantilla Actual: (Ninguna)"
        lblPlantillaActual.TextAlign = ContentAlignment.MiddleLeft
        lblPlantillaActual.UseCompatibleTextRendering = True
        ' 
        ' lstEventosHoy
        ' 
        lstEventosHoy.BackColor = Color.Silver
        lstEventosHoy.Font = New Font("Arial Narrow", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lstEventosHoy.ForeColor = SystemColors.ActiveCaptionText
        lstEventosHoy.FormattingEnabled = True
        lstEventosHoy.HorizontalScrollbar = True
        lstEventosHoy.ItemHeight = 20
        lstEventosHoy.Location = New Point(574, 144)
        lstEventosHoy.Name = "lstEventosHoy"
        lstEventosHoy.SelectionMode = SelectionMode.None
        lstEventosHoy.Size = New Size(336, 284)
        lstEventosHoy.TabIndex = 14
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(575, 125)
        Label1.Name = "Label1"
        Label1.Size = New Size(95, 15)
        Label1.TabIndex = 12
        Label1.Text = "Eventos de hoy:"
        ' 
        ' MenuStrip1
        ' 
        MenuStrip1.BackColor = Color.Silver
        MenuStrip1.Dock = DockStyle.None
        MenuStrip1.GripStyle = ToolStripGripStyle.Visible
        MenuStrip1.ImageScalingSize = New Size(20, 20)
        MenuStrip1.Items.AddRange(New ToolStripItem() {ArchivosToolStripMenuItem, DatosToolStripMenuItem, AvisoInmediatoToolStripMenuItem, ReproductorMP3ToolStripMenuItem})
        MenuStrip1.Location = New Point(12, 77)
        MenuStrip1.Name = "MenuStrip1"
        MenuStrip1.Padding = New Padding(2, 2, 0, 2)
        MenuStrip1.RenderMode = ToolStripRenderMode.System
        MenuStrip1.Size = New Size(596, 26)
        MenuStrip1.TabIndex = 0
        MenuStrip1.Text = "MenuStrip1"
        ' 
        ' ArchivosToolStripMenuItem
        ' 
        ArchivosToolStripMenuItem.BackColor = Color.Black
        ArchivosToolStripMenuItem.BackgroundImageLayout = ImageLayout.None
        ArchivosToolStripMenuItem.CheckOnClick = True
        ArchivosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {MenuItemNuevo, MenuItemEditar, MenuItemAbrir, MenuItemSalir})
        ArchivosToolStripMenuItem.Font = New Font("Arial Rounded MT Bold", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ArchivosToolStripMenuItem.ForeColor = Color.Black
        ArchivosToolStripMenuItem.Name = "ArchivosToolStripMenuItem"
        ArchivosToolStripMenuItem.Size = New Size(91, 22)
        ArchivosToolStripMenuItem.Text = "Archivos"
        ' 
        ' MenuItemAbrir
        ' 
        MenuItemAbrir.Font = New Font("Arial", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        MenuItemAbrir.Name = "MenuItemAbrir"
        MenuItemAbrir.Size = New Size(213, 22)
        MenuItemAbrir.Text = "Gestión de Plantillas"
        ' 
        ' MenuItemEditar
        ' 
        MenuItemEditar.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        MenuItemEditar.Name = "MenuItemEditar"
        MenuItemEditar.Size = New Size(213, 22)
        MenuItemEditar.Text = "Editar Plantilla Actual"
        ' 
        ' MenuItemNuevo
        ' 
        MenuItemNuevo.Font = New Font("Arial", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        MenuItemNuevo.Name = "MenuItemNuevo"
        MenuItemNuevo.Size = New Size(213, 22)
        MenuItemNuevo.Text = "Nueva Plantilla"
        ' 
        ' MenuItemSalir
        ' 
        MenuItemSalir.ForeColor = Color.Maroon
        MenuItemSalir.Name = "MenuItemSalir"
        MenuItemSalir.Size = New Size(213, 22)
        MenuItemSalir.Text = "Salir"
        ' 
        ' DatosToolStripMenuItem
        ' 
        DatosToolStripMenuItem.BackColor = Color.Silver
        DatosToolStripMenuItem.BackgroundImageLayout = ImageLayout.None
        DatosToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {RegistrarToolStripMenuItem, EmpresaToolStripMenuItem, AudiosToolStripMenuItem, GestionDeVocesToolStripMenuItem, MenuItemAcercaDe})
        DatosToolStripMenuItem.Font = New Font("Arial Rounded MT Bold", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DatosToolStripMenuItem.ForeColor = SystemColors.ControlText
        DatosToolStripMenuItem.Name = "DatosToolStripMenuItem"
        DatosToolStripMenuItem.Size = New Size(67, 22)
        DatosToolStripMenuItem.Text = "Datos"
        ' 
        ' RegistrarToolStripMenuItem
        ' 
        RegistrarToolStripMenuItem.Font = New Font("Arial Rounded MT Bold", 9.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RegistrarToolStripMenuItem.Name = "RegistrarToolStripMenuItem"
        RegistrarToolStripMenuItem.Size = New Size(207, 22)
        RegistrarToolStripMenuItem.Text = "Activar el  programa"
        ' 
        ' EmpresaToolStripMenuItem
        ' 
        EmpresaToolStripMenuItem.BackColor = Color.Silver
        EmpresaToolStripMenuItem.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        EmpresaToolStripMenuItem.Name = "EmpresaToolStripMenuItem"
        EmpresaToolStripMenuItem.Size = New Size(207, 22)
        EmpresaToolStripMenuItem.Text = "Datos de Empresa"
        ' 
        ' AudiosToolStripMenuItem
        ' 
        AudiosToolStripMenuItem.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        AudiosToolStripMenuItem.Name = "AudiosToolStripMenuItem"
        AudiosToolStripMenuItem.Size = New Size(207, 22)
        AudiosToolStripMenuItem.Text = "Gestión de Audios"
        ' 
        ' GestionDeVocesToolStripMenuItem
        ' 
        GestionDeVocesToolStripMenuItem.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        GestionDeVocesToolStripMenuItem.Name = "GestionDeVocesToolStripMenuItem"
        GestionDeVocesToolStripMenuItem.Size = New Size(207, 22)
        GestionDeVocesToolStripMenuItem.Text = "Gestión de Voz"
        ' 
        ' MenuItemAcercaDe
        ' 
        MenuItemAcercaDe.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        MenuItemAcercaDe.Name = "MenuItemAcercaDe"
        MenuItemAcercaDe.Size = New Size(207, 22)
        MenuItemAcercaDe.Text = "Acerca de...."
        ' 
        ' AvisoInmediatoToolStripMenuItem
        ' 
        AvisoInmediatoToolStripMenuItem.BackColor = Color.Silver
        AvisoInmediatoToolStripMenuItem.BackgroundImageLayout = ImageLayout.None
        AvisoInmediatoToolStripMenuItem.Font = New Font("Arial Rounded MT Bold", 12F)
        AvisoInmediatoToolStripMenuItem.ForeColor = SystemColors.ControlText
        AvisoInmediatoToolStripMenuItem.Name = "AvisoInmediatoToolStripMenuItem"
        AvisoInmediatoToolStripMenuItem.Size = New Size(147, 22)
        AvisoInmediatoToolStripMenuItem.Text = "Aviso Inmediato"
        ' 
        ' ReproductorMP3ToolStripMenuItem
        ' 
        ReproductorMP3ToolStripMenuItem.Font = New Font("Arial Rounded MT Bold", 12F)
        ReproductorMP3ToolStripMenuItem.ForeColor = SystemColors.ControlText
        ReproductorMP3ToolStripMenuItem.Name = "ReproductorMP3ToolStripMenuItem"
        ReproductorMP3ToolStripMenuItem.Size = New Size(160, 22)
        ReproductorMP3ToolStripMenuItem.Text = "Reproductor MP3"
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = Color.Silver
        Panel1.BackgroundImage = My.Resources.Resources.AvisosPro
        Panel1.BackgroundImageLayout = ImageLayout.Stretch
        Panel1.BorderStyle = BorderStyle.Fixed3D
        Panel1.Location = New Point(12, 110)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(551, 365)
        Panel1.TabIndex = 2
        ' 
        ' Panel2
        ' 
        Panel2.BorderStyle = BorderStyle.FixedSingle
        Panel2.Controls.Add(lblEstadoActivacion)
        Panel2.Controls.Add(lblNombreEmpresaPrincipal)
        Panel2.Controls.Add(lblHoraActual)
        Panel2.Controls.Add(lblFechaCompleta)
        Panel2.Location = New Point(12, 5)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(897, 67)
        Panel2.TabIndex = 7
        ' 
        ' lblEstadoActivacion
        ' 
        lblEstadoActivacion.AutoSize = True
        lblEstadoActivacion.Font = New Font("Arial Rounded MT Bold", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblEstadoActivacion.ForeColor = Color.OrangeRed
        lblEstadoActivacion.Location = New Point(583, 10)
        lblEstadoActivacion.Name = "lblEstadoActivacion"
        lblEstadoActivacion.Size = New Size(0, 12)
        lblEstadoActivacion.TabIndex = 16
        ' 
        ' lblNombreEmpresaPrincipal
        ' 
        lblNombreEmpresaPrincipal.BorderStyle = BorderStyle.Fixed3D
        lblNombreEmpresaPrincipal.Font = New Font("Arial Rounded MT Bold", 18F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblNombreEmpresaPrincipal.ForeColor = Color.FromArgb(CByte(64), CByte(64), CByte(64))
        lblNombreEmpresaPrincipal.Location = New Point(5, 10)
        lblNombreEmpresaPrincipal.Name = "lblNombreEmpresaPrincipal"
        lblNombreEmpresaPrincipal.Size = New Size(516, 45)
        lblNombreEmpresaPrincipal.TabIndex = 2
        lblNombreEmpresaPrincipal.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblHoraActual
        ' 
        lblHoraActual.BackColor = SystemColors.ScrollBar
        lblHoraActual.Font = New Font("Impact", 18F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblHoraActual.ForeColor = Color.DimGray
        lblHoraActual.Location = New Point(789, 14)
        lblHoraActual.Name = "lblHoraActual"
        lblHoraActual.Size = New Size(102, 45)
        lblHoraActual.TabIndex = 0
        lblHoraActual.Text = "Label1"
        lblHoraActual.TextAlign = ContentAlignment.MiddleLeft
        lblHoraActual.UseMnemonic = False
        ' 
        ' lblFechaCompleta
        ' 
        lblFechaCompleta.AutoSize = True
        lblFechaCompleta.Font = New Font("Impact", 12.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblFechaCompleta.ForeColor = Color.DimGray
        lblFechaCompleta.Location = New Point(525, 28)
        lblFechaCompleta.Name = "lblFechaCompleta"
        lblFechaCompleta.Size = New Size(54, 21)
        lblFechaCompleta.TabIndex = 1
        lblFechaCompleta.Text = "Label1"
        ' 
        ' Timer1
        ' 
        Timer1.Enabled = True
        Timer1.Interval = 1000
        ' 
        ' ToolStripMenuItem2
        ' 
        ToolStripMenuItem2.BackColor = Color.Silver
        ToolStripMenuItem2.DropDownItems.AddRange(New ToolStripItem() {ToolStripMenuItem3, ToolStripMenuItem4})
        ToolStripMenuItem2.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        ToolStripMenuItem2.Size = New Size(185, 22)
        ToolStripMenuItem2.Text = "Carpetas audio"
        ' 
        ' ToolStripMenuItem3
        ' 
        ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        ToolStripMenuItem3.Size = New Size(125, 22)
        ToolStripMenuItem3.Text = "MP3"
        ' 
        ' ToolStripMenuItem4
        ' 
        ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        ToolStripMenuItem4.Size = New Size(125, 22)
        ToolStripMenuItem4.Text = "Sonidos"
        ' 
        ' ToolStripMenuItem5
        ' 
        ToolStripMenuItem5.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        ToolStripMenuItem5.ForeColor = Color.MidnightBlue
        ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        ToolStripMenuItem5.Size = New Size(185, 22)
        ToolStripMenuItem5.Text = "Reproductor MP3"
        ' 
        ' TimerRestaurarMP3
        ' 
        TimerRestaurarMP3.Interval = 50
        ' 
        ' Form1
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(918, 485)
        Controls.Add(GroupBox1)
        FormBorderStyle = FormBorderStyle.Fixed3D
        Location = New Point(490, 50)
        MainMenuStrip = MenuStrip1
        MaximizeBox = False
        Name = "Form1"
        StartPosition = FormStartPosition.Manual
        Text = "AvisosPro 1.0"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        pnlAvisoCompleto.ResumeLayout(False)
        pnlAvisoCompleto.PerformLayout()
        MenuStrip1.ResumeLayout(False)
        MenuStrip1.PerformLayout()
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        ResumeLayout(False)
    End Sub

    Public WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblHoraActual As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lblFechaCompleta As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ArchivosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuItemNuevo As ToolStripMenuItem
    Friend WithEvents MenuItemAbrir As ToolStripMenuItem
    Friend WithEvents MenuItemSalir As ToolStripMenuItem
    Friend WithEvents DatosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EmpresaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblPlantillaActual As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents AudiosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblMensajeEvento As Label
    Friend WithEvents lstEventosHoy As ListBox
    Friend WithEvents MenuItemEditar As ToolStripMenuItem
    Friend WithEvents MenuItemAcercaDe As ToolStripMenuItem
    Friend WithEvents RegistrarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AvisoInmediatoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GestionDeVocesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblNombreEmpresaPrincipal As Label
    Friend WithEvents pnlAvisoCompleto As Panel
    Friend WithEvents txtMensajeCompleto As TextBox
    Friend WithEvents lblEstadoActivacion As Label
    Friend WithEvents ReproductorMP3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TimerRestaurarMP3 As Timer
End Class
