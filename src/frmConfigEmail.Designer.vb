<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigEmail
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigEmail))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdRegistroEmails = New System.Windows.Forms.Button()
        Me.cmdYoutube = New System.Windows.Forms.Button()
        Me.lblInfoGuardado = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdAyuda = New System.Windows.Forms.Button()
        Me.tmrInfoGuardado = New System.Windows.Forms.Timer(Me.components)
        Me.frPedirUsuario = New System.Windows.Forms.Panel()
        Me.frAyudaCorreo = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.frAdvertencias = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkCondiciones = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblCorreo = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optPrivado = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtServidor = New System.Windows.Forms.TextBox()
        Me.picAyudaCorreo = New System.Windows.Forms.PictureBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtContraseña = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.frPedirUsuario.SuspendLayout()
        Me.frAyudaCorreo.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frAdvertencias.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.picAyudaCorreo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdRegistroEmails)
        Me.Panel2.Controls.Add(Me.cmdYoutube)
        Me.Panel2.Controls.Add(Me.lblInfoGuardado)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdAyuda)
        Me.Panel2.Location = New System.Drawing.Point(609, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(454, 60)
        Me.Panel2.TabIndex = 2
        '
        'cmdRegistroEmails
        '
        Me.cmdRegistroEmails.BackColor = System.Drawing.Color.White
        Me.cmdRegistroEmails.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdRegistroEmails.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cmdRegistroEmails.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRegistroEmails.Image = CType(resources.GetObject("cmdRegistroEmails.Image"), System.Drawing.Image)
        Me.cmdRegistroEmails.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegistroEmails.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegistroEmails.Location = New System.Drawing.Point(33, 3)
        Me.cmdRegistroEmails.Name = "cmdRegistroEmails"
        Me.cmdRegistroEmails.Size = New System.Drawing.Size(132, 49)
        Me.cmdRegistroEmails.TabIndex = 1
        Me.cmdRegistroEmails.Text = "Estadísticas"
        Me.cmdRegistroEmails.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRegistroEmails.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRegistroEmails.UseVisualStyleBackColor = False
        '
        'cmdYoutube
        '
        Me.cmdYoutube.BackColor = System.Drawing.Color.White
        Me.cmdYoutube.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdYoutube.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cmdYoutube.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdYoutube.ForeColor = System.Drawing.Color.Black
        Me.cmdYoutube.Image = CType(resources.GetObject("cmdYoutube.Image"), System.Drawing.Image)
        Me.cmdYoutube.Location = New System.Drawing.Point(287, 3)
        Me.cmdYoutube.Name = "cmdYoutube"
        Me.cmdYoutube.Size = New System.Drawing.Size(49, 49)
        Me.cmdYoutube.TabIndex = 4
        Me.cmdYoutube.UseVisualStyleBackColor = False
        Me.cmdYoutube.Visible = False
        '
        'lblInfoGuardado
        '
        Me.lblInfoGuardado.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoGuardado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(84, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblInfoGuardado.Location = New System.Drawing.Point(7, 4)
        Me.lblInfoGuardado.Name = "lblInfoGuardado"
        Me.lblInfoGuardado.Size = New System.Drawing.Size(248, 46)
        Me.lblInfoGuardado.TabIndex = 3
        Me.lblInfoGuardado.Text = "¡Configuración de envio de emails guardada!"
        Me.lblInfoGuardado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoGuardado.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cmdSalir.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(342, 3)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(109, 49)
        Me.cmdSalir.TabIndex = 2
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdAyuda
        '
        Me.cmdAyuda.BackColor = System.Drawing.Color.White
        Me.cmdAyuda.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAyuda.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cmdAyuda.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAyuda.ForeColor = System.Drawing.Color.Black
        Me.cmdAyuda.Image = CType(resources.GetObject("cmdAyuda.Image"), System.Drawing.Image)
        Me.cmdAyuda.Location = New System.Drawing.Point(230, 3)
        Me.cmdAyuda.Name = "cmdAyuda"
        Me.cmdAyuda.Size = New System.Drawing.Size(51, 49)
        Me.cmdAyuda.TabIndex = 0
        Me.cmdAyuda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAyuda.UseVisualStyleBackColor = False
        Me.cmdAyuda.Visible = False
        '
        'tmrInfoGuardado
        '
        Me.tmrInfoGuardado.Interval = 5000
        '
        'frPedirUsuario
        '
        Me.frPedirUsuario.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.frPedirUsuario.Controls.Add(Me.frAyudaCorreo)
        Me.frPedirUsuario.Controls.Add(Me.frAdvertencias)
        Me.frPedirUsuario.Controls.Add(Me.Label11)
        Me.frPedirUsuario.Controls.Add(Me.Panel5)
        Me.frPedirUsuario.Controls.Add(Me.Label7)
        Me.frPedirUsuario.Controls.Add(Me.Panel4)
        Me.frPedirUsuario.Controls.Add(Me.Label4)
        Me.frPedirUsuario.Controls.Add(Me.Panel3)
        Me.frPedirUsuario.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.frPedirUsuario.Location = New System.Drawing.Point(0, 65)
        Me.frPedirUsuario.Name = "frPedirUsuario"
        Me.frPedirUsuario.Size = New System.Drawing.Size(1065, 634)
        Me.frPedirUsuario.TabIndex = 5
        '
        'frAyudaCorreo
        '
        Me.frAyudaCorreo.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.frAyudaCorreo.Controls.Add(Me.Label21)
        Me.frAyudaCorreo.Controls.Add(Me.Label20)
        Me.frAyudaCorreo.Controls.Add(Me.PictureBox1)
        Me.frAyudaCorreo.Location = New System.Drawing.Point(53, 366)
        Me.frAyudaCorreo.Name = "frAyudaCorreo"
        Me.frAyudaCorreo.Size = New System.Drawing.Size(960, 128)
        Me.frAyudaCorreo.TabIndex = 12
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(46, 95)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(315, 20)
        Me.Label21.TabIndex = 36
        Me.Label21.Text = "Revisa la bandeja de entrada de gmail en caso de error."
        Me.Label21.Visible = False
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(19, 14)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(908, 106)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = resources.GetString("Label20.Text")
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(18, 21)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'frAdvertencias
        '
        Me.frAdvertencias.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.frAdvertencias.Controls.Add(Me.Label14)
        Me.frAdvertencias.Controls.Add(Me.Label13)
        Me.frAdvertencias.Controls.Add(Me.Label2)
        Me.frAdvertencias.Controls.Add(Me.chkCondiciones)
        Me.frAdvertencias.Controls.Add(Me.Label12)
        Me.frAdvertencias.Controls.Add(Me.lblCorreo)
        Me.frAdvertencias.Controls.Add(Me.Label18)
        Me.frAdvertencias.Controls.Add(Me.Label17)
        Me.frAdvertencias.Controls.Add(Me.Label16)
        Me.frAdvertencias.Controls.Add(Me.Label15)
        Me.frAdvertencias.Location = New System.Drawing.Point(53, 512)
        Me.frAdvertencias.Name = "frAdvertencias"
        Me.frAdvertencias.Size = New System.Drawing.Size(960, 94)
        Me.frAdvertencias.TabIndex = 11
        Me.frAdvertencias.Visible = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(19, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(908, 32)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = resources.GetString("Label14.Text")
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(17, 20)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "!"
        Me.Label13.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(296, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 27)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "ADVERTENCIAS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkCondiciones
        '
        Me.chkCondiciones.AutoSize = True
        Me.chkCondiciones.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCondiciones.Location = New System.Drawing.Point(22, 121)
        Me.chkCondiciones.Name = "chkCondiciones"
        Me.chkCondiciones.Size = New System.Drawing.Size(66, 23)
        Me.chkCondiciones.TabIndex = 32
        Me.chkCondiciones.Text = "Salir"
        Me.chkCondiciones.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(19, 51)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(908, 39)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "Para comprobar que introduce un correo electrónico correcto se le enviará un corr" &
    "eo a su cuenta para que lo confirme."
        '
        'lblCorreo
        '
        Me.lblCorreo.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCorreo.Location = New System.Drawing.Point(778, 14)
        Me.lblCorreo.Name = "lblCorreo"
        Me.lblCorreo.Size = New System.Drawing.Size(149, 27)
        Me.lblCorreo.TabIndex = 30
        Me.lblCorreo.Text = "AVISO"
        Me.lblCorreo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(734, -114)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(193, 22)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = resources.GetString("Label18.Text")
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, -114)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(577, 22)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "En la bandeja de entrada de ese email recibirá un correo del usuario"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(1295, 20)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Se le mandará un email a su cuenta de Gmail, deberá continuar con el procedimient" &
    "o hasta confirmar el correo electrónico."
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, -57)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(1295, 101)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "Vincule a su correo Gmail usando acceso de aplicaciones menos seguras, para esto " &
    "tendra que loguearse sesión en Gmail y después ir a la siguiente dirección:   ww" &
    "w.google.com/settings/security/lesssecureapps y verificar que el acceso está hab" &
    "ilitado."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(12, 15)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(442, 20)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "El servicio de correo de Evlerex solo soporta Gmail como proveedor."
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Location = New System.Drawing.Point(53, 270)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(960, 78)
        Me.Panel5.TabIndex = 9
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.Button2.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(719, 34)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(49, 29)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "ADVERTENCIAS"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 269)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(377, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Tipo de conexión de envio y recepción de correos:"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel4.Controls.Add(Me.optPrivado)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Location = New System.Drawing.Point(53, 29)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(960, 228)
        Me.Panel4.TabIndex = 1
        '
        'optPrivado
        '
        Me.optPrivado.AutoSize = True
        Me.optPrivado.Checked = True
        Me.optPrivado.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPrivado.Location = New System.Drawing.Point(10, 143)
        Me.optPrivado.Name = "optPrivado"
        Me.optPrivado.Size = New System.Drawing.Size(419, 50)
        Me.optPrivado.TabIndex = 4
        Me.optPrivado.TabStop = True
        Me.optPrivado.Text = "Privado: Para conexiones privadas con autentificación, utilizando los puertos 587" &
    ", 25 o 2525"
        Me.optPrivado.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(889, 77)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Elige el tipo de conexión para el envio y recepción de correos:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(380, 20)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Datos requeridos para activar el envio y recepción de correos:"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel3.Controls.Add(Me.txtServidor)
        Me.Panel3.Controls.Add(Me.picAyudaCorreo)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.Label10)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Label19)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.txtContraseña)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtUsuario)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Location = New System.Drawing.Point(53, 36)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(960, 227)
        Me.Panel3.TabIndex = 6
        '
        'txtServidor
        '
        Me.txtServidor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServidor.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtServidor.Location = New System.Drawing.Point(119, 106)
        Me.txtServidor.Name = "txtServidor"
        Me.txtServidor.Size = New System.Drawing.Size(488, 27)
        Me.txtServidor.TabIndex = 10
        '
        'picAyudaCorreo
        '
        Me.picAyudaCorreo.Image = CType(resources.GetObject("picAyudaCorreo.Image"), System.Drawing.Image)
        Me.picAyudaCorreo.Location = New System.Drawing.Point(613, 109)
        Me.picAyudaCorreo.Name = "picAyudaCorreo"
        Me.picAyudaCorreo.Size = New System.Drawing.Size(21, 20)
        Me.picAyudaCorreo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picAyudaCorreo.TabIndex = 33
        Me.picAyudaCorreo.TabStop = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.Button3.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button3.Location = New System.Drawing.Point(598, 166)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(51, 49)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "?"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(119, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(176, 13)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Puerto de conexión privado:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(119, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Servidor privado para envio de emails:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(595, 28)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(193, 20)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Ayuda: ¿Cómo configurar?"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(778, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 20)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "!"
        Me.Label8.Visible = False
        '
        'txtContraseña
        '
        Me.txtContraseña.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContraseña.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContraseña.Location = New System.Drawing.Point(119, 51)
        Me.txtContraseña.Name = "txtContraseña"
        Me.txtContraseña.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtContraseña.Size = New System.Drawing.Size(462, 27)
        Me.txtContraseña.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(119, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 20)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Contraseña de email evlerex:"
        '
        'txtUsuario
        '
        Me.txtUsuario.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUsuario.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUsuario.Location = New System.Drawing.Point(119, 163)
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(462, 27)
        Me.txtUsuario.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(119, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(162, 20)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Correo de usuario evlerex:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Bandera)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(1, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(608, 60)
        Me.Panel1.TabIndex = 4
        '
        'Bandera
        '
        Me.Bandera.Image = CType(resources.GetObject("Bandera.Image"), System.Drawing.Image)
        Me.Bandera.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Bandera.Location = New System.Drawing.Point(6, 10)
        Me.Bandera.Name = "Bandera"
        Me.Bandera.Size = New System.Drawing.Size(25, 35)
        Me.Bandera.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Bandera.TabIndex = 0
        Me.Bandera.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(11, Byte), Integer), CType(CType(24, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(50, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(254, 21)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "SERVICIO DE CORREO - EVLEREX"
        '
        'frmConfigEmail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1065, 699)
        Me.Controls.Add(Me.frPedirUsuario)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1081, 738)
        Me.Name = "frmConfigEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Evlerex - Configuración servicio de correo"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel2.ResumeLayout(False)
        Me.frPedirUsuario.ResumeLayout(False)
        Me.frPedirUsuario.PerformLayout()
        Me.frAyudaCorreo.ResumeLayout(False)
        Me.frAyudaCorreo.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frAdvertencias.ResumeLayout(False)
        Me.frAdvertencias.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.picAyudaCorreo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As Panel
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdAyuda As Button
    Friend WithEvents lblInfoGuardado As Label
    Friend WithEvents tmrInfoGuardado As Timer
    Friend WithEvents frPedirUsuario As Panel
    Friend WithEvents frAdvertencias As Panel
    Friend WithEvents Label13 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents chkCondiciones As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents lblCorreo As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Button2 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents optPrivado As RadioButton
    Friend WithEvents Label9 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label10 As Label
    Public WithEvents txtServidor As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label8 As Label
    Public WithEvents txtContraseña As TextBox
    Friend WithEvents Label6 As Label
    Public WithEvents txtUsuario As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents frAyudaCorreo As Panel
    Friend WithEvents picAyudaCorreo As PictureBox
    Friend WithEvents Label20 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label21 As Label
    Friend WithEvents cmdYoutube As Button
    Friend WithEvents cmdRegistroEmails As Button
End Class
