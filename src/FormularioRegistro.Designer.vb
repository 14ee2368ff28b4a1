<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormularioRegistro
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblClaveLicencia = New System.Windows.Forms.Label()
        Me.lblMensaje = New System.Windows.Forms.Label()
        Me.lblHardwareID = New System.Windows.Forms.Label()
        Me.txtHardwareID = New System.Windows.Forms.TextBox()
        Me.btnCopiarID = New System.Windows.Forms.Button()
        Me.txtClaveLicencia = New System.Windows.Forms.TextBox()
        Me.btnActivar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblInstrucciones = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lnkDalsaraWeb2 = New System.Windows.Forms.LinkLabel()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblClaveLicencia
        '
        Me.lblClaveLicencia.AutoSize = True
        Me.lblClaveLicencia.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!)
        Me.lblClaveLicencia.Location = New System.Drawing.Point(56, 196)
        Me.lblClaveLicencia.Name = "lblClaveLicencia"
        Me.lblClaveLicencia.Size = New System.Drawing.Size(142, 17)
        Me.lblClaveLicencia.TabIndex = 3
        Me.lblClaveLicencia.Text = "Clave de Licencia:"
        '
        'lblMensaje
        '
        Me.lblMensaje.AutoSize = True
        Me.lblMensaje.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!)
        Me.lblMensaje.ForeColor = System.Drawing.Color.Firebrick
        Me.lblMensaje.Location = New System.Drawing.Point(190, 221)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(57, 17)
        Me.lblMensaje.TabIndex = 7
        Me.lblMensaje.Text = "Label1"
        '
        'lblHardwareID
        '
        Me.lblHardwareID.AutoSize = True
        Me.lblHardwareID.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!)
        Me.lblHardwareID.Location = New System.Drawing.Point(62, 157)
        Me.lblHardwareID.Name = "lblHardwareID"
        Me.lblHardwareID.Size = New System.Drawing.Size(128, 17)
        Me.lblHardwareID.TabIndex = 0
        Me.lblHardwareID.Text = "ID de Hardware:"
        '
        'txtHardwareID
        '
        Me.txtHardwareID.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHardwareID.Location = New System.Drawing.Point(196, 154)
        Me.txtHardwareID.Name = "txtHardwareID"
        Me.txtHardwareID.ReadOnly = True
        Me.txtHardwareID.Size = New System.Drawing.Size(284, 23)
        Me.txtHardwareID.TabIndex = 1
        '
        'btnCopiarID
        '
        Me.btnCopiarID.BackgroundImage = Global.AvisosPro.My.Resources.Resources.btn_CopiarID_up
        Me.btnCopiarID.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCopiarID.FlatAppearance.BorderSize = 0
        Me.btnCopiarID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopiarID.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!)
        Me.btnCopiarID.ForeColor = System.Drawing.Color.Transparent
        Me.btnCopiarID.Location = New System.Drawing.Point(6, 12)
        Me.btnCopiarID.Name = "btnCopiarID"
        Me.btnCopiarID.Size = New System.Drawing.Size(96, 42)
        Me.btnCopiarID.TabIndex = 2
        Me.btnCopiarID.UseVisualStyleBackColor = True
        '
        'txtClaveLicencia
        '
        Me.txtClaveLicencia.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaveLicencia.Location = New System.Drawing.Point(196, 193)
        Me.txtClaveLicencia.Name = "txtClaveLicencia"
        Me.txtClaveLicencia.Size = New System.Drawing.Size(284, 23)
        Me.txtClaveLicencia.TabIndex = 4
        '
        'btnActivar
        '
        Me.btnActivar.BackgroundImage = Global.AvisosPro.My.Resources.Resources.btn_Activar_up
        Me.btnActivar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActivar.FlatAppearance.BorderSize = 0
        Me.btnActivar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnActivar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!)
        Me.btnActivar.ForeColor = System.Drawing.Color.Transparent
        Me.btnActivar.Location = New System.Drawing.Point(295, 12)
        Me.btnActivar.Name = "btnActivar"
        Me.btnActivar.Size = New System.Drawing.Size(90, 40)
        Me.btnActivar.TabIndex = 5
        Me.btnActivar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.BackgroundImage = Global.AvisosPro.My.Resources.Resources.btn_Cancelar_up
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!)
        Me.btnCancelar.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancelar.Location = New System.Drawing.Point(406, 12)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(90, 40)
        Me.btnCancelar.TabIndex = 6
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblInstrucciones)
        Me.Panel1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(10, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(517, 140)
        Me.Panel1.TabIndex = 8
        '
        'lblInstrucciones
        '
        Me.lblInstrucciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInstrucciones.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInstrucciones.Location = New System.Drawing.Point(0, 0)
        Me.lblInstrucciones.Name = "lblInstrucciones"
        Me.lblInstrucciones.Size = New System.Drawing.Size(513, 136)
        Me.lblInstrucciones.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = Global.AvisosPro.My.Resources.Resources.aluminio
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lnkDalsaraWeb2)
        Me.Panel2.Controls.Add(Me.btnCancelar)
        Me.Panel2.Controls.Add(Me.btnActivar)
        Me.Panel2.Controls.Add(Me.btnCopiarID)
        Me.Panel2.Location = New System.Drawing.Point(10, 246)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(515, 68)
        Me.Panel2.TabIndex = 9
        '
        'lnkDalsaraWeb2
        '
        Me.lnkDalsaraWeb2.AutoSize = True
        Me.lnkDalsaraWeb2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDalsaraWeb2.Location = New System.Drawing.Point(108, 24)
        Me.lnkDalsaraWeb2.Name = "lnkDalsaraWeb2"
        Me.lnkDalsaraWeb2.Size = New System.Drawing.Size(136, 18)
        Me.lnkDalsaraWeb2.TabIndex = 10
        Me.lnkDalsaraWeb2.TabStop = True
        Me.lnkDalsaraWeb2.Text = "www.dalsara.com"
        Me.lnkDalsaraWeb2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FormularioRegistro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(539, 326)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblMensaje)
        Me.Controls.Add(Me.txtClaveLicencia)
        Me.Controls.Add(Me.lblClaveLicencia)
        Me.Controls.Add(Me.txtHardwareID)
        Me.Controls.Add(Me.lblHardwareID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormularioRegistro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Formulario de Registro"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblClaveLicencia As System.Windows.Forms.Label
    Friend WithEvents lblMensaje As System.Windows.Forms.Label
    Friend WithEvents lblHardwareID As System.Windows.Forms.Label
    Friend WithEvents txtHardwareID As System.Windows.Forms.TextBox
    Friend WithEvents btnCopiarID As System.Windows.Forms.Button
    Friend WithEvents txtClaveLicencia As System.Windows.Forms.TextBox
    Friend WithEvents btnActivar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblInstrucciones As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lnkDalsaraWeb2 As LinkLabel
End Class
