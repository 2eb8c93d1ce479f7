' Handles the answer side of the link editor: it works out the next identifiers from maximum
' queries, splits long answer text into database rows, fills or searches gridPreguntas, links a
' chosen answer to a question, exports the links to a file and deletes answers. Every query goes
' through the shared _conexionBd, and most are narrowed by its idCliente and tienda values. The
' link step only works after a grid click, because OnGridCellClick stores the answer code in
' lblCodRespuestaAnterior.Tag, while lblIdPadre.Tag supplies the question. After each write, the
' category data is reloaded before the tree is cleared and rebuilt.
Imports ConexionBD

Partial Public Class frmEnvioEnlaces
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the stored maximum for the question in lblIdPadre.Tag exactly as read, without
    ''' adding one. It returns 0 when the query gives no row or a null maximum.
    ''' </summary>
    Private Function GetNextParentCode() As Long

        GetNextParentCode = 0

        Dim strSql As String

        strSql = Constantes.CONSULTA_MAXIMA_RESPUESTA_DE_UNA_PREGUNTA & lblIdPadre.Tag

        Dim datos As DataTableReader
        datos = _conexionBd.ConsultaBD_DataTableReader(strSql)

        If datos.Read Then
            GetNextParentCode = IIf(IsDBNull(datos(Constantes.MAXIMA_RESPUESTA)), 0, datos(Constantes.MAXIMA_RESPUESTA))
        End If

        datos.Close()

    End Function


    ''' <summary>
    ''' Splits Texto into pieces of 250 characters and inserts one carteras_cabecera row per piece,
    ''' numbering the pieces in pregunta_padre from 1. For example, 600 characters gives 600 Mod 250
    ''' = 100, so 600 \ 250 + 1 = 3 pieces: characters 1-250, 251-500 and 501-600.
    ''' </summary>
    Private Sub SaveTextChunks(ByVal Texto As String, ByVal Codigo As Long)
        Const LONGITUD_TEXTO_RESPUESTA As Integer = 250
        Dim VeceRepite As Integer = 0

        Dim TextoParaGrabar As String = ""

        Dim i As Integer = 0

        ' A text of five characters or fewer inserts no rows at all.
        If Len(Texto) > 5 Then '<<<< OJO: es mayor porque se puede modificar una pregunta para dejarla vacía

            If Len(Texto) Mod LONGITUD_TEXTO_RESPUESTA > 0 Then
                VeceRepite = Len(Texto) \ LONGITUD_TEXTO_RESPUESTA + 1
            Else
                ' Here the length is an exact multiple of 250, so 500 characters gives exactly 2
                ' pieces.
                VeceRepite = Val(Len(Texto) / LONGITUD_TEXTO_RESPUESTA)
            End If

            For i = 0 To VeceRepite - 1

                TextoParaGrabar = "Insert into carteras_cabecera (codigo_seguridad, respuesta ,pregunta_padre) values ('" & Codigo & "'"
                ' Mid is 1-based, hence the offset 250*i+1. Each piece is trimmed, so spaces at
                ' piece edges are lost, and single quotes are doubled so the SQL literal stays
                ' valid.
                TextoParaGrabar = TextoParaGrabar + ",'" & Replace(Trim(Mid(Texto, LONGITUD_TEXTO_RESPUESTA * i + 1, LONGITUD_TEXTO_RESPUESTA)), "'", "''") & "'"
                TextoParaGrabar = TextoParaGrabar + "," & (i + 1) & ")"

                _conexionBd.Insert_BD_Local(Constantes.TABLA_CARTERAS_CABECERA, TextoParaGrabar, "")

            Next
        End If

    End Sub

    ''' <summary>
    ''' Starts from INICIO_NUMERACION_ENLACES. It returns that value plus one when the maximum is
    ''' null, the maximum plus one otherwise, and the start value unchanged if no row is read.
    ''' </summary>
    Private Function GetNextSequenceId() As Long

        GetNextSequenceId = Constantes.INICIO_NUMERACION_ENLACES

        Dim strSql As String

        strSql = Constantes.CONSULTA_MAXIMA_PREGUNTA

        ' The store filter is added only when a client filter is already present.
        If _conexionBd.idCliente > 0 Then
            strSql = strSql + Constantes.OR_CODIGO_CLIENTE & Format(_conexionBd.idCliente)
            If _conexionBd.tienda > 0 Then
                strSql = strSql + Constantes.AND_CODIGO_TIENDA & Format(_conexionBd.tienda)
            End If
        End If

        Dim datos As DataTableReader
        datos = _conexionBd.ConsultaBD_DataTableReader(strSql)

        If datos.Read Then
            If IsDBNull(datos(Constantes.MAXIMO_ID_PREGUNTA)) = True Then
                GetNextSequenceId = GetNextSequenceId + 1 '<<<< NO ENCONTRÓ PREGUNTA
            Else
                GetNextSequenceId = datos(Constantes.MAXIMO_ID_PREGUNTA) + 1
            End If
        End If
        datos.Close()
    End Function

    Private Sub OnSearchKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBuscaRespuesta.KeyPress
        ' Enter goes through the click handler, so the empty-text check applies to both routes.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then OnSearchClick(cmdBuscarRespuesta, Nothing)
    End Sub

    Private Sub OnSearchClick(sender As Object, e As EventArgs) Handles cmdBuscarRespuesta.Click
        If txtBuscaRespuesta.Text.Length > 0 Then SearchAnswers()
    End Sub

    ''' <summary>
    ''' Clears the grid, then lists answers matching the quote-escaped search text, filtered by
    ''' client and store and ordered by question code. Rows are numbered from
    ''' INICIO_NUMERACION_ENLACES upward.
    ''' </summary>
    Private Sub SearchAnswers()

        gridPreguntas.Rows.Clear()
        Dim sSql_Nodos As String = Constantes.CONSULTA_SENCILLA_BUSQUEDA_RESPUESTA_Y_CODIGO_DE_PREGUNTA & Replace(txtBuscaRespuesta.Text, "'", "''") & Constantes.CIERRA_COMILLA_PORCENTAJE_Y_AGRUPACION

        If _conexionBd.idCliente > 0 Then
            sSql_Nodos = sSql_Nodos + Constantes.AND_CODIGO_CLIENTE & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                sSql_Nodos = sSql_Nodos + Constantes.AND_CODIGO_TIENDA & _conexionBd.tienda
            End If
        End If
        sSql_Nodos = sSql_Nodos & Constantes.ORDENACION_POR_CODIGO_DE_PREGUNTA

        Dim idPadre As Long = 0
        Dim idHijo As Integer = Constantes.INICIO_NUMERACION_ENLACES

        Dim idPregunta As Long = Constantes.NO_ENCONTRO_RESPUESTA
        Dim Texto As String = ""

        Dim datos As DataTableReader
        datos = _conexionBd.ConsultaBD_DataTableReader(sSql_Nodos)

        Do While datos.Read
            idPadre = datos(Constantes.VARIABLE_CODIGO_DE_PREGUNTA)
            idPregunta = datos(Constantes.VARIABLE_CODIGO_DE_RESPUESTA)
            Texto = datos(Constantes.VARIABLE_RESPUESTA)
            gridPreguntas.Rows.Add()
            ' Picks the row just added, on the assumption that all rows are visible.
            With gridPreguntas.Rows(gridPreguntas.Rows.GetLastRow(DataGridViewElementStates.Visible))
                .Cells(Constantes.COLUMNA_SECUENCIAL).Value = idHijo
                .Cells(Constantes.COLUMNA_CODIGO_PREGUNTA).Value = idPadre
                .Cells(Constantes.COLUMNA_RESPUESTA).Value = Texto
                ' Both text columns receive the same answer text.
                .Cells(Constantes.COLUMNA_PREGUNTA).Value = Texto
                .Cells(Constantes.COLUMNA_CODIGO_RESPUESTA).Value = idPregunta
                .Cells(Constantes.COLUMNA_TEXTO_PREGUNTA).Style.BackColor = Color.Yellow
            End With
            idHijo = idHijo + 1
        Loop
        datos.Close()

        ' Tells the user when the search filled no rows.
        If gridPreguntas.Rows.Count = Constantes.SIN_RESULTADO Then
            MsgBox(Constantes.NO_ENCONTRADAS, vbInformation, Constantes.TEXTO_BUSCAR)
        End If
    End Sub

    Private Sub OnGridCellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPreguntas.CellClick
        ' A RowIndex of -1 means the header was clicked, so nothing is loaded.
        If e.RowIndex > -1 Then
            Dim codPregunta As Integer = gridPreguntas.Rows(e.RowIndex).Cells(Constantes.COLUMNA_CODIGO_RESPUESTA).Value
            ' Keeps the selected answer code, which OnLinkClick links to the question in
            ' lblIdPadre.Tag.
            lblCodRespuestaAnterior.Tag = codPregunta
            txtRespuesta.Text = LoadAnswerText(codPregunta)
            txtPregunta.Text = gridPreguntas.Rows(e.RowIndex).Cells(Constantes.COLUMNA_TEXTO_PREGUNTA).Value
        End If
    End Sub

    ''' <summary>
    ''' Fills the grid with the same row layout as SearchAnswers, but it neither clears the grid
    ''' first nor reports an empty result, so a second call appends the rows again.
    ''' </summary>
    Private Sub FillAnswerGrid()

        Dim strSql As String = Constantes.CONSULTA_SENCILLA_PREGUNTAS_MODIFICADAS

        If _conexionBd.idCliente > 0 Then
            strSql = strSql + Constantes.AND_CODIGO_CLIENTE & _conexionBd.idCliente
            If _conexionBd.tienda > 0 Then
                strSql = strSql + Constantes.AND_CODIGO_TIENDA & _conexionBd.tienda
            End If
        End If
        strSql = strSql + Constantes.ORDENACION_POR_CODIGO_DE_PREGUNTA

        Dim idPadre As Long = 0
        Dim idHijo As Integer = Constantes.INICIO_NUMERACION_ENLACES

        Dim idPregunta As Long = Constantes.NO_ENCONTRO_RESPUESTA
        Dim Texto As String = ""

        Dim datos As DataTableReader
        datos = _conexionBd.ConsultaBD_DataTableReader(strSql)
        Do While datos.Read
            idPadre = datos(Constantes.VARIABLE_CODIGO_DE_PREGUNTA)
            idPregunta = datos(Constantes.VARIABLE_CODIGO_DE_RESPUESTA)
            Texto = datos(Constantes.VARIABLE_RESPUESTA)
            gridPreguntas.Rows.Add()
            With gridPreguntas.Rows(gridPreguntas.Rows.GetLastRow(DataGridViewElementStates.Visible))
                .Cells(Constantes.COLUMNA_SECUENCIAL).Value = idHijo
                .Cells(Constantes.COLUMNA_CODIGO_PREGUNTA).Value = idPadre
                .Cells(Constantes.COLUMNA_RESPUESTA).Value = Texto
                .Cells(Constantes.COLUMNA_PREGUNTA).Value = Texto
                .Cells(Constantes.COLUMNA_CODIGO_RESPUESTA).Value = idPregunta
                .Cells(Constantes.COLUMNA_TEXTO_PREGUNTA).Style.BackColor = Color.Yellow
            End With
            idHijo = idHijo + 1
        Loop
        datos.Close()
    End Sub

    ''' <summary>
    ''' Runs the update that ties the answer in lblCodRespuestaAnterior.Tag to the question in
    ''' lblIdPadre.Tag, then rebuilds the tree from root 0.
    ''' </summary>
    Private Sub OnLinkClick(sender As Object, e As EventArgs) Handles btnEnlazar.Click

        Dim strSql As String = Constantes.ACTUALIZA_SENTENCIA_DE_RESPUESTAS_POR_CODIGO_DE_PREGUNTA & lblCodRespuestaAnterior.Tag & Constantes.CREACION_DE_PREGUNTAS & lblIdPadre.Tag
        _conexionBd.GrabacionBD(strSql)

        ' The dataset must be refreshed before the rebuild, and clearing the nodes first stops the
        ' tree from being duplicated.
        FillCategoriesDataSet()
        trvEnlaces.Nodes.Clear()
        LoadTreeNodes(0, Nothing)

    End Sub

    ''' <summary>
    ''' Collects each question code with its loaded text, keeping only texts longer than
    ''' TAMANO_MINIMO_DE_RESPUESTA. It then writes one delimited line per kept row to
    ''' PATH_FILE_PREGUNTAS.
    ''' </summary>
    Private Sub ExportLinksToFiles(sender As Object, e As EventArgs) Handles Button1.Click

        Dim dtLineas As New DataTable
        dtLineas.Columns.Add(Constantes.VARIABLE_CODIGO_DE_RESPUESTA)
        dtLineas.Columns.Add(Constantes.VARIABLE_CODIGO_DE_PREGUNTA)

        Dim datos As DataTableReader
        datos = _conexionBd.ConsultaBD_DataTableReader(Constantes.CONSULTA_CODIGO_Y_RESPUESTA_DE_TODAS_LAS_PREGUNTAS)

        Dim RESPUESTA As String
        Dim PREGUNTA As String
        Do While datos.Read
            ' Despite the names, RESPUESTA holds the code and PREGUNTA holds the text loaded by
            ' LoadAnswerText.
            RESPUESTA = datos(Constantes.VARIABLE_CODIGO_DE_RESPUESTA)
            PREGUNTA = LoadAnswerText(datos(Constantes.VARIABLE_CODIGO_DE_PREGUNTA))

            If PREGUNTA.Length > Constantes.TAMANO_MINIMO_DE_RESPUESTA Then
                With dtLineas.Rows
                    .Add(New Object() {RESPUESTA, PREGUNTA})
                End With
            End If
        Loop
        datos.Close()

        For Each row As DataRow In dtLineas.Rows
            ' The third argument of WriteAllText is the append flag, so each run adds lines after
            ' whatever the file already holds.
            My.Computer.FileSystem.WriteAllText(PATH_FILE_PREGUNTAS, "LINEA_INICIAL::" & row(Constantes.VARIABLE_CODIGO_DE_RESPUESTA).ToString & CAMPO_RESPUESTA & row(Constantes.VARIABLE_CODIGO_DE_PREGUNTA).ToString & FINAL_DE_PREGUNTA, Constantes.PARAMETRO_ANADIR)
        Next

    End Sub

    Private Sub OnDeleteAnswerClick(sender As Object, e As EventArgs) Handles btnBorrarRespuesta.Click
        ' Only answer codes above NO_BORRAR_RESPUESTA can be deleted, and only after a Yes in the
        ' confirmation box.
        If txtRespuesta.Tag > Constantes.NO_BORRAR_RESPUESTA Then
            Dim n = MsgBox(Constantes.MENSAJE_AVISO_BORRAR_PREGUNTA, vbQuestion + vbYesNo, Constantes.MENSAJE_TITULO_BUSCAR_RESPUESTA)
            If n = vbYes Then
                ' Runs the stored delete-marking update with the answer code in txtRespuesta.Tag
                ' appended to it.
                _conexionBd.GrabacionBD(Constantes.ACTUALIZA_SENTENCIA_PREGUNTAS_ELIMINADAS & txtRespuesta.Tag)

                FillCategoriesDataSet()
                trvEnlaces.Nodes.Clear()
                ' Here the tree is rebuilt starting from 1, while OnLinkClick starts from 0.
                LoadTreeNodes(1, Nothing)
            End If
        Else
            MsgBox(Constantes.MENSAJE_AVISO_NO_SE_PUEDE_BORRAR_ID_1_Y_NI_2, vbOKOnly + vbInformation, Constantes.TEXTO_TITULO_INFORMACION_RESPUESTA_ENLACES)
        End If
    End Sub
End Class
