<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormularioAvisoInmediato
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
        Me.btnCancelarInmediato = New System.Windows.Forms.Button()
        Me.txtRutaSonidoInmediato = New System.Windows.Forms.TextBox()
        Me.btnSonidoInmediato = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtTextoAvisoInmediato = New System.Windows.Forms.TextBox()
        Me.btnEnviarInmediato = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnAbrirInmediato = New System.Windows.Forms.Button()
        Me.btnGuardarInmediato = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancelarInmediato
        '
        Me.btnCancelarInmediato.BackColor = System.Drawing.Color.Silver
        Me.btnCancelarInmediato.BackgroundImage = My.Resources.Resources.btn_volver_up
        Me.btnCancelarInmediato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelarInmediato.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCancelarInmediato.FlatAppearance.BorderSize = 0
        Me.btnCancelarInmediato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelarInmediato.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelarInmediato.ForeColor = System.Drawing.Color.DarkRed
        Me.btnCancelarInmediato.Location = New System.Drawing.Point(390, 17)
        Me.btnCancelarInmediato.Name = "btnCancelarInmediato"
        Me.btnCancelarInmediato.Size = New System.Drawing.Size(105, 52)
        Me.btnCancelarInmediato.TabIndex = 13
        Me.btnCancelarInmediato.UseVisualStyleBackColor = False
        '
        'txtRutaSonidoInmediato
        '
        Me.txtRutaSonidoInmediato.Location = New System.Drawing.Point(10, 74)
        Me.txtRutaSonidoInmediato.Name = "txtRutaSonidoInmediato"
        Me.txtRutaSonidoInmediato.Size = New System.Drawing.Size(230, 22)
        Me.txtRutaSonidoInmediato.TabIndex = 1
        '
        'btnSonidoInmediato
        '
        Me.btnSonidoInmediato.BackColor = System.Drawing.Color.Transparent
        Me.btnSonidoInmediato.BackgroundImage = My.Resources.Resources.btn_Escoger_up
        Me.btnSonidoInmediato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSonidoInmediato.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSonidoInmediato.FlatAppearance.BorderSize = 0
        Me.btnSonidoInmediato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSonidoInmediato.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSonidoInmediato.ForeColor = System.Drawing.Color.Transparent
        Me.btnSonidoInmediato.Location = New System.Drawing.Point(63, 3)
        Me.btnSonidoInmediato.Name = "btnSonidoInmediato"
        Me.btnSonidoInmediato.Size = New System.Drawing.Size(96, 42)
        Me.btnSonidoInmediato.TabIndex = 0
        Me.btnSonidoInmediato.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GroupBox4.Controls.Add(Me.Panel2)
        Me.GroupBox4.Controls.Add(Me.txtRutaSonidoInmediato)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(127, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(251, 102)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Sonido del Aviso  "
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.btnSonidoInmediato)
        Me.Panel2.Location = New System.Drawing.Point(10, 18)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(230, 52)
        Me.Panel2.TabIndex = 16
        '
        'txtTextoAvisoInmediato
        '
        Me.txtTextoAvisoInmediato.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTextoAvisoInmediato.Location = New System.Drawing.Point(16, 24)
        Me.txtTextoAvisoInmediato.Multiline = True
        Me.txtTextoAvisoInmediato.Name = "txtTextoAvisoInmediato"
        Me.txtTextoAvisoInmediato.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTextoAvisoInmediato.Size = New System.Drawing.Size(429, 89)
        Me.txtTextoAvisoInmediato.TabIndex = 0
        '
        'btnEnviarInmediato
        '
        Me.btnEnviarInmediato.BackColor = System.Drawing.Color.Silver
        Me.btnEnviarInmediato.BackgroundImage = My.Resources.Resources.btn_ReproducirAviso_up
        Me.btnEnviarInmediato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEnviarInmediato.FlatAppearance.BorderColor = System.Drawing.Color.Orange
        Me.btnEnviarInmediato.FlatAppearance.BorderSize = 0
        Me.btnEnviarInmediato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEnviarInmediato.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnviarInmediato.ForeColor = System.Drawing.Color.SaddleBrown
        Me.btnEnviarInmediato.Location = New System.Drawing.Point(247, 17)
        Me.btnEnviarInmediato.Name = "btnEnviarInmediato"
        Me.btnEnviarInmediato.Size = New System.Drawing.Size(127, 50)
        Me.btnEnviarInmediato.TabIndex = 12
        Me.btnEnviarInmediato.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTextoAvisoInmediato)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.GroupBox3.Location = New System.Drawing.Point(33, 106)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(462, 125)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Texto del Aviso "
        '
        'btnAbrirInmediato
        '
        Me.btnAbrirInmediato.BackgroundImage = My.Resources.Resources.btn_AbrirArchivo_up
        Me.btnAbrirInmediato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbrirInmediato.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAbrirInmediato.FlatAppearance.BorderSize = 0
        Me.btnAbrirInmediato.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnAbrirInmediato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbrirInmediato.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbrirInmediato.ForeColor = System.Drawing.Color.Transparent
        Me.btnAbrirInmediato.Location = New System.Drawing.Point(3, 17)
        Me.btnAbrirInmediato.Name = "btnAbrirInmediato"
        Me.btnAbrirInmediato.Size = New System.Drawing.Size(105, 50)
        Me.btnAbrirInmediato.TabIndex = 14
        Me.btnAbrirInmediato.UseVisualStyleBackColor = True
        '
        'btnGuardarInmediato
        '
        Me.btnGuardarInmediato.BackgroundImage = My.Resources.Resources.btn_GuardarArchivo_up
        Me.btnGuardarInmediato.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGuardarInmediato.Enabled = False
        Me.btnGuardarInmediato.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnGuardarInmediato.FlatAppearance.BorderSize = 0
        Me.btnGuardarInmediato.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnGuardarInmediato.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardarInmediato.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarInmediato.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuardarInmediato.Location = New System.Drawing.Point(114, 17)
        Me.btnGuardarInmediato.Name = "btnGuardarInmediato"
        Me.btnGuardarInmediato.Size = New System.Drawing.Size(105, 50)
        Me.btnGuardarInmediato.TabIndex = 15
        Me.btnGuardarInmediato.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnCancelarInmediato)
        Me.Panel1.Controls.Add(Me.btnGuardarInmediato)
        Me.Panel1.Controls.Add(Me.btnEnviarInmediato)
        Me.Panel1.Controls.Add(Me.btnAbrirInmediato)
        Me.Panel1.Location = New System.Drawing.Point(12, 236)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(511, 81)
        Me.Panel1.TabIndex = 16
        '
        'FormularioAvisoInmediato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(535, 322)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormularioAvisoInmediato"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Aviso Inmediato"
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCancelarInmediato As System.Windows.Forms.Button
    Friend WithEvents txtRutaSonidoInmediato As System.Windows.Forms.TextBox
    Friend WithEvents btnSonidoInmediato As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTextoAvisoInmediato As System.Windows.Forms.TextBox
    Friend WithEvents btnEnviarInmediato As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnAbrirInmediato As System.Windows.Forms.Button
    Friend WithEvents btnGuardarInmediato As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
