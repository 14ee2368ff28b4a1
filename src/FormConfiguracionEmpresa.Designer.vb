<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormConfiguracionEmpresa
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
        Dim lblLogotipo As System.Windows.Forms.Label
        Me.pbPreviewLogo = New System.Windows.Forms.PictureBox()
        Me.btnExaminarLogo = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblCharLimitInfo = New System.Windows.Forms.Label()
        Me.txtNombreEmpresa = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        lblLogotipo = New System.Windows.Forms.Label()
        CType(Me.pbPreviewLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLogotipo
        '
        lblLogotipo.AutoSize = True
        lblLogotipo.BackColor = System.Drawing.Color.Transparent
        lblLogotipo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblLogotipo.Location = New System.Drawing.Point(337, 26)
        lblLogotipo.Name = "lblLogotipo"
        lblLogotipo.Size = New System.Drawing.Size(83, 18)
        lblLogotipo.TabIndex = 4
        lblLogotipo.Text = "Logotipo:"
        '
        'pbPreviewLogo
        '
        Me.pbPreviewLogo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbPreviewLogo.Location = New System.Drawing.Point(204, 81)
        Me.pbPreviewLogo.Name = "pbPreviewLogo"
        Me.pbPreviewLogo.Size = New System.Drawing.Size(323, 230)
        Me.pbPreviewLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbPreviewLogo.TabIndex = 0
        Me.pbPreviewLogo.TabStop = False
        '
        'btnExaminarLogo
        '
        Me.btnExaminarLogo.BackColor = System.Drawing.Color.Transparent
        Me.btnExaminarLogo.BackgroundImage = My.Resources.btn_ExaminarCarpetas_up
        Me.btnExaminarLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExaminarLogo.FlatAppearance.BorderSize = 0
        Me.btnExaminarLogo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExaminarLogo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExaminarLogo.ForeColor = System.Drawing.Color.Transparent
        Me.btnExaminarLogo.Location = New System.Drawing.Point(418, 11)
        Me.btnExaminarLogo.Name = "btnExaminarLogo"
        Me.btnExaminarLogo.Size = New System.Drawing.Size(90, 50)
        Me.btnExaminarLogo.TabIndex = 2
        Me.btnExaminarLogo.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelar.BackgroundImage = My.Resources.btn_Cancelar_up
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancelar.Location = New System.Drawing.Point(18, 101)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(90, 40)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'btnGuardar
        '
        Me.btnGuardar.BackColor = System.Drawing.Color.Transparent
        Me.btnGuardar.BackgroundImage = My.Resources.btn_GuardarySalir_up
        Me.btnGuardar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGuardar.FlatAppearance.BorderSize = 0
        Me.btnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuardar.Location = New System.Drawing.Point(18, 14)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(90, 50)
        Me.btnGuardar.TabIndex = 5
        Me.btnGuardar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(5, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Label1"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.DarkGray
        Me.Panel1.BackgroundImage = My.Resources.aluminio
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblCharLimitInfo)
        Me.Panel1.Controls.Add(Me.btnExaminarLogo)
        Me.Panel1.Controls.Add(lblLogotipo)
        Me.Panel1.Controls.Add(Me.txtNombreEmpresa)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(525, 75)
        Me.Panel1.TabIndex = 7
        '
        'lblCharLimitInfo
        '
        Me.lblCharLimitInfo.AutoSize = True
        Me.lblCharLimitInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblCharLimitInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCharLimitInfo.ForeColor = System.Drawing.Color.DimGray
        Me.lblCharLimitInfo.Location = New System.Drawing.Point(78, 26)
        Me.lblCharLimitInfo.Name = "lblCharLimitInfo"
        Me.lblCharLimitInfo.Size = New System.Drawing.Size(162, 16)
        Me.lblCharLimitInfo.TabIndex = 3
        Me.lblCharLimitInfo.Text = "Máximo 40 caracteres."
        Me.lblCharLimitInfo.Visible = False
        '
        'txtNombreEmpresa
        '
        Me.txtNombreEmpresa.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNombreEmpresa.HideSelection = False
        Me.txtNombreEmpresa.Location = New System.Drawing.Point(3, 46)
        Me.txtNombreEmpresa.MaxLength = 40
        Me.txtNombreEmpresa.Name = "txtNombreEmpresa"
        Me.txtNombreEmpresa.Size = New System.Drawing.Size(317, 25)
        Me.txtNombreEmpresa.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(66, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(188, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nombre de la Empresa"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Panel1)
        Me.Panel2.Controls.Add(Me.pbPreviewLogo)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Location = New System.Drawing.Point(2, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(533, 317)
        Me.Panel2.TabIndex = 8
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Silver
        Me.Panel3.BackgroundImage = My.Resources.aluminio
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.btnGuardar)
        Me.Panel3.Controls.Add(Me.btnCancelar)
        Me.Panel3.Location = New System.Drawing.Point(37, 118)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(132, 158)
        Me.Panel3.TabIndex = 6
        '
        'FormConfiguracionEmpresa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(535, 322)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Location = New System.Drawing.Point(508, 198)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormConfiguracionEmpresa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Cambio de nombre y logotipo"
        CType(Me.pbPreviewLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbPreviewLogo As PictureBox
    Friend WithEvents btnExaminarLogo As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents btnGuardar As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNombreEmpresa As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblCharLimitInfo As Label
End Class
