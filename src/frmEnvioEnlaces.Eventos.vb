' Event handlers for a form that emails help-desk answers to a customer and edits a tree of
' questions and answers stored in the database. Loading reads the customer's email and profile,
' fills the email box and puts the customer id in the customer label's Tag. Selecting a tree node
' puts its question and its answer text in the text boxes, with their ids in the boxes' Tag
' properties, and the send, modify and save handlers read those Tags. Each handler that changes
' the tree refills the category data set, clears the nodes and reloads them from the root. The
' signature passed to the mail call comes from the two option buttons.
Imports ConexionBD
Imports PanelTactil
Imports PermisosEmpleado
Imports ServicioCorreos
Imports Utilidades


Partial Public Class frmEnvioEnlaces
    Inherits System.Windows.Forms.Form

#Region "Load"
    Private Sub LoadClientEmail()

        ' The inner query joins keys to their customers and returns each key lowercased and
        ' trimmed, so the outer query can compare it with constant values.
        Dim sql As String = "select a.idClave,TRIM(CONVERT(LCASE(a.clave),BINARY)the_char) Clave,a.idCliente,b.nombre,b.nombreComercial from tblClave a
                                     inner join tblclientes b on a.idcliente = b.idcliente where 1=1"
        ' The store filter applies only when idCliente is positive, and tienda narrows it only
        ' inside that branch, so a tienda without an idCliente is ignored.
        If _conexionBd.idCliente > 0 Then
            sql = sql & " and id_Tienda=" & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and id_tienda_cliente=" & _conexionBd.tienda
            End If
        End If

        ' A key matches a 'Tipo_Cliente' constant whose VALOR equals the key with its dashes
        ' removed, so key "ab-12" matches VALOR "ab12". The email comes from the tblregistros row
        ' with idcampo 20 for the key in _codCliente.
        Dim consultaInicio As String = "select distinct(a.VALOR) as Clave,c.idCliente,a.id_tienda_cliente as tienda,e.email,c.nombre as Nombre,c.nombreComercial as NombreComercial
        from tblconstantes a
            inner join (" & sql & ") c on a.id_Tienda=c.idCliente and replace(c.Clave,'-','')=a.VALOR
            inner join tblregistros e on e.idclave = c.idClave and e.idcampo  = 20
        where a.NOMBRE='Tipo_Cliente' and c.idClave=" & _codCliente
        If _conexionBd.idCliente > 0 Then
            consultaInicio = consultaInicio & " and a.id_Tienda=" & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                consultaInicio = consultaInicio & " and a.id_Tienda_cliente=" & _conexionBd.tienda
            End If
        End If

        Dim result As DataTableReader = _conexionBd.ConsultaBD_DataTableReader(consultaInicio)

        ' Only the first row is used. With no row the label's Tag becomes 0, and the send handler
        ' then writes no history.
        If result.Read Then

            Me.txtEmail.Text = result("email")

            ' The send handler takes the third space-separated word of this text as the greeting
            ' name, so for "Perfil cliente: Ana Ruiz - ..." that word is "Ana".
            lblNomCliente.Text = "Perfil cliente: " & result("Nombre") & IIf(IsDBNull(result("NombreComercial")), "", " - " & result("NombreComercial")) & IIf(IsDBNull(result("Clave")), "", " - " & result("Clave"))
            lblNomCliente.Tag = result("idCliente")
            Me.txtNomCliente.Text = result("Nombre")
        Else
            Me.txtEmail.Text = ""
            lblNomCliente.Text = "Sin datos, el email se obtendra del enlace clave"
            lblNomCliente.Tag = 0
        End If
        ' Filling txtEmail here is no change of address by the user.
        _emailCambiado = Support.ConfigValues.GetFlag(7772) <> 0

    End Sub
    Private Sub OnPanelObjectSelected(sender As Object, e As Object)
        ' The event argument is cast to ObjetoPanel. The ARTART_No value does nothing, and any
        ' other value stores the button's text and value and shows Panel2.
        Dim panelSel As ObjetoPanel = e
        If panelSel.Valor = uConstantes.MENUPRINCIPALNOT.ARTART_No Then

        Else


            nomPrograma = panelSel.TextoBoton
            lblNomPrograma.Text = nomPrograma
            codPrograma = panelSel.Valor


            Panel2.Visible = True

        End If
    End Sub
    ''' <summary>
    ''' Builds a bold-captioned panel button with a zoomed image, anchored on all four sides so it
    ''' resizes with its container, and carrying valor for OnPanelObjectSelected to read.
    ''' </summary>
    Public Function CrearObjetoPanel(valor As Long, descripcion As String, tamLetra As Integer) As ObjetoPanel
        Dim obj As New ObjetoPanel
        obj.MostrarImagen = True
        obj.VisibleLabel = True
        obj.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        obj.ColorLetraLabel = Color.Black
        obj.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
        obj.FuenteTextoBoton = New Font("", tamLetra, FontStyle.Bold)
        obj.TextoBoton = descripcion

        obj.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
        obj.Padding = New Padding(5, 5, 5, 5)
        obj.Valor = valor
        Return obj

    End Function
    ''' <summary>
    ''' Indices 0 to 3 map to four light greys. Any other index matches no case, so the function
    ''' returns the default Color.
    ''' </summary>
    Public Function cargarColorDefecto(indice) As Color
        Select Case indice
            Case 0
                Return Color.Silver
            Case 1
                Return Color.LightGray
            Case 2
                Return Color.Gainsboro
            Case 3
                Return Color.WhiteSmoke
        End Select
    End Function
    ''' <summary>
    ''' The node keeps the given object in Tag, where the selection handler reads it back.
    ''' </summary>
    Private Function CreateTreeNode(enlace As Enlaces, texto As String) As TreeNode

        Dim nodo As New TreeNode
        nodo.Text = texto
        nodo.Tag = enlace
        Return nodo

    End Function


#End Region

#Region "MouseDown"

    Private Sub OnTreeViewClick(sender As Object, e As EventArgs) Handles trvEnlaces.Click

    End Sub

    Private Sub OnTreeViewAfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvEnlaces.AfterSelect
        ' Fields load only while the flag is False, and the flag is then set True, so later
        ' selections skip loading until other code resets it.
        If _isFeatureThreeEnabled = False Then

            ClearQuestionFields()

            Dim opcionSeleccionada As Categoria = e.Node.Tag
            ' lblIdPadre.Tag holds the selected category id that the add, modify and save handlers
            ' check, and the two text-box Tags hold the ids the send handler writes to history.
            lblIdPadre.Tag = opcionSeleccionada.IdCategoria
            txtPregunta.Tag = opcionSeleccionada.IdCategoria
            txtRespuesta.Tag = opcionSeleccionada.idRespuesta

            txtPregunta.Text = e.Node.Text
            txtRespuesta.Text = LoadAnswerText(opcionSeleccionada.idRespuesta)
        End If
        _isFeatureThreeEnabled = True
    End Sub
    ''' <summary>
    ''' One answer can span several rows. They are joined in id order, so rows "Hola " and "mundo"
    ''' give "Hola mundo", and no rows give an empty string.
    ''' </summary>
    Private Function LoadAnswerText(idRespuesta As Long) As String
        Dim textoRespuesta As String = ""

        Dim sql = "select TEXTO_RESPUESTA from tblRespuestas where idRespuesta=" & idRespuesta
        If _conexionBd.idCliente > 0 Then
            sql = sql & " and id_tienda=" & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sql = sql & " and id_tienda_cliente=" & _conexionBd.tienda
            End If
        End If
        sql = sql & " order by id"

        Dim respuestas As DataTableReader = _conexionBd.ConsultaBD_DataTableReader(sql)
        While respuestas.Read
            textoRespuesta &= respuestas("texto_respuesta")
        End While
        Return textoRespuesta
    End Function


#End Region

    Private Sub OnExitClick(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' The stored instance reference is cleared before the form closes.
        _instance = Nothing
        Me.Close()
    End Sub


    Private Sub OnSendEmailClick(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        If IsValidEmail(Me.txtEmail.Text) Then
            Dim envioMail As New EnviarCorreo(_conexionBd, _utilidades, False)

            ' When no customer was found, the label reads "Sin datos, el email ..." and this picks
            ' "email".
            Dim nombreEnvio As String = Split(lblNomCliente.Text, " ")(2)
            ' A change to txtEmail after the customer's email was loaded sets this flag. Once it
            ' is set, the greeting uses the email address instead of the name.
            If _emailCambiado Then nombreEnvio = Me.txtEmail.Text
            envioMail.EnviarMensajeAsistencia(Me.txtEmail.Text, "Hola  " & nombreEnvio, Me.txtPregunta.Text, txtRespuesta.Text, _firma)

            ' History is written only when a customer was loaded (Tag above 0), using the question
            ' and answer ids kept in the text-box Tags.
            If lblNomCliente.Tag > 0 Then
                envioMail.GuardarHistoricoEnvios(lblNomCliente.Tag, "Enlace asistencia", txtEmail.Text, "", _permisos.codigo, txtPregunta.Tag, txtRespuesta.Tag)
            End If
            ClearQuestionFields()

            ' The confirmation stays visible until the email text changes, because the TextChanged
            ' handler hides it.
            Me.lblMensajeEnviado.Visible = True
        Else
            MsgBox("Compruebe que el email sea correcto", vbExclamation, "Revise el campo email ")
            txtEmail.Focus()
        End If

    End Sub

    Private Sub ClearQuestionFields()
        Me.txtRespuesta.Text = ""
        Me.txtPregunta.Text = ""

    End Sub
    Private Function IsValidEmail(texto As String) As Boolean
        Dim valido As Boolean = False
        If texto.Length > 5 Then
            If texto.Contains("@") Then
                Dim textoDevuelto As String = Split(texto, "@")(1)

                If textoDevuelto.Contains(".") Then
                    If Trim(Split(textoDevuelto, ".")(1).Length) > 1 Then
                        valido = True
                    End If
                End If
            End If
        End If

        Return valido
    End Function
    Private Sub OnAddNodeClick(sender As Object, e As EventArgs) Handles btnNuevoNodo.Click

        ' A selected category is required. After an OK from the dialog, the tree is rebuilt so the
        ' new child appears.
        If lblIdPadre.Tag > 0 Then

            Dim formNodos As New FrmCrearNodos(_conexionBd, _utilidades, _permisos, lblIdPadre.Tag, _codCliente)
            If formNodos.ShowDialog() = Windows.Forms.DialogResult.OK Then
                FillCategoriesDataSet()
                Me.trvEnlaces.Nodes.Clear()
                LoadTreeNodes(0, Nothing)
            End If
        Else
            MsgBox("Debe de seleccionar una pregunta antes de crear un nodo hijo", vbInformation, tituloAplicacionCliente)
        End If

    End Sub

    Private Sub HandleUnusedEvent2(sender As Object, e As EventArgs)


    End Sub

    Private Sub OnSolverChecked(sender As Object, e As EventArgs) Handles optSolver.CheckedChanged
        If optSolver.Checked Then
            ' These literal values are what the send handler passes to EnviarMensajeAsistencia as
            ' the signature.
            _firma = "USUARIO_CORREO"
        End If
    End Sub

    Private Sub OnTpvChecked(sender As Object, e As EventArgs) Handles optTPV.CheckedChanged
        If optTPV.Checked Then
            _firma = "Gestiones"
        End If
    End Sub

    Private Sub OnEmailTextChanged(sender As Object, e As EventArgs) Handles txtEmail.TextChanged
        ' Any change sets the flag, including text set by code, not only typing.
        _emailCambiado = True
        Me.lblMensajeEnviado.Visible = False
    End Sub

    Private Sub HandleUnusedEvent3(sender As Object, e As EventArgs)
    End Sub

    Private Sub OnModifyQuestionClick(sender As Object, e As EventArgs) Handles btnModifcarPregunta.Click
        If lblIdPadre.Tag > 0 Then
            Dim result As MsgBoxResult = MsgBox("¿Desea modificar la pregunta?", vbInformation + MsgBoxStyle.YesNo, "Modificar pregunta")
            If result = MsgBoxResult.Yes Then
                ' Every row whose idPadre is the selected category gets the new text. Backslashes
                ' and single quotes are doubled to fit the string literal, so O'Neil becomes
                ' O''Neil.
                _conexionBd.GrabacionBD("UPDATE tblRespuestas set TEXTO_PREGUNTA='" & Me.txtPregunta.Text.Replace("\", "\\").Replace("'", "''") & "' WHERE idPadre=" & lblIdPadre.Tag)
                FillCategoriesDataSet()
                Me.trvEnlaces.Nodes.Clear()
                LoadTreeNodes(0, Nothing)
            End If
        Else
            MsgBox("Debe de seleccionar una pregunta antes de crear un nodo hijo", vbInformation, tituloAplicacionCliente)
        End If
    End Sub

    Private Sub OnSaveAnswerClick(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' Empty answer text does nothing. When the value from GetNextParentCode is positive, rows
        ' with that Tipo are deleted first. A header row is then inserted with a new id and Tipo
        ' set to the selected category. The text is stored in chunks under that id, and the tree
        ' is reloaded.
        If Me.txtRespuesta.Text.Length > 0 Then
            Dim largo As Long
            Dim cont As Long = GetNextParentCode()

            If cont > 0 Then _conexionBd.GrabacionBD("DELETE FROM tblRespuestas WHERE Tipo=" & cont)
            largo = GetNextSequenceId()
            Dim sql As String = "INSERT INTO tblRespuestas(idRespuesta, Tipo) SELECT " & largo & "," & lblIdPadre.Tag
            _conexionBd.GrabacionBD(sql)
            SaveTextChunks(txtRespuesta.Text, largo)
            FillCategoriesDataSet()
            Me.trvEnlaces.Nodes.Clear()
            LoadTreeNodes(0, Nothing)
        End If


    End Sub



End Class
