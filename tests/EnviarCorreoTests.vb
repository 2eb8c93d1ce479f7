Imports System.IO
Imports EnvioEmail

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The send methods as a host calls them. The account is read through hidden SQL, so no database
''' has one: each method first opens the options window, unless the account is given.
''' </summary>
Public Class EnviarCorreoTests
    Private ReadOnly bd As ConexionBD.ConexionBD = Base.En("empresa")
    Private ReadOnly ut As Utilidades.Utilidades1 = Base.Utilidades(bd)

    ''' <summary>A sender with the account given, as frmConfigEmail makes it.</summary>
    Private Function ConCuenta() As EnviarCorreo
        ' The account is given in the constructor, so no send has to read a stored one or open the
        ' options window for it.
        Return New EnviarCorreo(bd, ut, "usuario@dominio.es", "clave", "localhost")
    End Function

    ''' <summary>
    ''' Each call writes a new temporary file, so a test can tell whether a send consumed it: a
    ''' completed send deletes the file, and one that stops first leaves it in place.
    ''' </summary>
    Private Function Fichero() As String
        Dim ruta = Path.GetTempFileName()
        File.WriteAllText(ruta, "factura")
        Return ruta
    End Function

    <Fact>
    Public Sub SinCuentaLosEnviosSoloAbrenLasOpciones()
        ' There is no account here, so every send below stops at the options window.
        Dim correo As New EnviarCorreo(bd, ut, True)
        Dim d = "cliente@dominio.es"
        correo.destinatario = d
        correo.nomArchivo = Fichero()
        Dim envios As New List(Of Action) From {
            Sub() correo.EnviarVenta("FACTURA"),
            Sub() correo.EnviarTicketDigital("TICKET"),
            Sub() correo.EnviarFicheroRegistro("Cliente", "Programa", "web.es", "Remite"),
            Sub() correo.EnviarMensajeActualizacion(d, "Programa", "Cliente", "Remite", 1),
            Sub() correo.EnviarEnlace(d, "Programa", "Cliente", "Remite", 1, "Alta", "http://enlace", "Pregunta"),
            Sub() correo.EnviarMensajePresupuestoCompraNoCompletada(d, "Programa", "Cliente", "web.es", "Remite", True, 12.5),
            Sub() correo.EnviarMensajeConfirmacionCompra(d, "Programa", "Cliente", "web.es", "Remite"),
            Sub() correo.EnviarMensajeNotificacionLicAnual(d, "Programa", "Cliente", "web.es", "Remite"),
            Sub() correo.EnviarMensajePromocionSendGrid(d, "Programa", "Cliente", "web.es", "Remite", "10", "7"),
            Sub() correo.EnviarMensajeNotificacionCaducidadMantenimiento(d, "Programa", "Cliente", "web.es", "Remite"),
            Sub() correo.EnviarMensajeRegistroLicencia(d, "Programa", "Cliente", "web.es", "Remite", "R-1"),
            Sub() correo.EnviarMensajeRegistroLicencia_ConLicTemporal(d, "Programa", "Cliente", "web.es", "Remite", "R-1"),
            Sub() correo.EnviarMensajePromocion("Cliente", d, "Programa", "P-1", "web.es", "Remite"),
            Sub() correo.EnviarMensajeManualDeUso(d, "Programa", "Cliente", "Remite", 1),
            Sub() correo.EnviarMensajeIncidencia(d, "Asunto", "Pregunta", Date.Today, Date.Now, "Ana", "I-1", True, "Cliente", d, ""),
            Sub() correo.EnviarNotificacionIncidenciaCliente(d, "Asunto", "Pregunta", "I-1", "3", "Cliente", "Tienda"),
            Sub() correo.EnviarCambioEstadoIncidenciaCliente(d, "Asunto", "Pregunta", "I-1", "3", "Cliente", "Tienda", 1),
            Sub() correo.EnviarMensajeReciboBancario(d, "Asunto", "ES00", "10", "Cuota", "Ana"),
            Sub() correo.EnviarAbono(),
            Sub() correo.EnviarPedido(),
            Sub() correo.EnviarMensajeConfirmacion(d, "Asunto", "Mensaje", "Ana"),
            Sub() correo.EnviarMensajeSimple(d, "Asunto", "Mensaje", "Ana"),
            Sub() correo.EnviarMensajeAsistencia(d, "Asunto", "Pregunta", "Respuesta"),
            Sub() correo.EnviarMensajeEnlace(d, "Asunto", "Pregunta", "Respuesta", "[--FIRMA--]")}
        Using v As New Ventanas()
            envios.ForEach(Sub(envio) envio())
            ' Abiertas names the windows in the order they opened: exactly one frmOpciones per
            ' method in the list, and no other window.
            Assert.Equal(Enumerable.Repeat("frmOpciones", envios.Count), v.Abiertas)
        End Using
        ' EnviarAbono and EnviarPedido stopped at the missing account, so the file is still there
        ' and the test removes it.
        Assert.True(File.Exists(correo.nomArchivo))
        File.Delete(correo.nomArchivo)
    End Sub

    <Fact>
    Public Sub AbonoYPedidoMandanElFicheroYMuestranLaEspera()
        ' No database stores an account, so the one given here stands.
        Dim correo = ConCuenta()
        correo.destinatario = "cliente@dominio.es"
        For Each envio As Action In {Sub() correo.EnviarAbono(), Sub() correo.EnviarPedido()}
            ' Each pass needs a new file, because the send deletes the one it sent.
            correo.nomArchivo = Fichero()
            Using v As New Ventanas()
                envio()
                ' With the account given, no options window opens.
                Assert.DoesNotContain("frmOpciones", v.Abiertas)
                ' The wait window stays until its own timer ticks.
                Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is frmEnviar)
            End Using
            ' The file is gone once the send has run.
            Assert.False(File.Exists(correo.nomArchivo))
        Next
    End Sub

    <Fact>
    Public Sub LosCuerposConTextosOcultosParanElEnvio()
        Dim correo = ConCuenta()
        Dim d = "cliente@dominio.es"
        For Each envio As Action In {
                Sub() correo.EnviarMensajeConfirmacion(d, "Asunto", "Mensaje", "Ana"),
                Sub() correo.EnviarMensajeSimple(d, "Asunto", "Mensaje", "Ana"),
                Sub() correo.EnviarMensajeAsistencia(d, "Asunto", "Pregunta", "Respuesta"),
                Sub() correo.EnviarMensajeEnlace(d, "Asunto", "Pregunta", "Respuesta", "[--FIRMA--]")}
            Using v As New Ventanas()
                ' The builders replace a hidden text, which is empty.
                Assert.Throws(Of ArgumentException)(envio)
                ' The exception comes before any window opens, so neither a message box nor the
                ' options window is left behind.
                Assert.Empty(v.Abiertas)
            End Using
        Next
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("cliente.dominio.es")>
    <InlineData("cliente@dominio")>
    Public Sub UnaDireccionMalaSeAvisaYNoSeEnvia(direccion As String)
        Dim correo = ConCuenta()
        correo.destinatario = direccion
        correo.nomArchivo = Fichero()
        Using v As New Ventanas()
            correo.EnviarMensajeConfirmacion(direccion, "Asunto", "Mensaje", "Ana")
            correo.EnviarAbono()
            ' Each call shows one warning. EnviarMensajeConfirmacion throws while building its
            ' body when given a good address, so the address check must come before the body.
            Assert.Equal({"MessageBoxForm", "MessageBoxForm"}, v.Abiertas)
        End Using
        ' The send stopped at the address, so the file stays.
        Assert.True(File.Exists(correo.nomArchivo))
        File.Delete(correo.nomArchivo)
    End Sub

    <Fact>
    Public Sub HistoricoYTextoDeVentaCorrenConSusConsultasOcultas()
        ' The two-argument constructor is enough here, since these methods need no account.
        Dim correo As New EnviarCorreo(bd, ut)
        Dim categorias = Base.Contar(bd, "SELECT COUNT(*) FROM categorias")
        ' A surname with a quote, followed by a call that adds two more numbers; neither call may
        ' throw.
        correo.GuardarHistoricoEnvios(3, "Cliente", "cliente@dominio.es", "O'Neill", 1)
        correo.GuardarHistoricoEnvios(3, "Cliente", "cliente@dominio.es", "Enlace", 1, 4, 5)
        correo.CargarTexto("factura")
        ' The categories count only shows that these calls leave that table untouched.
        Assert.Equal(categorias, Base.Contar(bd, "SELECT COUNT(*) FROM categorias"))
    End Sub
End Class
