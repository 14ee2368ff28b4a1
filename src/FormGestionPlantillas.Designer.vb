<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGestionPlantillas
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
        Me.lvPlantillas = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnAbrirPlantilla = New System.Windows.Forms.Button()
        Me.btnCancelarPlantilla = New System.Windows.Forms.Button()
        Me.btnBorrarPlantilla = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvPlantillas
        '
        Me.lvPlantillas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvPlantillas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvPlantillas.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvPlantillas.HideSelection = False
        Me.lvPlantillas.Location = New System.Drawing.Point(12, 12)
        Me.lvPlantillas.Name = "lvPlantillas"
        Me.lvPlantillas.Size = New System.Drawing.Size(387, 304)
        Me.lvPlantillas.TabIndex = 2
        Me.lvPlantillas.UseCompatibleStateImageBehavior = False
        Me.lvPlantillas.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nombre de la Plantilla"
        Me.ColumnHeader1.Width = 280
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnAbrirPlantilla)
        Me.Panel1.Controls.Add(Me.btnCancelarPlantilla)
        Me.Panel1.Controls.Add(Me.btnBorrarPlantilla)
        Me.Panel1.Location = New System.Drawing.Point(405, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(123, 303)
        Me.Panel1.TabIndex = 7
        '
        'btnAbrirPlantilla
        '
        Me.btnAbrirPlantilla.BackColor = System.Drawing.Color.Transparent
        Me.btnAbrirPlantilla.BackgroundImage = My.Resources.Resources.btn_AbrirArchivo_up
        Me.btnAbrirPlantilla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAbrirPlantilla.FlatAppearance.BorderColor = System.Drawing.Color.LightSteelBlue
        Me.btnAbrirPlantilla.FlatAppearance.BorderSize = 0
        Me.btnAbrirPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbrirPlantilla.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbrirPlantilla.ForeColor = System.Drawing.Color.Transparent
        Me.btnAbrirPlantilla.Location = New System.Drawing.Point(12, 27)
        Me.btnAbrirPlantilla.Name = "btnAbrirPlantilla"
        Me.btnAbrirPlantilla.Size = New System.Drawing.Size(90, 50)
        Me.btnAbrirPlantilla.TabIndex = 2
        Me.btnAbrirPlantilla.UseVisualStyleBackColor = False
        '
        'btnCancelarPlantilla
        '
        Me.btnCancelarPlantilla.BackColor = System.Drawing.Color.Transparent
        Me.btnCancelarPlantilla.BackgroundImage = My.Resources.Resources.btn_Cancelar_up
        Me.btnCancelarPlantilla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancelarPlantilla.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCancelarPlantilla.FlatAppearance.BorderSize = 0
        Me.btnCancelarPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancelarPlantilla.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancelarPlantilla.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancelarPlantilla.Location = New System.Drawing.Point(12, 242)
        Me.btnCancelarPlantilla.Name = "btnCancelarPlantilla"
        Me.btnCancelarPlantilla.Size = New System.Drawing.Size(96, 40)
        Me.btnCancelarPlantilla.TabIndex = 5
        Me.btnCancelarPlantilla.UseVisualStyleBackColor = False
        '
        'btnBorrarPlantilla
        '
        Me.btnBorrarPlantilla.BackColor = System.Drawing.Color.Transparent
        Me.btnBorrarPlantilla.BackgroundImage = My.Resources.Resources.btn_BorrarArchivo_up
        Me.btnBorrarPlantilla.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBorrarPlantilla.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnBorrarPlantilla.FlatAppearance.BorderSize = 0
        Me.btnBorrarPlantilla.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorrarPlantilla.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarPlantilla.ForeColor = System.Drawing.Color.Transparent
        Me.btnBorrarPlantilla.Location = New System.Drawing.Point(12, 104)
        Me.btnBorrarPlantilla.Name = "btnBorrarPlantilla"
        Me.btnBorrarPlantilla.Size = New System.Drawing.Size(90, 50)
        Me.btnBorrarPlantilla.TabIndex = 4
        Me.btnBorrarPlantilla.UseVisualStyleBackColor = False
        '
        'FormGestionPlantillas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(539, 326)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lvPlantillas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGestionPlantillas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Plantillas de Eventos"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvPlantillas As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnAbrirPlantilla As System.Windows.Forms.Button
    Friend WithEvents btnCancelarPlantilla As System.Windows.Forms.Button
    Friend WithEvents btnBorrarPlantilla As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
End Class
