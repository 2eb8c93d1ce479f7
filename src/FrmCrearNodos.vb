Imports ConexionBD
Imports Utilidades
Imports Redimensionar
Imports PanelTactil

''' <summary>
''' A form that saves a new node name as a row of the categorias table, under the parent category id
''' it was built with. Construction stores the connection, utilities and permissions, then colours
''' the form and picks a quick-process name and menu flag from the connection string. Accept writes
''' the row and closes with OK; Cancel closes with Yes. The shared Instance property hands out one
''' form at a time.
''' </summary>
Public Class FrmCrearNodos
    Dim un_utilidades As Utilidades1
    Dim _empleadoAcceso As PermisosEmpleado.PermisosEmpleado
    Dim _codCliente As Long
    Dim menu As Boolean = False
    Dim proRapido As String = ""
    Dim vbId_Categoria As Integer
    ''' <summary>
    ''' Holds the form that Instance creates and then keeps returning.
    ''' </summary>
    Private Shared ins As FrmCrearNodos
    Dim la_bd As ConexionBD.ConexionBD
    '23/02/09
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, _
            ByVal _IdCategoriaPadre As Integer, Optional ByVal _codCliente As Long = -1)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        la_bd = _bd

        un_utilidades = _ut
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me._codCliente = _codCliente
        Me._empleadoAcceso = _empleadoAcceso
        vbId_Categoria = _IdCategoriaPadre

        Inicializa_Nodos()
    End Sub

    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _empleadoAcceso = New PermisosEmpleado.PermisosEmpleado(0, "")

        'BASE DE DATOS
        la_bd = ConexionBD.ConexionBD.AbrirConexion()
        ' This constructor uses client 0, not the -1 default of the other one.
        _codCliente = 0

        un_utilidades = New Utilidades1(la_bd.conexion, "Usuario",
                                        "serv_bd",
                                        "bd",
                                        Application.StartupPath)
        Inicializa_Nodos()
    End Sub

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado,
                                    Optional ByVal _codCliente As Long = -1) As FrmCrearNodos
        Get
            ' Only the first call uses its arguments, always with parent category 0; later calls
            ' just bring the existing form forward.
            If ins Is Nothing Then
                'si hubiese que cargar el formulario sería con la 1 función
                ins = New FrmCrearNodos(_bd, _ut, _empleadoAcceso, 0, _codCliente)
            Else
                ins.Activate()
            End If
            Return ins
        End Get
    End Property

    Private Sub Inicializa_Nodos()
        Dim colores As New Colorear(la_bd.conexion, un_utilidades.disco_num, un_utilidades.proc)
        colores.ColorearFormulario(Me)
        ' The tests run in order and the first match wins, so a string containing both GBIGLOBAL
        ' and FRANQUICIA gives CLIENTES; only the central branch sets menu.
        If UCase(la_bd.conexion.ConnectionString).Contains("GBIGLOBAL") Then
            proRapido = "CLIENTES"
        ElseIf UCase(la_bd.conexion.ConnectionString).Contains("FRANQUICIA") Then
            proRapido = "FRANQUICIA"
        ElseIf LCase(la_bd.conexion.ConnectionString).Contains("central") Or LCase(la_bd.conexion.ConnectionString).Contains("CENTRALPSICO") Then
            menu = True
            proRapido = "CLIENTES"
        End If

    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAceptar.Click
        'graba nombre del nodo en la tabla categorias
        If txtNomNodo.Text.Length > 0 Then
            Dim arrSql(0 To 6) As String
            arrSql(0) = "INSERT INTO categorias VALUES (0,"
            arrSql(1) = vbId_Categoria
            arrSql(2) = ",'"
            arrSql(3) = txtNomNodo.Text.Replace("'", "''")
            arrSql(4) = "',"
            arrSql(5) = 0
            arrSql(6) = ")"
            ' For parent 5 and the name O'Neil the result is INSERT INTO categorias VALUES
            ' (0,5,'O''Neil',0); doubling the quote keeps the name inside one SQL literal.
            Dim sql As String = String.Concat(arrSql)
            la_bd.GrabacionBD(sql)

            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancelar.Click
        ' Cancel reports Yes, so callers tell a save from a cancel by OK versus Yes.
        DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
End Class
