<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAcercaDe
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
        Me.LblAcercaDe1 = New System.Windows.Forms.Label()
        Me.btnSalirAcercaDe = New System.Windows.Forms.Button()
        Me.txtDescripcionPrograma = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pbLogoEmpresa = New System.Windows.Forms.PictureBox()
        Me.lnkDalsaraWeb = New System.Windows.Forms.LinkLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        CType(Me.pbLogoEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblAcercaDe1
        '
        Me.LblAcercaDe1.AutoSize = True
        Me.LblAcercaDe1.BackColor = System.Drawing.Color.Silver
        Me.LblAcercaDe1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAcercaDe1.Location = New System.Drawing.Point(41, 9)
        Me.LblAcercaDe1.Name = "LblAcercaDe1"
        Me.LblAcercaDe1.Size = New System.Drawing.Size(288, 24)
        Me.LblAcercaDe1.TabIndex = 1
        Me.LblAcercaDe1.Text = "AvisosPro. Programa creado por:"
        '
        'btnSalirAcercaDe
        '
        Me.btnSalirAcercaDe.BackgroundImage = My.Resources.Resources.btn_volver_up
        Me.btnSalirAcercaDe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSalirAcercaDe.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.btnSalirAcercaDe.FlatAppearance.BorderSize = 0
        Me.btnSalirAcercaDe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSalirAcercaDe.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSalirAcercaDe.ForeColor = System.Drawing.Color.Transparent
        Me.btnSalirAcercaDe.Location = New System.Drawing.Point(31, 9)
        Me.btnSalirAcercaDe.Name = "btnSalirAcercaDe"
        Me.btnSalirAcercaDe.Size = New System.Drawing.Size(90, 40)
        Me.btnSalirAcercaDe.TabIndex = 2
        Me.btnSalirAcercaDe.UseVisualStyleBackColor = True
        '
        'txtDescripcionPrograma
        '
        Me.txtDescripcionPrograma.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.txtDescripcionPrograma.Location = New System.Drawing.Point(12, 36)
        Me.txtDescripcionPrograma.Multiline = True
        Me.txtDescripcionPrograma.Name = "txtDescripcionPrograma"
        Me.txtDescripcionPrograma.ReadOnly = True
        Me.txtDescripcionPrograma.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescripcionPrograma.Size = New System.Drawing.Size(354, 284)
        Me.txtDescripcionPrograma.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(390, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "DALSARA  2025"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.DALSARA_QR
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Location = New System.Drawing.Point(383, 128)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(133, 112)
        Me.Panel1.TabIndex = 6
        '
        'pbLogoEmpresa
        '
        Me.pbLogoEmpresa.ErrorImage = My.Resources.Resources.mi_logo_dalsara
        Me.pbLogoEmpresa.Location = New System.Drawing.Point(372, 5)
        Me.pbLogoEmpresa.Name = "pbLogoEmpresa"
        Me.pbLogoEmpresa.Size = New System.Drawing.Size(155, 104)
        Me.pbLogoEmpresa.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogoEmpresa.TabIndex = 0
        Me.pbLogoEmpresa.TabStop = False
        '
        'lnkDalsaraWeb
        '
        Me.lnkDalsaraWeb.AutoSize = True
        Me.lnkDalsaraWeb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDalsaraWeb.Location = New System.Drawing.Point(384, 238)
        Me.lnkDalsaraWeb.Name = "lnkDalsaraWeb"
        Me.lnkDalsaraWeb.Size = New System.Drawing.Size(136, 18)
        Me.lnkDalsaraWeb.TabIndex = 7
        Me.lnkDalsaraWeb.TabStop = True
        Me.lnkDalsaraWeb.Text = "www.dalsara.com"
        Me.lnkDalsaraWeb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.btnSalirAcercaDe)
        Me.Panel2.Location = New System.Drawing.Point(372, 259)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(155, 61)
        Me.Panel2.TabIndex = 8
        '
        'FormAcercaDe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(539, 326)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lnkDalsaraWeb)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDescripcionPrograma)
        Me.Controls.Add(Me.LblAcercaDe1)
        Me.Controls.Add(Me.pbLogoEmpresa)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAcercaDe"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "AvisosPro 1.0"
        CType(Me.pbLogoEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbLogoEmpresa As PictureBox
    Friend WithEvents LblAcercaDe1 As Label
    Friend WithEvents btnSalirAcercaDe As Button
    Friend WithEvents txtDescripcionPrograma As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lnkDalsaraWeb As LinkLabel
    Friend WithEvents Panel2 As Panel
End Class
