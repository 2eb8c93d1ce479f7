''' <summary>
''' Texts, SQL pieces over tblRespuestas and grid columns of the links window (frmEnvioEnlaces).
''' </summary>
Public Module Constantes

    Public Const tituloAplicacionCliente As String = "Enlaces y respuestas"
    Public Const gstNmProducto As String = "Enlaces y respuestas"

    'Exportación de las preguntas
    Public Const PATH_FILE_PREGUNTAS As String = "preguntas.txt"
    Public Const CAMPO_RESPUESTA As String = "::"
    Public Const FINAL_DE_PREGUNTA As String = vbCrLf
    Public Const PARAMETRO_ANADIR As Boolean = True
    Public Const TAMANO_MINIMO_DE_RESPUESTA As Integer = 0

    'Numeración
    Public Const INICIO_NUMERACION_ENLACES As Integer = 1
    Public Const NO_ENCONTRO_RESPUESTA As Long = 0
    Public Const SIN_RESULTADO As Integer = 0
    Public Const NO_BORRAR_RESPUESTA As Long = 2

    'Consultas sobre tblRespuestas: Tipo enlaza la respuesta idRespuesta con su pregunta
    Public Const CONSULTA_MAXIMA_RESPUESTA_DE_UNA_PREGUNTA As String = "SELECT MAX(Tipo) AS maxima FROM tblRespuestas WHERE Tipo="
    ''' <summary>
    ''' Alias of MAX(Tipo) in the query above, which ends at "Tipo=" and so needs a value appended
    ''' before it runs.
    ''' </summary>
    Public Const MAXIMA_RESPUESTA As String = "maxima"
    ''' <summary>
    ''' Its alias must match MAXIMO_ID_PREGUNTA, and it ends inside the WHERE clause so the
    ''' id_tienda fragments below can follow it.
    ''' </summary>
    Public Const CONSULTA_MAXIMA_PREGUNTA As String = "SELECT MAX(idRespuesta) AS maximo FROM tblRespuestas WHERE id_tienda=0"
    Public Const MAXIMO_ID_PREGUNTA As String = "maximo"
    ''' <summary>
    ''' Each fragment starts with a space and ends at "=", so it goes after a query and needs a
    ''' value after it.
    ''' </summary>
    Public Const OR_CODIGO_CLIENTE As String = " OR id_tienda="
    Public Const AND_CODIGO_CLIENTE As String = " AND id_tienda="
    Public Const AND_CODIGO_TIENDA As String = " AND id_tienda_cliente="
    ''' <summary>
    ''' COALESCE turns a NULL answer text into an empty string, and Tipo &gt; 0 leaves out rows
    ''' whose Tipo was set to 0 by ACTUALIZA_SENTENCIA_PREGUNTAS_ELIMINADAS.
    ''' </summary>
    Public Const CONSULTA_SENCILLA_PREGUNTAS_MODIFICADAS As String = "SELECT Tipo, idRespuesta, COALESCE(TEXTO_RESPUESTA, '') AS TEXTO_RESPUESTA FROM tblRespuestas WHERE Tipo > 0"
    ''' <summary>
    ''' This opens a parenthesis, a quote and a LIKE wildcard. The search text goes next, then
    ''' CIERRA_COMILLA_PORCENTAJE_Y_AGRUPACION closes all three.
    ''' </summary>
    Public Const CONSULTA_SENCILLA_BUSQUEDA_RESPUESTA_Y_CODIGO_DE_PREGUNTA As String = "SELECT COALESCE(Tipo, 0) AS Tipo, idRespuesta, TEXTO_RESPUESTA FROM tblRespuestas WHERE (TEXTO_RESPUESTA LIKE '%"
    Public Const CIERRA_COMILLA_PORCENTAJE_Y_AGRUPACION As String = "%')"
    Public Const ORDENACION_POR_CODIGO_DE_PREGUNTA As String = " ORDER BY Tipo"
    ''' <summary>
    ''' The aliases swap the two columns, so a reader of this result sees Tipo under idRespuesta and
    ''' idRespuesta under Tipo.
    ''' </summary>
    Public Const CONSULTA_CODIGO_Y_RESPUESTA_DE_TODAS_LAS_PREGUNTAS As String = "SELECT DISTINCT Tipo AS idRespuesta, idRespuesta AS Tipo FROM tblRespuestas WHERE Tipo > 0"
    Public Const ACTUALIZA_SENTENCIA_DE_RESPUESTAS_POR_CODIGO_DE_PREGUNTA As String = "UPDATE tblRespuestas SET idRespuesta="
    ''' <summary>
    ''' This follows the new idRespuesta value given to
    ''' ACTUALIZA_SENTENCIA_DE_RESPUESTAS_POR_CODIGO_DE_PREGUNTA and needs the Tipo value after it.
    ''' </summary>
    Public Const CREACION_DE_PREGUNTAS As String = " WHERE Tipo="
    Public Const ACTUALIZA_SENTENCIA_PREGUNTAS_ELIMINADAS As String = "UPDATE tblRespuestas SET Tipo=0 WHERE idRespuesta="
    Public Const TABLA_CARTERAS_CABECERA As String = "carteras_cabecera"
    Public Const VARIABLE_CODIGO_DE_PREGUNTA As String = "Tipo"
    Public Const VARIABLE_CODIGO_DE_RESPUESTA As String = "idRespuesta"
    Public Const VARIABLE_RESPUESTA As String = "TEXTO_RESPUESTA"

    'Columnas de gridPreguntas
    Public Const COLUMNA_SECUENCIAL As String = "indice_1"
    Public Const COLUMNA_CODIGO_PREGUNTA As String = "codpregunta_1"
    Public Const COLUMNA_PREGUNTA As String = "pregunta_1"
    Public Const COLUMNA_CODIGO_RESPUESTA As String = "codrespuesta_1"
    Public Const COLUMNA_RESPUESTA As String = "descripcion_1"
    ''' <summary>
    ''' This has the same value as COLUMNA_RESPUESTA, so both names refer to one grid column.
    ''' </summary>
    Public Const COLUMNA_TEXTO_PREGUNTA As String = "descripcion_1"

    'Avisos
    Public Const NO_ENCONTRADAS As String = "No se han encontrado respuestas."
    Public Const TEXTO_BUSCAR As String = "Buscar respuesta"
    Public Const MENSAJE_AVISO_BORRAR_PREGUNTA As String = "¿Desea borrar la respuesta?"
    Public Const MENSAJE_TITULO_BUSCAR_RESPUESTA As String = "Borrar respuesta"
    Public Const MENSAJE_AVISO_NO_SE_PUEDE_BORRAR_ID_1_Y_NI_2 As String = "Las respuestas 1 y 2 no se pueden borrar."
    Public Const TEXTO_TITULO_INFORMACION_RESPUESTA_ENLACES As String = "Respuestas de enlaces"

End Module
