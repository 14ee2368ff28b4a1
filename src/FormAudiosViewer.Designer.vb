<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAudiosViewer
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
        Me.lvAudios = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnStopAudio = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSelectAudio = New System.Windows.Forms.Button()
        Me.btnPlayAudio = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvAudios
        '
        Me.lvAudios.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvAudios.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.lvAudios.FullRowSelect = True
        Me.lvAudios.GridLines = True
        Me.lvAudios.HideSelection = False
        Me.lvAudios.Location = New System.Drawing.Point(12, 24)
        Me.lvAudios.MultiSelect = False
        Me.lvAudios.Name = "lvAudios"
        Me.lvAudios.Size = New System.Drawing.Size(390, 290)
        Me.lvAudios.TabIndex = 1
        Me.lvAudios.UseCompatibleStateImageBehavior = False
        Me.lvAudios.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nombre de Archivo"
        Me.ColumnHeader1.Width = 250
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Duración"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader2.Width = 100
        '
        'btnStopAudio
        '
        Me.btnStopAudio.BackColor = System.Drawing.Color.Transparent
        Me.btnStopAudio.BackgroundImage = My.Resources.Resources.btn_PararAudio_up
        Me.btnStopAudio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStopAudio.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnStopAudio.FlatAppearance.BorderSize = 0
        Me.btnStopAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStopAudio.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopAudio.ForeColor = System.Drawing.Color.Transparent
        Me.btnStopAudio.Location = New System.Drawing.Point(12, 81)
        Me.btnStopAudio.Name = "btnStopAudio"
        Me.btnStopAudio.Size = New System.Drawing.Size(90, 50)
        Me.btnStopAudio.TabIndex = 4
        Me.btnStopAudio.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = My.Resources.Resources.btn_Cerrar_up
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancel.Location = New System.Drawing.Point(13, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 40)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSelectAudio
        '
        Me.btnSelectAudio.BackColor = System.Drawing.Color.Transparent
        Me.btnSelectAudio.BackgroundImage = My.Resources.Resources.btn_SeleccionarAudio_up
        Me.btnSelectAudio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelectAudio.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnSelectAudio.FlatAppearance.BorderSize = 0
        Me.btnSelectAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectAudio.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAudio.ForeColor = System.Drawing.Color.Transparent
        Me.btnSelectAudio.Location = New System.Drawing.Point(12, 151)
        Me.btnSelectAudio.Name = "btnSelectAudio"
        Me.btnSelectAudio.Size = New System.Drawing.Size(90, 50)
        Me.btnSelectAudio.TabIndex = 2
        Me.btnSelectAudio.UseVisualStyleBackColor = False
        '
        'btnPlayAudio
        '
        Me.btnPlayAudio.BackColor = System.Drawing.Color.Transparent
        Me.btnPlayAudio.BackgroundImage = My.Resources.Resources.btn_ReproducirAudio_up
        Me.btnPlayAudio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPlayAudio.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnPlayAudio.FlatAppearance.BorderSize = 0
        Me.btnPlayAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPlayAudio.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlayAudio.ForeColor = System.Drawing.Color.Transparent
        Me.btnPlayAudio.Location = New System.Drawing.Point(12, 24)
        Me.btnPlayAudio.Name = "btnPlayAudio"
        Me.btnPlayAudio.Size = New System.Drawing.Size(90, 50)
        Me.btnPlayAudio.TabIndex = 3
        Me.btnPlayAudio.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnSelectAudio)
        Me.Panel1.Controls.Add(Me.btnStopAudio)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnPlayAudio)
        Me.Panel1.Location = New System.Drawing.Point(408, 27)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(119, 287)
        Me.Panel1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Lista de Archivos"
        '
        'FormAudiosViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(539, 326)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lvAudios)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAudiosViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Selecciona Audio"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvAudios As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents btnStopAudio As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnSelectAudio As Button
    Friend WithEvents btnPlayAudio As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ColumnHeader2 As ColumnHeader
End Class
