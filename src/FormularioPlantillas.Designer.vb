<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormularioPlantillas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnAnadirEvento = New System.Windows.Forms.Button()
        Me.btnEliminarEvento = New System.Windows.Forms.Button()
        Me.btnGuardarPlantilla = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnEditarEvento = New System.Windows.Forms.Button()
        Me.lstEventosPlantilla = New System.Windows.Forms.ListBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnAnadirEvento
        '
        Me.btnAnadirEvento.BackColor = System.Drawing.Color.Transparent
        Me.btnAnadirEvento.BackgroundImage = My.Resources.Resources.btn_AnadirEvento_up
        Me.btnAnadirEvento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAnadirEvento.FlatAppearance.BorderSize = 0
        Me.btnAnadirEvento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnadirEvento.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnadirEvento.ForeColor = System.Drawing.Color.Transparent
        Me.btnAnadirEvento.Location = New System.Drawing.Point(13, 7)
        Me.btnAnadirEvento.Name = "btnAnadirEvento"
        Me.btnAnadirEvento.Size = New System.Drawing.Size(90, 50)
        Me.btnAnadirEvento.TabIndex = 1
        Me.btnAnadirEvento.UseVisualStyleBackColor = False
        '
        'btnEliminarEvento
        '
        Me.btnEliminarEvento.BackColor = System.Drawing.Color.Transparent
        Me.btnEliminarEvento.BackgroundImage = My.Resources.Resources.btn_EliminarEvento_up
        Me.btnEliminarEvento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEliminarEvento.FlatAppearance.BorderSize = 0
        Me.btnEliminarEvento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEliminarEvento.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEliminarEvento.ForeColor = System.Drawing.Color.Transparent
        Me.btnEliminarEvento.Location = New System.Drawing.Point(13, 123)
        Me.btnEliminarEvento.Name = "btnEliminarEvento"
        Me.btnEliminarEvento.Size = New System.Drawing.Size(90, 50)
        Me.btnEliminarEvento.TabIndex = 3
        Me.btnEliminarEvento.UseCompatibleTextRendering = True
        Me.btnEliminarEvento.UseVisualStyleBackColor = False
        '
        'btnGuardarPlantilla
        '
        Me.btnGuardarPlantilla.BackColor = System.Drawing.Color.Transparent
        Me.btnGuardarPlantilla.BackgroundImage = My.Resources.Resources.btn_GuardarArchivo_up
        Me.btnGuardarPlantilla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGuardarPlantilla.FlatAppearance.BorderSize = 0
        Me.btnGuardarPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardarPlantilla.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarPlantilla.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuardarPlantilla.Location = New System.Drawing.Point(13, 191)
        Me.btnGuardarPlantilla.Name = "btnGuardarPlantilla"
        Me.btnGuardarPlantilla.Size = New System.Drawing.Size(90, 50)
        Me.btnGuardarPlantilla.TabIndex = 4
        Me.btnGuardarPlantilla.UseVisualStyleBackColor = False
        '
        'btnCancelar
        '
        Me.btnCancelar.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelar.BackgroundImage = My.Resources.Resources.btn_Cancelar_up
        Me.btnCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelar.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelar.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancelar.Location = New System.Drawing.Point(13, 248)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(90, 40)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnEditarEvento)
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Controls.Add(Me.btnGuardarPlantilla)
        Me.Panel1.Controls.Add(Me.btnAnadirEvento)
        Me.Panel1.Controls.Add(Me.btnEliminarEvento)
        Me.Panel1.Location = New System.Drawing.Point(12, 15)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(125, 299)
        Me.Panel1.TabIndex = 6
        '
        'btnEditarEvento
        '
        Me.btnEditarEvento.BackColor = System.Drawing.Color.Transparent
        Me.btnEditarEvento.BackgroundImage = My.Resources.Resources.btn_EditarEvento_up
        Me.btnEditarEvento.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnEditarEvento.FlatAppearance.BorderSize = 0
        Me.btnEditarEvento.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditarEvento.Font = New System.Drawing.Font("Arial Rounded MT Bold", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditarEvento.ForeColor = System.Drawing.Color.Transparent
        Me.btnEditarEvento.Location = New System.Drawing.Point(13, 65)
        Me.btnEditarEvento.Name = "btnEditarEvento"
        Me.btnEditarEvento.Size = New System.Drawing.Size(90, 50)
        Me.btnEditarEvento.TabIndex = 6
        Me.btnEditarEvento.UseVisualStyleBackColor = False
        '
        'lstEventosPlantilla
        '
        Me.lstEventosPlantilla.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.lstEventosPlantilla.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstEventosPlantilla.FormattingEnabled = True
        Me.lstEventosPlantilla.HorizontalScrollbar = True
        Me.lstEventosPlantilla.ItemHeight = 20
        Me.lstEventosPlantilla.Location = New System.Drawing.Point(144, 15)
        Me.lstEventosPlantilla.Name = "lstEventosPlantilla"
        Me.lstEventosPlantilla.Size = New System.Drawing.Size(383, 304)
        Me.lstEventosPlantilla.TabIndex = 7
        '
        'FormularioPlantillas
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(539, 326)
        Me.Controls.Add(Me.lstEventosPlantilla)
        Me.Controls.Add(Me.Panel1)
        Me.Location = New System.Drawing.Point(510, 570)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormularioPlantillas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FormularioPlantillas"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAnadirEvento As Button
    Friend WithEvents btnEliminarEvento As Button
    Friend WithEvents btnGuardarPlantilla As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnEditarEvento As Button
    Friend WithEvents lstEventosPlantilla As ListBox
End Class
