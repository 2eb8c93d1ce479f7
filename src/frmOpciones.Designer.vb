<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpciones
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpciones))
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frPedirUsuario = New System.Windows.Forms.Panel()
        Me.cmdOpcEmail = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtAyuda = New System.Windows.Forms.TextBox()
        Me.cmdPago = New System.Windows.Forms.Button()
        Me.frPago = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.cmdGratuito = New System.Windows.Forms.Button()
        Me.frGratuito = New System.Windows.Forms.Panel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.lblInfoGuardado = New System.Windows.Forms.Label()
        Me.tmrInfoGuardado = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frPedirUsuario.SuspendLayout()
        Me.frPago.SuspendLayout()
        Me.frGratuito.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(8, 3)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(123, 91)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Bandera.TabIndex = 1
        Me.Bandera.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(159, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(8, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(694, 100)
        Me.Panel1.TabIndex = 30
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(580, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(86, 83)
        Me.PictureBox2.TabIndex = 27
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "Cerrar"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(24, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(127, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(133, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "   Opciones"
        '
        'frPedirUsuario
        '
        Me.frPedirUsuario.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.frPedirUsuario.Controls.Add(Me.cmdOpcEmail)
        Me.frPedirUsuario.Controls.Add(Me.Button3)
        Me.frPedirUsuario.Controls.Add(Me.Button2)
        Me.frPedirUsuario.Controls.Add(Me.txtAyuda)
        Me.frPedirUsuario.Controls.Add(Me.cmdPago)
        Me.frPedirUsuario.Controls.Add(Me.frPago)
        Me.frPedirUsuario.Controls.Add(Me.cmdGratuito)
        Me.frPedirUsuario.Controls.Add(Me.frGratuito)
        Me.frPedirUsuario.Controls.Add(Me.Label2)
        Me.frPedirUsuario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frPedirUsuario.Location = New System.Drawing.Point(8, 110)
        Me.frPedirUsuario.Name = "frPedirUsuario"
        Me.frPedirUsuario.Size = New System.Drawing.Size(694, 393)
        Me.frPedirUsuario.TabIndex = 31
        '
        'cmdOpcEmail
        '
        Me.cmdOpcEmail.BackColor = System.Drawing.Color.White
        Me.cmdOpcEmail.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdOpcEmail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOpcEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpcEmail.Image = CType(resources.GetObject("cmdOpcEmail.Image"), System.Drawing.Image)
        Me.cmdOpcEmail.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cmdOpcEmail.Location = New System.Drawing.Point(460, 17)
        Me.cmdOpcEmail.Name = "cmdOpcEmail"
        Me.cmdOpcEmail.Size = New System.Drawing.Size(224, 58)
        Me.cmdOpcEmail.TabIndex = 34
        Me.cmdOpcEmail.Text = "Mensajeria               "
        Me.cmdOpcEmail.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOpcEmail.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdOpcEmail.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button3.Location = New System.Drawing.Point(120, 8)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(158, 34)
        Me.Button3.TabIndex = 33
        Me.Button3.Text = "Desconocido"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button2.Location = New System.Drawing.Point(284, 8)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(170, 34)
        Me.Button2.TabIndex = 26
        Me.Button2.Text = "Desconocido"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'txtAyuda
        '
        Me.txtAyuda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAyuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAyuda.Location = New System.Drawing.Point(7, 281)
        Me.txtAyuda.Multiline = True
        Me.txtAyuda.Name = "txtAyuda"
        Me.txtAyuda.Size = New System.Drawing.Size(677, 106)
        Me.txtAyuda.TabIndex = 2
        '
        'cmdPago
        '
        Me.cmdPago.BackColor = System.Drawing.Color.White
        Me.cmdPago.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPago.Image = CType(resources.GetObject("cmdPago.Image"), System.Drawing.Image)
        Me.cmdPago.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cmdPago.Location = New System.Drawing.Point(7, 162)
        Me.cmdPago.Name = "cmdPago"
        Me.cmdPago.Size = New System.Drawing.Size(502, 58)
        Me.cmdPago.TabIndex = 1
        Me.cmdPago.Text = "CON LICENCIA DE SOLNORA             "
        Me.cmdPago.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPago.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPago.UseVisualStyleBackColor = False
        '
        'frPago
        '
        Me.frPago.Controls.Add(Me.Button5)
        Me.frPago.Location = New System.Drawing.Point(388, 218)
        Me.frPago.Name = "frPago"
        Me.frPago.Size = New System.Drawing.Size(296, 47)
        Me.frPago.TabIndex = 32
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        Me.Button5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button5.Location = New System.Drawing.Point(7, 8)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(101, 34)
        Me.Button5.TabIndex = 24
        Me.Button5.Text = "Mensual"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'cmdGratuito
        '
        Me.cmdGratuito.BackColor = System.Drawing.Color.White
        Me.cmdGratuito.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdGratuito.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGratuito.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGratuito.Image = CType(resources.GetObject("cmdGratuito.Image"), System.Drawing.Image)
        Me.cmdGratuito.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cmdGratuito.Location = New System.Drawing.Point(8, 83)
        Me.cmdGratuito.Name = "cmdGratuito"
        Me.cmdGratuito.Size = New System.Drawing.Size(502, 58)
        Me.cmdGratuito.TabIndex = 0
        Me.cmdGratuito.Text = "GRATUITO"
        Me.cmdGratuito.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGratuito.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdGratuito.UseVisualStyleBackColor = False
        '
        'frGratuito
        '
        Me.frGratuito.Controls.Add(Me.Button4)
        Me.frGratuito.Location = New System.Drawing.Point(385, 139)
        Me.frGratuito.Name = "frGratuito"
        Me.frGratuito.Size = New System.Drawing.Size(296, 47)
        Me.frGratuito.TabIndex = 30
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Button4.Location = New System.Drawing.Point(7, 7)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(103, 34)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "Mensual"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.Label2.Location = New System.Drawing.Point(17, 246)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 29)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Ayuda"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.lblInfoGuardado)
        Me.Panel2.Location = New System.Drawing.Point(8, 510)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(694, 50)
        Me.Panel2.TabIndex = 32
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(500, 10)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(178, 31)
        Me.cmdSalir.TabIndex = 5
        Me.cmdSalir.Text = "  Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'lblInfoGuardado
        '
        Me.lblInfoGuardado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoGuardado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblInfoGuardado.Location = New System.Drawing.Point(14, 18)
        Me.lblInfoGuardado.Name = "lblInfoGuardado"
        Me.lblInfoGuardado.Size = New System.Drawing.Size(240, 18)
        Me.lblInfoGuardado.TabIndex = 3
        Me.lblInfoGuardado.Text = "Los cambios se han guardado"
        Me.lblInfoGuardado.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInfoGuardado.Visible = False
        '
        'tmrInfoGuardado
        '
        Me.tmrInfoGuardado.Interval = 4000
        '
        'frmOpciones
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(714, 571)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.frPedirUsuario)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmOpciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opciones Email"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frPedirUsuario.ResumeLayout(False)
        Me.frPedirUsuario.PerformLayout()
        Me.frPago.ResumeLayout(False)
        Me.frGratuito.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents frPedirUsuario As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblInfoGuardado As Label
    Friend WithEvents cmdSalir As Button
    Friend WithEvents tmrInfoGuardado As Timer
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdPago As Button
    Friend WithEvents frPago As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents cmdGratuito As Button
    Friend WithEvents frGratuito As Panel
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents txtAyuda As TextBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents cmdOpcEmail As Button
End Class
