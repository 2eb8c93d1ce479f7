Imports Utilidades
Imports Comprobaciones
Imports Redimensionar

Public Class frmImportePresupuesto

    Private bd As ConexionBD.ConexionBD
    Private empleadoAcceso As PermisosEmpleado.PermisosEmpleado
    Private CodCliente As Long
    Private ut As Utilidades1
    Public Property importe As Double


    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, ByVal _empleadoAcceso As PermisosEmpleado.PermisosEmpleado, ByVal _codCliente As Long)

        bd = _bd
        ut = _ut
        CodCliente = _codCliente
        empleadoAcceso = _empleadoAcceso

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Dim colorea As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colorea.ColorearFormulario(Me)
    End Sub
    ''' <summary>
    ''' Needs the VariablesEnvioEmail values set beforehand, since the connection and permissions
    ''' are built from them.
    ''' </summary>
    Public Sub New()

        CodCliente = VariablesEnvioEmail.codigoCliente
        empleadoAcceso = New PermisosEmpleado.PermisosEmpleado(VariablesEnvioEmail.clave, VariablesEnvioEmail.codEmpleado)
        bd = ConexionBD.ConexionBD.AbrirConexion
        ut = New Utilidades1(bd.conexion, VariablesEnvioEmail.gemp_nombre, VariablesEnvioEmail.sumEmp, VariablesEnvioEmail.EmpProc, Application.StartupPath)

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Dim colorea As New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colorea.ColorearFormulario(Me)
    End Sub

    Private Sub frmImportePresupuesto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so this overrides any panel colour ColorearFormulario
        ' set.
        Panel1.BackColor = Color.Khaki
        txtImporte.Text = ""
        importe = 0

    End Sub

    Private Sub txtImporte_GotFocus(sender As Object, e As EventArgs) Handles txtImporte.GotFocus
        txtImporte.BackColor = Color.Yellow
    End Sub

    Private Sub txtImporte_LostFocus(sender As Object, e As EventArgs) Handles txtImporte.LostFocus
        txtImporte.BackColor = Color.White
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If IsNumeric(txtImporte.Text) Then
            ' Text that is not a number, such as an empty box or a lone separator, leaves importe
            ' at the 0 set in Load; a number is converted to Double using the current culture.
            importe = txtImporte.Text
        End If
        ' Setting DialogResult closes a modal dialog and hands this value to ShowDialog.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        Dim Comprueba As New Comprobaciones.Comprobaciones
        ' The returned character replaces the keystroke, so this check decides what reaches the
        ' box.
        e.KeyChar = Comprueba.textoNumerico(e.KeyChar, sender, True)

    End Sub
End Class
