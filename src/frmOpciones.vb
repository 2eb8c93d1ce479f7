' An options form for choosing how email notifications are handled. Both constructors build the
' same state: a database connection, a helper object, a colour scheme and a flag for whether the
' form acts as a dialog. They then move the connection to the principal database before any query
' runs. On load, the form reads the paid-choice table to decide which of the two choice buttons to
' highlight. Button2 and Button3 rewrite that table, and the other buttons open email
' configuration and service forms.
Imports Utilidades
Imports ConexionBD
Imports Redimensionar

Public Class frmOpciones
    Inherits Form

    ''' <summary>
    ''' Kept as the resource default only when the connection string matches neither base resource;
    ''' the constructors may replace it with another base name or the marker "NO".
    ''' </summary>
    Dim ConfolderPrincipal As String = My.Resources.Empresa
    Private pBD As ConexionBD.ConexionBD
    Private pUT As Utilidades1
    ''' <summary>
    ''' The first constructor overwrites this with its _cuadroDialogo argument. Any nonzero setting
    ''' counts as True.
    ''' </summary>
    Private segundoPlano As Boolean = (My.Settings.SEGUNDO_PLANO <> 0)
    Dim pColorear As Colorear

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1, Optional ByVal _cuadroDialogo As Boolean = False)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        pBD = _bd
        pUT = _ut
        ' With the default argument this is False, so cmdCuenta_Click then never closes this form.
        segundoPlano = _cuadroDialogo

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim r As New Redimensionar.Redimensionar
        ' Runs after InitializeComponent so the designer sizes exist to scale against the screen's
        ' working area.
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Built from the connection as passed, before coneccionAlternativa may swap pBD for
        ' another base.
        pColorear = New Colorear(pBD.conexion, pUT.disco_num, pUT.proc)
        pColorear.ColorearFormulario(Me)
        ' UCase is applied only to the connection string, so a resource matches only if its text
        ' is uppercase. The first test wins when both names appear.
        If UCase(pBD.conexion.ConnectionString).Contains(My.Resources.BaseOficinal) Then
            ConfolderPrincipal = My.Resources.BaseSolnora
        ElseIf UCase(pBD.conexion.ConnectionString).Contains(My.Resources.BaseSolnora) Then
            ConfolderPrincipal = "NO"
        End If

        ' Must follow the choice of ConfolderPrincipal. From here on, Load and every button query
        ' the base it selects.
        coneccionAlternativa()
    End Sub

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Without arguments the form opens its own connection and helper from resources.
        pBD = ConexionBD.ConexionBD.AbrirConexion
        pUT = New Utilidades1(pBD.conexion, My.Resources.Empresa, My.Resources.EjercicioActivo, My.Resources.UsuarioActivo, Application.StartupPath)
        segundoPlano = (My.Settings.SEGUNDO_PLANO <> 0)

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim r As New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        pColorear = New Colorear(pBD.conexion, pUT.disco_num, pUT.proc)
        pColorear.ColorearFormulario(Me)
        If UCase(pBD.conexion.ConnectionString).Contains(My.Resources.BaseOficinal) Then
            ConfolderPrincipal = My.Resources.BaseSolnora
        ElseIf UCase(pBD.conexion.ConnectionString).Contains(My.Resources.BaseSolnora) Then
            ConfolderPrincipal = "NO"
        End If
        coneccionAlternativa()
    End Sub

    ''' <summary>
    ''' Points pBD at the principal database named in ConfolderPrincipal, unless that is "NO":
    ''' the connection already is the principal one.
    ''' </summary>
    Private Sub coneccionAlternativa()
        If ConfolderPrincipal <> "NO" Then pBD = pBD.OtraBase(ConfolderPrincipal)
    End Sub

    Private Sub frmOpc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = pColorear.ObtenerColor_Barras
        txtAyuda.BackColor = pColorear.ObtenerColor_Foco

        frPago.BackColor = Color.Transparent
        frGratuito.BackColor = Color.Transparent

        Dim rEPE As DataTableReader
        ' Any row in EmailPagoSolnora marks the paid choice, so Button2 is highlighted. An empty
        ' table highlights Button3. Only the presence of a row is checked, not its value.
        rEPE = pBD.ConsultaBD_DataTableReader("SELECT * FROM EmailPagoSolnora")

        ' Reading one row is enough. Highlighting Button2 or Button3 follows the convention the
        ' buttons themselves apply when clicked.
        If rEPE.Read Then
            Button2.BackColor = Color.Yellow
            Button3.Text = "Desconocido"
            Button2.Text = "Desconocemos"
        Else
            Button3.BackColor = Color.Yellow
            Button3.Text = "Desconocemos"
            Button2.Text = "Desconocido"
        End If
        ' Closed at once, because only the presence of a row was needed.
        rEPE.Close()
        ' Stacks the panels: with Panel1 at 100 px and frPedirUsuario at 50 px, frPedirUsuario.Top
        ' becomes 103 and Panel2.Top becomes 155.
        frPedirUsuario.Top = Panel1.Height + 3
        Panel2.Top = Panel1.Height + frPedirUsuario.Height + 5
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub cmdGratuito_Click(sender As Object, e As EventArgs) Handles cmdGratuito.Click

    End Sub

    Private Sub cmdPago_Click(sender As Object, e As EventArgs) Handles cmdPago.Click

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click 'Nao Solnora
        'Actualizar la base de datos
        pBD.GrabacionBD("delete FROM EmailNoPagoSolnora")
        ' Both tables end empty, so the next Load highlights Button3 again.
        pBD.GrabacionBD("delete FROM EmailPagoSolnora")
        Button3.BackColor = Color.Yellow
        Button3.Text = "Desconocemos"
        ' Restores the scheme's normal button colour so only one choice is highlighted.
        Button2.BackColor = pColorear.ObtenercolorFondoBoton
        Button2.Text = "Desconocido"

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click 'Si Solnora
        'Actualizar la base de datos
        pBD.GrabacionBD("delete FROM EmailNoPagoSolnora")
        ' EmailPagoSolnora is not emptied first, so each click adds another row. Load still sees
        ' the paid choice as long as at least one row exists.
        pBD.GrabacionBD("Insert INTO EmailPagoSolnora VALUES ('S')")

        'Actualizamos colores
        Button2.BackColor = Color.Yellow
        Button2.Text = "Desconocemos"
        Button3.BackColor = pColorear.ObtenercolorFondoBoton
        Button3.Text = "Desconocido"

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Obtained through Instance rather than New and shown modeless, so this form stays usable.
        Dim Servicios As ServicioCorreos.frmPrincipal = ServicioCorreos.frmPrincipal.Instance(pBD, pUT)
        Servicios.Show()
    End Sub

    Private Sub cmdCuenta_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim frm As New frmConfigEmail(pBD, pUT, True)
        ' And evaluates both sides. This form closes with OK only when the account dialog returns
        ' OK and segundoPlano is set.
        If frm.ShowDialog() = DialogResult.OK And segundoPlano Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        ' Needed because a form shown with ShowDialog is hidden, not disposed, when it closes.
        frm.Dispose()
    End Sub

    Private Sub cmdOpcEmail_Click(sender As Object, e As EventArgs) Handles cmdOpcEmail.Click
        Dim ServiciosEmail As ServicioCorreos.frmServiciosEmail = ServicioCorreos.frmServiciosEmail.Instance(pBD, pUT)
        ServiciosEmail.Show()
    End Sub

    Private Sub cmdOpcEmail_MouseHover(sender As Object, e As EventArgs) Handles cmdOpcEmail.MouseHover
        txtAyuda.Text = "Da opciones del Correo Electronico para la notificaciones del finalizacion de procesos"
    End Sub

    ''' <summary>
    ''' Button4 shares this help text, and Button5 shares the paid-service text below.
    ''' </summary>
    Private Sub cmdGratuito_MouseHover(sender As Object, e As EventArgs) Handles cmdGratuito.MouseHover, Button4.MouseHover
        txtAyuda.Text = "Posibilidad de tener funciones Gratuitas añadiendo tus cuentas de correos personales, pudiendo manejarlas de la misma forma y siendo siempre gratis pero:" &
               " se deben de configurar en  enviar y recepcion de cada programa necesario."
    End Sub

    Private Sub cmdPago_MouseHover(sender As Object, e As EventArgs) Handles cmdPago.MouseHover, Button5.MouseHover

        txtAyuda.Text = "El email se gestiona a través de los servicios de Email de una empresa contratada. Solo se debe crear su cuenta de usuario. " &
            "Las peticiones de mensajes de correo electrónico en MELVALIA serán realizadas a las cuentas de correo a los servidores del servicio empresa.&Este servicio puede tener un coste mensual, a contratar y a pagar al proveedor del servicio de correos."

    End Sub

End Class
