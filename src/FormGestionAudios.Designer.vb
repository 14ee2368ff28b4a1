<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGestionAudios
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lvAudios = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnAñadirAudios = New System.Windows.Forms.Button()
        Me.btnBorrarAudio = New System.Windows.Forms.Button()
        Me.btnListo = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPararAudio = New System.Windows.Forms.Button()
        Me.btnReproducirAudio = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(11, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Audios disponibles:"
        '
        'lvAudios
        '
        Me.lvAudios.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAudios.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvAudios.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvAudios.FullRowSelect = True
        Me.lvAudios.GridLines = True
        Me.lvAudios.HideSelection = False
        Me.lvAudios.Location = New System.Drawing.Point(11, 23)
        Me.lvAudios.Name = "lvAudios"
        Me.lvAudios.Size = New System.Drawing.Size(387, 299)
        Me.lvAudios.TabIndex = 1
        Me.lvAudios.UseCompatibleStateImageBehavior = False
        Me.lvAudios.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nombre de Archivo"
        Me.ColumnHeader1.Width = 280
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Duración"
        Me.ColumnHeader2.Width = 107
        '
        'btnAñadirAudios
        '
        Me.btnAñadirAudios.BackgroundImage = My.Resources.Resources.btn_AnadirArchivos_up
        Me.btnAñadirAudios.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAñadirAudios.FlatAppearance.BorderSize = 0
        Me.btnAñadirAudios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAñadirAudios.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAñadirAudios.ForeColor = System.Drawing.Color.Transparent
        Me.btnAñadirAudios.Location = New System.Drawing.Point(14, 108)
        Me.btnAñadirAudios.Name = "btnAñadirAudios"
        Me.btnAñadirAudios.Size = New System.Drawing.Size(90, 50)
        Me.btnAñadirAudios.TabIndex = 2
        Me.btnAñadirAudios.UseVisualStyleBackColor = False
        '
        'btnBorrarAudio
        '
        Me.btnBorrarAudio.BackgroundImage = My.Resources.Resources.btn_BorrarArchivo_up
        Me.btnBorrarAudio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBorrarAudio.FlatAppearance.BorderSize = 0
        Me.btnBorrarAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBorrarAudio.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBorrarAudio.ForeColor = System.Drawing.Color.Transparent
        Me.btnBorrarAudio.Location = New System.Drawing.Point(13, 162)
        Me.btnBorrarAudio.Name = "btnBorrarAudio"
        Me.btnBorrarAudio.Size = New System.Drawing.Size(90, 50)
        Me.btnBorrarAudio.TabIndex = 4
        Me.btnBorrarAudio.UseVisualStyleBackColor = False
        '
        'btnListo
        '
        Me.btnListo.BackgroundImage = My.Resources.Resources.btn_GuardarySalir_up
        Me.btnListo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnListo.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnListo.FlatAppearance.BorderSize = 0
        Me.btnListo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnListo.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnListo.ForeColor = System.Drawing.Color.Transparent
        Me.btnListo.Location = New System.Drawing.Point(12, 216)
        Me.btnListo.Name = "btnListo"
        Me.btnListo.Size = New System.Drawing.Size(90, 50)
        Me.btnListo.TabIndex = 5
        Me.btnListo.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.aluminio
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.btnPararAudio)
        Me.Panel1.Controls.Add(Me.btnReproducirAudio)
        Me.Panel1.Controls.Add(Me.btnAñadirAudios)
        Me.Panel1.Controls.Add(Me.btnListo)
        Me.Panel1.Controls.Add(Me.btnBorrarAudio)
        Me.Panel1.Location = New System.Drawing.Point(404, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(123, 318)
        Me.Panel1.TabIndex = 6
        '
        'btnPararAudio
        '
        Me.btnPararAudio.BackColor = System.Drawing.Color.Transparent
        Me.btnPararAudio.BackgroundImage = My.Resources.Resources.btn_PararAudio_up
        Me.btnPararAudio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPararAudio.FlatAppearance.BorderSize = 0
        Me.btnPararAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPararAudio.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPararAudio.ForeColor = System.Drawing.Color.Transparent
        Me.btnPararAudio.Location = New System.Drawing.Point(14, 55)
        Me.btnPararAudio.Name = "btnPararAudio"
        Me.btnPararAudio.Size = New System.Drawing.Size(90, 50)
        Me.btnPararAudio.TabIndex = 7
        Me.btnPararAudio.UseVisualStyleBackColor = False
        '
        'btnReproducirAudio
        '
        Me.btnReproducirAudio.BackColor = System.Drawing.Color.Transparent
        Me.btnReproducirAudio.BackgroundImage = My.Resources.Resources.btn_ReproducirAudio_up
        Me.btnReproducirAudio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnReproducirAudio.FlatAppearance.BorderSize = 0
        Me.btnReproducirAudio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnReproducirAudio.Font = New System.Drawing.Font("Arial Rounded MT Bold", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReproducirAudio.ForeColor = System.Drawing.Color.Transparent
        Me.btnReproducirAudio.Location = New System.Drawing.Point(14, 3)
        Me.btnReproducirAudio.Name = "btnReproducirAudio"
        Me.btnReproducirAudio.Size = New System.Drawing.Size(90, 50)
        Me.btnReproducirAudio.TabIndex = 6
        Me.btnReproducirAudio.UseVisualStyleBackColor = False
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
        Me.btnCancel.Location = New System.Drawing.Point(14, 270)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 40)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'FormGestionAudios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.ClientSize = New System.Drawing.Size(539, 326)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lvAudios)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormGestionAudios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Gestión de Audios"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lvAudios As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAñadirAudios As System.Windows.Forms.Button
    Friend WithEvents btnBorrarAudio As System.Windows.Forms.Button
    Friend WithEvents btnListo As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnReproducirAudio As System.Windows.Forms.Button
    Friend WithEvents btnPararAudio As System.Windows.Forms.Button
    Friend WithEvents btnCancel As Button
End Class
