<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGuardarPlantilla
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
        Me.PanelGuardarPlantilla = New System.Windows.Forms.Panel()
        Me.txtNombrePlantilla = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvPlantillasExistentes = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnGuardarPlantilla = New System.Windows.Forms.Button()
        Me.btnCancelarPlantilla = New System.Windows.Forms.Button()
        Me.PanelGuardarPlantilla.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelGuardarPlantilla
        '
        Me.PanelGuardarPlantilla.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelGuardarPlantilla.Controls.Add(Me.txtNombrePlantilla)
        Me.PanelGuardarPlantilla.Controls.Add(Me.Label1)
        Me.PanelGuardarPlantilla.Location = New System.Drawing.Point(22, 12)
        Me.PanelGuardarPlantilla.Name = "PanelGuardarPlantilla"
        Me.PanelGuardarPlantilla.Size = New System.Drawing.Size(490, 55)
        Me.PanelGuardarPlantilla.TabIndex = 7
        '
        'txtNombrePlantilla
        '
        Me.txtNombrePlantilla.Location = New System.Drawing.Point(141, 19)
        Me.txtNombrePlantilla.Name = "txtNombrePlantilla"
        Me.txtNombrePlantilla.Size = New System.Drawing.Size(339, 20)
        Me.txtNombrePlantilla.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Nombre del Archivo:"
        '
        'lvPlantillasExistentes
        '
        Me.lvPlantillasExistentes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvPlantillasExistentes.BackColor = System.Drawing.SystemColors.Window
        Me.lvPlantillasExistentes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvPlantillasExistentes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.lvPlantillasExistentes.FullRowSelect = True
        Me.lvPlantillasExistentes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvPlantillasExistentes.HideSelection = False
        Me.lvPlantillasExistentes.Location = New System.Drawing.Point(22, 88)
        Me.lvPlantillasExistentes.MultiSelect = False
        Me.lvPlantillasExistentes.Name = "lvPlantillasExistentes"
        Me.lvPlantillasExistentes.Size = New System.Drawing.Size(367, 226)
        Me.lvPlantillasExistentes.TabIndex = 9
        Me.lvPlantillasExistentes.UseCompatibleStateImageBehavior = False
        Me.lvPlantillasExistentes.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 377
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(48, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Archivos existentes:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.btnGuardarPlantilla)
        Me.Panel2.Controls.Add(Me.btnCancelarPlantilla)
        Me.Panel2.Location = New System.Drawing.Point(399, 110)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(113, 176)
        Me.Panel2.TabIndex = 10
        '
        'btnGuardarPlantilla
        '
        Me.btnGuardarPlantilla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGuardarPlantilla.BackgroundImage = My.Resources.Resources.btn_GuardarySalir_up
        Me.btnGuardarPlantilla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGuardarPlantilla.FlatAppearance.BorderSize = 0
        Me.btnGuardarPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardarPlantilla.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarPlantilla.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuardarPlantilla.Location = New System.Drawing.Point(9, 21)
        Me.btnGuardarPlantilla.Name = "btnGuardarPlantilla"
        Me.btnGuardarPlantilla.Size = New System.Drawing.Size(90, 50)
        Me.btnGuardarPlantilla.TabIndex = 2
        Me.btnGuardarPlantilla.UseVisualStyleBackColor = True
        '
        'btnCancelarPlantilla
        '
        Me.btnCancelarPlantilla.BackgroundImage = My.Resources.Resources.btn_Cancelar_up
        Me.btnCancelarPlantilla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelarPlantilla.FlatAppearance.BorderSize = 0
        Me.btnCancelarPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelarPlantilla.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelarPlantilla.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancelarPlantilla.Location = New System.Drawing.Point(9, 117)
        Me.btnCancelarPlantilla.Name = "btnCancelarPlantilla"
        Me.btnCancelarPlantilla.Size = New System.Drawing.Size(90, 40)
        Me.btnCancelarPlantilla.TabIndex = 3
        Me.btnCancelarPlantilla.UseVisualStyleBackColor = True
        '
        'FormGuardarPlantilla
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(539, 326)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lvPlantillasExistentes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PanelGuardarPlantilla)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGuardarPlantilla"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Guardar Plantilla"
        Me.PanelGuardarPlantilla.ResumeLayout(False)
        Me.PanelGuardarPlantilla.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PanelGuardarPlantilla As Panel
    Friend WithEvents txtNombrePlantilla As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lvPlantillasExistentes As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents btnGuardarPlantilla As Button
    Friend WithEvents btnCancelarPlantilla As Button
End Class
