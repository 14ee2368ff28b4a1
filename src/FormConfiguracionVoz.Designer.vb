<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormConfiguracionVoz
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormConfiguracionVoz))
        Me.trkVelocidadVoz = New System.Windows.Forms.TrackBar()
        Me.lblVelocidadVoz = New System.Windows.Forms.Label()
        Me.trkVolumenVoz = New System.Windows.Forms.TrackBar()
        Me.lblVolumenVoz = New System.Windows.Forms.Label()
        Me.btnProbarVoz = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnAcercaVoces = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblValorTono = New System.Windows.Forms.Label()
        Me.lblValorVolumen = New System.Windows.Forms.Label()
        Me.lblValorVelocidad = New System.Windows.Forms.Label()
        Me.lblTonoVoz = New System.Windows.Forms.Label()
        Me.trkTonoVoz = New System.Windows.Forms.TrackBar()
        Me.lblVozDetectada = New System.Windows.Forms.Label()
        Me.cbVocesDisponibles = New System.Windows.Forms.ComboBox()
        CType(Me.trkVelocidadVoz, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkVolumenVoz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.trkTonoVoz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trkVelocidadVoz
        '
        resources.ApplyResources(Me.trkVelocidadVoz, "trkVelocidadVoz")
        Me.trkVelocidadVoz.Minimum = -10
        Me.trkVelocidadVoz.Name = "trkVelocidadVoz"
        '
        'lblVelocidadVoz
        '
        resources.ApplyResources(Me.lblVelocidadVoz, "lblVelocidadVoz")
        Me.lblVelocidadVoz.Name = "lblVelocidadVoz"
        '
        'trkVolumenVoz
        '
        resources.ApplyResources(Me.trkVolumenVoz, "trkVolumenVoz")
        Me.trkVolumenVoz.Maximum = 100
        Me.trkVolumenVoz.Name = "trkVolumenVoz"
        Me.trkVolumenVoz.Value = 100
        '
        'lblVolumenVoz
        '
        resources.ApplyResources(Me.lblVolumenVoz, "lblVolumenVoz")
        Me.lblVolumenVoz.Name = "lblVolumenVoz"
        '
        'btnProbarVoz
        '
        Me.btnProbarVoz.BackgroundImage = My.Resources.Resources.btn_ProbarVoz_up
        resources.ApplyResources(Me.btnProbarVoz, "btnProbarVoz")
        Me.btnProbarVoz.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnProbarVoz.FlatAppearance.BorderSize = 0
        Me.btnProbarVoz.ForeColor = System.Drawing.Color.MidnightBlue
        Me.btnProbarVoz.Name = "btnProbarVoz"
        Me.btnProbarVoz.UseVisualStyleBackColor = True
        '
        'btnGuardar
        '
        Me.btnGuardar.BackgroundImage = My.Resources.Resources.btn_GuardarySalir_up
        resources.ApplyResources(Me.btnGuardar, "btnGuardar")
        Me.btnGuardar.FlatAppearance.BorderColor = System.Drawing.Color.Green
        Me.btnGuardar.FlatAppearance.BorderSize = 0
        Me.btnGuardar.ForeColor = System.Drawing.Color.Transparent
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'btnCancelar
        '
        Me.btnCancelar.BackgroundImage = My.Resources.Resources.btn_Cancelar_up
        resources.ApplyResources(Me.btnCancelar, "btnCancelar")
        Me.btnCancelar.FlatAppearance.BorderColor = System.Drawing.Color.Maroon
        Me.btnCancelar.FlatAppearance.BorderSize = 0
        Me.btnCancelar.ForeColor = System.Drawing.Color.Transparent
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.aluminio
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnAcercaVoces)
        Me.Panel1.Controls.Add(Me.btnGuardar)
        Me.Panel1.Controls.Add(Me.btnCancelar)
        Me.Panel1.Controls.Add(Me.btnProbarVoz)
        Me.Panel1.Name = "Panel1"
        '
        'btnAcercaVoces
        '
        Me.btnAcercaVoces.BackgroundImage = My.Resources.Resources.btn_AcercadeVoces_up
        resources.ApplyResources(Me.btnAcercaVoces, "btnAcercaVoces")
        Me.btnAcercaVoces.FlatAppearance.BorderSize = 0
        Me.btnAcercaVoces.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.btnAcercaVoces.Name = "btnAcercaVoces"
        Me.btnAcercaVoces.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblValorTono)
        Me.Panel2.Controls.Add(Me.lblValorVolumen)
        Me.Panel2.Controls.Add(Me.lblValorVelocidad)
        Me.Panel2.Controls.Add(Me.lblTonoVoz)
        Me.Panel2.Controls.Add(Me.trkTonoVoz)
        Me.Panel2.Controls.Add(Me.lblVolumenVoz)
        Me.Panel2.Controls.Add(Me.lblVelocidadVoz)
        Me.Panel2.Controls.Add(Me.trkVelocidadVoz)
        Me.Panel2.Controls.Add(Me.trkVolumenVoz)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'lblValorTono
        '
        resources.ApplyResources(Me.lblValorTono, "lblValorTono")
        Me.lblValorTono.Name = "lblValorTono"
        '
        'lblValorVolumen
        '
        resources.ApplyResources(Me.lblValorVolumen, "lblValorVolumen")
        Me.lblValorVolumen.Name = "lblValorVolumen"
        '
        'lblValorVelocidad
        '
        resources.ApplyResources(Me.lblValorVelocidad, "lblValorVelocidad")
        Me.lblValorVelocidad.Name = "lblValorVelocidad"
        '
        'lblTonoVoz
        '
        resources.ApplyResources(Me.lblTonoVoz, "lblTonoVoz")
        Me.lblTonoVoz.Name = "lblTonoVoz"
        '
        'trkTonoVoz
        '
        resources.ApplyResources(Me.trkTonoVoz, "trkTonoVoz")
        Me.trkTonoVoz.Minimum = -10
        Me.trkTonoVoz.Name = "trkTonoVoz"
        '
        'lblVozDetectada
        '
        resources.ApplyResources(Me.lblVozDetectada, "lblVozDetectada")
        Me.lblVozDetectada.Name = "lblVozDetectada"
        '
        'cbVocesDisponibles
        '
        Me.cbVocesDisponibles.FormattingEnabled = True
        resources.ApplyResources(Me.cbVocesDisponibles, "cbVocesDisponibles")
        Me.cbVocesDisponibles.Name = "cbVocesDisponibles"
        '
        'FormConfiguracionVoz
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.cbVocesDisponibles)
        Me.Controls.Add(Me.lblVozDetectada)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormConfiguracionVoz"
        CType(Me.trkVelocidadVoz, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkVolumenVoz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.trkTonoVoz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboVoces As ComboBox
    Friend WithEvents lblVoces As Label
    Friend WithEvents trkVelocidadVoz As TrackBar
    Friend WithEvents lblVelocidadVoz As Label
    Friend WithEvents trkVolumenVoz As TrackBar
    Friend WithEvents lblVolumenVoz As Label
    Friend WithEvents btnProbarVoz As Button
    Friend WithEvents btnGuardar As Button
    Friend WithEvents btnCancelar As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblTonoVoz As Label
    Friend WithEvents trkTonoVoz As TrackBar
    Friend WithEvents lblValorTono As Label
    Friend WithEvents lblValorVolumen As Label
    Friend WithEvents lblValorVelocidad As Label
    Friend WithEvents lblVozDetectada As Label
    Friend WithEvents cbVocesDisponibles As ComboBox
    Friend WithEvents btnAcercaVoces As Button
End Class
