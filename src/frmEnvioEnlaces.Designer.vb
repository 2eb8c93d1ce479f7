Partial Class frmEnvioEnlaces
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnvioEnlaces))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnBorrarRespuesta = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnEnlazar = New System.Windows.Forms.Button()
        Me.lblCodRespuestaAnterior = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cmdBuscarRespuesta = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtBuscaRespuesta = New System.Windows.Forms.TextBox()
        Me.gridPreguntas = New System.Windows.Forms.DataGridView()
        Me.Eliminar_1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.indice_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codpregunta_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pregunta_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.codrespuesta_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.descripcion_1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtRespuesta = New System.Windows.Forms.TextBox()
        Me.txtPregunta = New System.Windows.Forms.TextBox()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.btnModifcarPregunta = New System.Windows.Forms.Button()
        Me.lblMensajeEnviado = New System.Windows.Forms.Label()
        Me.frFirmasSolver = New System.Windows.Forms.GroupBox()
        Me.optTPV = New System.Windows.Forms.RadioButton()
        Me.optSolver = New System.Windows.Forms.RadioButton()
        Me.lblIdPadre = New System.Windows.Forms.Label()
        Me.btnNuevoNodo = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblNomPrograma = New System.Windows.Forms.Label()
        Me.txtNomCliente = New System.Windows.Forms.TextBox()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdEnviar = New System.Windows.Forms.Button()
        Me.lblNomCliente = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.trvEnlaces = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnBorrarNodo = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.gridPreguntas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frFirmasSolver.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(914, 661)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnBorrarNodo)
        Me.Panel2.Controls.Add(Me.btnBorrarRespuesta)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.btnEnlazar)
        Me.Panel2.Controls.Add(Me.lblCodRespuestaAnterior)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.gridPreguntas)
        Me.Panel2.Controls.Add(Me.txtRespuesta)
        Me.Panel2.Controls.Add(Me.txtPregunta)
        Me.Panel2.Controls.Add(Me.cmdAceptar)
        Me.Panel2.Controls.Add(Me.btnModifcarPregunta)
        Me.Panel2.Controls.Add(Me.lblMensajeEnviado)
        Me.Panel2.Controls.Add(Me.frFirmasSolver)
        Me.Panel2.Controls.Add(Me.lblIdPadre)
        Me.Panel2.Controls.Add(Me.btnNuevoNodo)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblNomPrograma)
        Me.Panel2.Controls.Add(Me.txtNomCliente)
        Me.Panel2.Controls.Add(Me.cmdSalir)
        Me.Panel2.Controls.Add(Me.cmdEnviar)
        Me.Panel2.Controls.Add(Me.lblNomCliente)
        Me.Panel2.Controls.Add(Me.txtEmail)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.trvEnlaces)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(913, 660)
        Me.Panel2.TabIndex = 2
        '
        'btnBorrarRespuesta
        '
        Me.btnBorrarRespuesta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBorrarRespuesta.Location = New System.Drawing.Point(819, 592)
        Me.btnBorrarRespuesta.Name = "btnBorrarRespuesta"
        Me.btnBorrarRespuesta.Size = New System.Drawing.Size(49, 22)
        Me.btnBorrarRespuesta.TabIndex = 1098
        Me.btnBorrarRespuesta.Text = "Borrar"
        Me.btnBorrarRespuesta.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(768, 592)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(46, 22)
        Me.Button1.TabIndex = 1097
        Me.Button1.Text = "Copiar"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'btnEnlazar
        '
        Me.btnEnlazar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEnlazar.Location = New System.Drawing.Point(7, 224)
        Me.btnEnlazar.Name = "btnEnlazar"
        Me.btnEnlazar.Size = New System.Drawing.Size(166, 30)
        Me.btnEnlazar.TabIndex = 1096
        Me.btnEnlazar.Text = "Enlazar Resp. Trv. Destino"
        Me.btnEnlazar.UseVisualStyleBackColor = False
        '
        'lblCodRespuestaAnterior
        '
        Me.lblCodRespuestaAnterior.AutoSize = True
        Me.lblCodRespuestaAnterior.Location = New System.Drawing.Point(30, 252)
        Me.lblCodRespuestaAnterior.Name = "lblCodRespuestaAnterior"
        Me.lblCodRespuestaAnterior.Size = New System.Drawing.Size(13, 13)
        Me.lblCodRespuestaAnterior.TabIndex = 1095
        Me.lblCodRespuestaAnterior.Text = "0"
        Me.lblCodRespuestaAnterior.Visible = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.Panel5.Controls.Add(Me.cmdBuscarRespuesta)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.txtBuscaRespuesta)
        Me.Panel5.Location = New System.Drawing.Point(593, 595)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(319, 48)
        Me.Panel5.TabIndex = 1094
        '
        'cmdBuscarRespuesta
        '
        Me.cmdBuscarRespuesta.BackColor = System.Drawing.Color.White
        Me.cmdBuscarRespuesta.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdBuscarRespuesta.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBuscarRespuesta.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdBuscarRespuesta.ForeColor = System.Drawing.Color.Black
        Me.cmdBuscarRespuesta.Image = CType(resources.GetObject("cmdBuscarRespuesta.Image"), System.Drawing.Image)
        Me.cmdBuscarRespuesta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBuscarRespuesta.Location = New System.Drawing.Point(216, 13)
        Me.cmdBuscarRespuesta.Name = "cmdBuscarRespuesta"
        Me.cmdBuscarRespuesta.Size = New System.Drawing.Size(94, 30)
        Me.cmdBuscarRespuesta.TabIndex = 1108
        Me.cmdBuscarRespuesta.Text = "Buscar"
        Me.cmdBuscarRespuesta.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(3, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 16)
        Me.Label2.TabIndex = 84
        Me.Label2.Text = "Existe Ya:"
        '
        'txtBuscaRespuesta
        '
        Me.txtBuscaRespuesta.BackColor = System.Drawing.Color.White
        Me.txtBuscaRespuesta.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBuscaRespuesta.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtBuscaRespuesta.ForeColor = System.Drawing.Color.Black
        Me.txtBuscaRespuesta.Location = New System.Drawing.Point(83, 17)
        Me.txtBuscaRespuesta.Name = "txtBuscaRespuesta"
        Me.txtBuscaRespuesta.Size = New System.Drawing.Size(114, 21)
        Me.txtBuscaRespuesta.TabIndex = 1107
        '
        'gridPreguntas
        '
        Me.gridPreguntas.AllowUserToAddRows = False
        Me.gridPreguntas.AllowUserToDeleteRows = False
        Me.gridPreguntas.AllowUserToResizeColumns = False
        Me.gridPreguntas.AllowUserToResizeRows = False
        Me.gridPreguntas.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.gridPreguntas.BackgroundColor = System.Drawing.Color.White
        Me.gridPreguntas.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPreguntas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.gridPreguntas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.gridPreguntas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Eliminar_1, Me.indice_1, Me.codpregunta_1, Me.pregunta_1, Me.codrespuesta_1, Me.descripcion_1})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gridPreguntas.DefaultCellStyle = DataGridViewCellStyle9
        Me.gridPreguntas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.gridPreguntas.Location = New System.Drawing.Point(158, 396)
        Me.gridPreguntas.Name = "gridPreguntas"
        Me.gridPreguntas.RowHeadersVisible = False
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.gridPreguntas.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.gridPreguntas.RowTemplate.Height = 20
        Me.gridPreguntas.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridPreguntas.Size = New System.Drawing.Size(744, 191)
        Me.gridPreguntas.TabIndex = 1093
        '
        'Eliminar_1
        '
        Me.Eliminar_1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.Eliminar_1.HeaderText = ""
        Me.Eliminar_1.Image = CType(resources.GetObject("Eliminar_1.Image"), System.Drawing.Image)
        Me.Eliminar_1.Name = "Eliminar_1"
        Me.Eliminar_1.Width = 5
        '
        'indice_1
        '
        Me.indice_1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.indice_1.FillWeight = 20.0!
        Me.indice_1.HeaderText = "Nº Resp."
        Me.indice_1.Name = "indice_1"
        '
        'codpregunta_1
        '
        Me.codpregunta_1.HeaderText = "codpregunta"
        Me.codpregunta_1.Name = "codpregunta_1"
        Me.codpregunta_1.Visible = False
        '
        'pregunta_1
        '
        Me.pregunta_1.HeaderText = "pregunta"
        Me.pregunta_1.Name = "pregunta_1"
        Me.pregunta_1.Visible = False
        '
        'codrespuesta_1
        '
        Me.codrespuesta_1.HeaderText = "Cod. Resp."
        Me.codrespuesta_1.Name = "codrespuesta_1"
        Me.codrespuesta_1.Visible = False
        '
        'descripcion_1
        '
        Me.descripcion_1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.descripcion_1.FillWeight = 60.0!
        Me.descripcion_1.HeaderText = "Respuesta a"
        Me.descripcion_1.MaxInputLength = 200
        Me.descripcion_1.Name = "descripcion_1"
        '
        'txtRespuesta
        '
        Me.txtRespuesta.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtRespuesta.Location = New System.Drawing.Point(161, 271)
        Me.txtRespuesta.Multiline = True
        Me.txtRespuesta.Name = "txtRespuesta"
        Me.txtRespuesta.Size = New System.Drawing.Size(743, 89)
        Me.txtRespuesta.TabIndex = 1092
        '
        'txtPregunta
        '
        Me.txtPregunta.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtPregunta.Location = New System.Drawing.Point(159, 152)
        Me.txtPregunta.Multiline = True
        Me.txtPregunta.Name = "txtPregunta"
        Me.txtPregunta.Size = New System.Drawing.Size(744, 93)
        Me.txtPregunta.TabIndex = 1091
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.White
        Me.cmdAceptar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdAceptar.ForeColor = System.Drawing.Color.Black
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.Location = New System.Drawing.Point(837, 359)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(68, 24)
        Me.cmdAceptar.TabIndex = 1090
        Me.cmdAceptar.Text = "Aceptar"
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAceptar.UseVisualStyleBackColor = False
        '
        'btnModifcarPregunta
        '
        Me.btnModifcarPregunta.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnModifcarPregunta.Location = New System.Drawing.Point(726, 592)
        Me.btnModifcarPregunta.Name = "btnModifcarPregunta"
        Me.btnModifcarPregunta.Size = New System.Drawing.Size(42, 30)
        Me.btnModifcarPregunta.TabIndex = 1089
        Me.btnModifcarPregunta.Text = "Modif."
        Me.btnModifcarPregunta.UseVisualStyleBackColor = False
        '
        'lblMensajeEnviado
        '
        Me.lblMensajeEnviado.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblMensajeEnviado.ForeColor = System.Drawing.Color.Black
        Me.lblMensajeEnviado.Location = New System.Drawing.Point(358, 629)
        Me.lblMensajeEnviado.Name = "lblMensajeEnviado"
        Me.lblMensajeEnviado.Size = New System.Drawing.Size(222, 16)
        Me.lblMensajeEnviado.TabIndex = 1088
        Me.lblMensajeEnviado.Text = "Mensaje enviado con exito"
        Me.lblMensajeEnviado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMensajeEnviado.Visible = False
        '
        'frFirmasSolver
        '
        Me.frFirmasSolver.BackColor = System.Drawing.Color.White
        Me.frFirmasSolver.Controls.Add(Me.optTPV)
        Me.frFirmasSolver.Controls.Add(Me.optSolver)
        Me.frFirmasSolver.Location = New System.Drawing.Point(731, 16)
        Me.frFirmasSolver.Name = "frFirmasSolver"
        Me.frFirmasSolver.Size = New System.Drawing.Size(171, 49)
        Me.frFirmasSolver.TabIndex = 1087
        Me.frFirmasSolver.TabStop = False
        Me.frFirmasSolver.Text = "Firms de Solver"
        '
        'optTPV
        '
        Me.optTPV.AutoSize = True
        Me.optTPV.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optTPV.Location = New System.Drawing.Point(12, 20)
        Me.optTPV.Name = "optTPV"
        Me.optTPV.Size = New System.Drawing.Size(44, 17)
        Me.optTPV.TabIndex = 1
        Me.optTPV.TabStop = True
        Me.optTPV.Text = "TPV"
        Me.optTPV.UseVisualStyleBackColor = True
        '
        'optSolver
        '
        Me.optSolver.AutoSize = True
        Me.optSolver.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.optSolver.Location = New System.Drawing.Point(86, 20)
        Me.optSolver.Name = "optSolver"
        Me.optSolver.Size = New System.Drawing.Size(70, 17)
        Me.optSolver.TabIndex = 0
        Me.optSolver.TabStop = True
        Me.optSolver.Text = "Synoto"
        Me.optSolver.UseVisualStyleBackColor = True
        '
        'lblIdPadre
        '
        Me.lblIdPadre.AutoSize = True
        Me.lblIdPadre.Location = New System.Drawing.Point(11, 252)
        Me.lblIdPadre.Name = "lblIdPadre"
        Me.lblIdPadre.Size = New System.Drawing.Size(18, 13)
        Me.lblIdPadre.TabIndex = 1086
        Me.lblIdPadre.Text = "A0"
        Me.lblIdPadre.Visible = False
        '
        'btnNuevoNodo
        '
        Me.btnNuevoNodo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNuevoNodo.Location = New System.Drawing.Point(7, 187)
        Me.btnNuevoNodo.Name = "btnNuevoNodo"
        Me.btnNuevoNodo.Size = New System.Drawing.Size(79, 30)
        Me.btnNuevoNodo.TabIndex = 1085
        Me.btnNuevoNodo.Text = "Nuevo Nodo"
        Me.btnNuevoNodo.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(4, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, 13)
        Me.Label5.TabIndex = 1084
        Me.Label5.Text = "Nombre del Programa:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNomPrograma
        '
        Me.lblNomPrograma.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblNomPrograma.ForeColor = System.Drawing.Color.Black
        Me.lblNomPrograma.Location = New System.Drawing.Point(155, 43)
        Me.lblNomPrograma.Name = "lblNomPrograma"
        Me.lblNomPrograma.Size = New System.Drawing.Size(747, 16)
        Me.lblNomPrograma.TabIndex = 1083
        Me.lblNomPrograma.Text = "Label2"
        Me.lblNomPrograma.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblNomPrograma.Visible = False
        '
        'txtNomCliente
        '
        Me.txtNomCliente.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtNomCliente.Location = New System.Drawing.Point(159, 112)
        Me.txtNomCliente.Name = "txtNomCliente"
        Me.txtNomCliente.Size = New System.Drawing.Size(744, 21)
        Me.txtNomCliente.TabIndex = 1082
        Me.txtNomCliente.Text = "Cliente Recibido"
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.Location = New System.Drawing.Point(827, 626)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(78, 24)
        Me.cmdSalir.TabIndex = 1080
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdEnviar
        '
        Me.cmdEnviar.BackColor = System.Drawing.Color.White
        Me.cmdEnviar.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdEnviar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEnviar.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.cmdEnviar.ForeColor = System.Drawing.Color.Black
        Me.cmdEnviar.Image = CType(resources.GetObject("cmdEnviar.Image"), System.Drawing.Image)
        Me.cmdEnviar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEnviar.Location = New System.Drawing.Point(333, 626)
        Me.cmdEnviar.Name = "cmdEnviar"
        Me.cmdEnviar.Size = New System.Drawing.Size(99, 24)
        Me.cmdEnviar.TabIndex = 1079
        Me.cmdEnviar.Text = "Enviar"
        Me.cmdEnviar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdEnviar.UseVisualStyleBackColor = False
        '
        'lblNomCliente
        '
        Me.lblNomCliente.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lblNomCliente.ForeColor = System.Drawing.Color.Black
        Me.lblNomCliente.Location = New System.Drawing.Point(2, 115)
        Me.lblNomCliente.Name = "lblNomCliente"
        Me.lblNomCliente.Size = New System.Drawing.Size(150, 13)
        Me.lblNomCliente.TabIndex = 1078
        Me.lblNomCliente.Text = "Nombre del Cliente"
        Me.lblNomCliente.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(159, 73)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(744, 21)
        Me.txtEmail.TabIndex = 1077
        Me.txtEmail.Text = "Cliente Recibido"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(4, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 13)
        Me.Label4.TabIndex = 1076
        Me.Label4.Text = "Email del Cliente:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trvEnlaces
        '
        Me.trvEnlaces.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.trvEnlaces.Location = New System.Drawing.Point(3, 303)
        Me.trvEnlaces.Name = "trvEnlaces"
        Me.trvEnlaces.Size = New System.Drawing.Size(149, 338)
        Me.trvEnlaces.TabIndex = 1068
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 13)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Tareas a Encomendar:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnBorrarNodo
        '
        Me.btnBorrarNodo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBorrarNodo.Location = New System.Drawing.Point(7, 260)
        Me.btnBorrarNodo.Name = "btnBorrarNodo"
        Me.btnBorrarNodo.Size = New System.Drawing.Size(79, 30)
        Me.btnBorrarNodo.TabIndex = 1099
        Me.btnBorrarNodo.Text = "Borrar Nodo"
        Me.btnBorrarNodo.UseVisualStyleBackColor = False
        '
        'frmEnvioEnlaces
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(914, 661)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEnvioEnlaces"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Respuestas a las peticiones de los clientes"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.gridPreguntas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frFirmasSolver.ResumeLayout(False)
        Me.frFirmasSolver.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
