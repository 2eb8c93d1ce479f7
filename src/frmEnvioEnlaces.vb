' Windows form, declared partial, that is wired to a database connection, a utilities object,
' employee permissions and a client code. Both constructors set those dependencies first and then
' call ResizeAndColorize. That method builds the controls, scales them to the primary screen's
' working area and applies colours. It then picks a database type string by looking at the
' connection string. The shared Instance property keeps a single form, creating it on first use
' and reactivating it afterwards.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEnvioEnlaces
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Utilities object whose disco_num and proc values feed the colouring step in
    ''' ResizeAndColorize.
    ''' </summary>
    Dim _utilidades As Utilidades.Utilidades1

    ''' <summary>
    ''' Single shared form handed out by Instance; once set, it is reused by every later Instance
    ''' call.
    ''' </summary>
    Private Shared _instance As EnvioEmail.frmEnvioEnlaces
    Private _permisos As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Client code; when the caller omits it, the first constructor stores -1.
    ''' </summary>
    Dim _codCliente As Long
    ''' <summary>
    ''' Starts from a config flag, but ResizeAndColorize overwrites it when the connection string
    ''' matches the third test.
    ''' </summary>
    Dim _isConfigFlagEnabled As Boolean = Support.ConfigValues.GetFlag(7764) <> 0
    ''' <summary>
    ''' Default database type; ResizeAndColorize replaces it only when the connection string matches
    ''' one of its tests.
    ''' </summary>
    Dim _tipoBaseDatos As String = Support.StringTable.ReadString(146554)
    Public codPrograma As Long = Support.ConfigValues.GetFlag(7768)
    Public nomPrograma As String = ""
    Public versionPrograma As String = ""
    Dim _textoAuxiliar1 As String = ""
    Dim _textoAuxiliar2 As String = ""
    Dim _enviarCorreo As EnviarCorreo
    Dim _firma As String = ""
    Dim _emailCambiado As Boolean = Support.ConfigValues.GetFlag(7772) <> 0
    Dim _isFeatureThreeEnabled As Boolean = Support.ConfigValues.GetFlag(7776) <> 0

    Dim _dataSet As DataSet
    Dim _dataTable As DataTable
    Public lstCategoria As List(Of Categoria)

    ''' <summary>
    ''' Must be assigned before ResizeAndColorize runs, because that method reads its conexion
    ''' property.
    ''' </summary>
    Dim _conexionBd As ConexionBD.ConexionBD
    Friend WithEvents objpanel_Programa As PanelTactil.ObjetoPanel

    Private _components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtNomCliente As TextBox
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdEnviar As Button
    Friend WithEvents lblNomCliente As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents trvEnlaces As TreeView
    Friend WithEvents Label1 As Label
    Friend WithEvents lblNomPrograma As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents btnNuevoNodo As Button
    Friend WithEvents lblIdPadre As Label
    Friend WithEvents frFirmasSolver As GroupBox
    Friend WithEvents optTPV As RadioButton
    Friend WithEvents optSolver As RadioButton
    Friend WithEvents lblMensajeEnviado As Label
    Friend WithEvents btnModifcarPregunta As Button
    Friend WithEvents cmdAceptar As Button
    Friend WithEvents txtRespuesta As TextBox
    Friend WithEvents txtPregunta As TextBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents cmdBuscarRespuesta As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtBuscaRespuesta As TextBox
    Friend WithEvents gridPreguntas As DataGridView
    Friend WithEvents Eliminar_1 As DataGridViewImageColumn
    Friend WithEvents indice_1 As DataGridViewTextBoxColumn
    Friend WithEvents codpregunta_1 As DataGridViewTextBoxColumn
    Friend WithEvents pregunta_1 As DataGridViewTextBoxColumn
    Friend WithEvents codrespuesta_1 As DataGridViewTextBoxColumn
    Friend WithEvents descripcion_1 As DataGridViewTextBoxColumn
    Friend WithEvents lblCodRespuestaAnterior As Label
    Friend WithEvents btnEnlazar As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents btnBorrarRespuesta As Button
    Friend WithEvents btnBorrarNodo As Button

    ''' <summary>
    ''' Stores every dependency before calling ResizeAndColorize, since colouring and the
    ''' database-type check dereference _conexionBd and _utilidades.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, Optional ByVal _codCliente As Long = -1)
        _conexionBd = _bd
        Me._utilidades = _ut
        Me._codCliente = _codCliente
        _permisos = _empleadoAcceso
        Me.ResizeAndColorize()
    End Sub

    ''' <summary>
    ''' Builds its own dependencies from config values and the string table instead of receiving
    ''' them, opening a new connection.
    ''' </summary>
    Public Sub New()
        _permisos = New PermisosEmpleado.PermisosEmpleado(CStr(Support.ConfigValues.GetFlag(7796)), Support.StringTable.ReadString(147214))
        _conexionBd = ConexionBD.ConexionBD.AbrirConexion()
        _codCliente = Support.ConfigValues.GetFlag(7800)
        ' Created after the connection is opened, because it takes _conexionBd.conexion as its
        ' first argument.
        _utilidades = New Utilidades.Utilidades1(_conexionBd.conexion, Support.StringTable.ReadString(147225) _
                                             , Support.StringTable.ReadString(147244) _
                                             , Support.StringTable.ReadString(146709), Application.StartupPath)
        Me.ResizeAndColorize()
    End Sub

    ''' <summary>
    ''' On the first call the form is constructed with these arguments. Later calls only activate
    ''' the existing form and ignore all arguments, including a different client code.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD _
                                             , ByVal _ut As Utilidades.Utilidades1 _
                                             , ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado _
                                             , Optional ByVal _codCliente As Long = -1) As EnvioEmail.frmEnvioEnlaces
        Get
            If _instance Is Nothing Then
                _instance = New EnvioEmail.frmEnvioEnlaces(_bd, _ut, _empleadoAcceso, _codCliente)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property

    ''' <summary>
    ''' Must run only after _conexionBd and _utilidades are set. InitializeComponent comes first so
    ''' that the resize and colour steps find the controls already created.
    ''' </summary>
    Private Sub ResizeAndColorize()
        InitializeComponent()
        Dim ajusteTamano As New Redimensionar.Redimensionar
        ' Scales the form from its designed width and height to the primary screen's working area.
        ajusteTamano.CambiarTamaño(Me _
                                   , Me.Width _
                                   , Me.Height _
                                   , Screen.PrimaryScreen.WorkingArea.Width _
                                   , Screen.PrimaryScreen.WorkingArea.Height)
        ' Colouring uses the open connection plus two values taken from the utilities object.
        Dim coloreador As New Redimensionar.Colorear(_conexionBd.conexion _
                                                     , _utilidades.disco_num _
                                                     , _utilidades.proc)
        coloreador.ColorearFormulario(Me)
        ' Tests run in order and the first match wins. The first two compare against the
        ' upper-cased connection string, and the third against the lower-cased one. If nothing
        ' matches, both fields keep their initial values.
        If UCase(_conexionBd.conexion.ConnectionString).Contains(Support.StringTable.ReadString(146579)) Then
            _tipoBaseDatos = Support.StringTable.ReadString(143769)
        ElseIf UCase(_conexionBd.conexion.ConnectionString).Contains(Support.StringTable.ReadString(146620)) Then
            _tipoBaseDatos = Support.StringTable.ReadString(69847)
        ElseIf LCase(_conexionBd.conexion.ConnectionString).Contains(Support.StringTable.ReadString(918)) _
        Or LCase(_conexionBd.conexion.ConnectionString).Contains(Support.StringTable.ReadString(927)) Then
            ' Only this branch re-reads the flag, from a different config entry than the field
            ' initialiser.
            _isConfigFlagEnabled = Support.ConfigValues.GetFlag(5856) <> 0
            _tipoBaseDatos = Support.StringTable.ReadString(143769)
        End If
    End Sub

End Class
