Imports System.Drawing
Imports EnvioEmail

''' <summary>The options window (frmOpciones) and the mail account window (frmConfigEmail).</summary>
Public Class OpcionesTests
    Private ReadOnly bd As ConexionBD.ConexionBD = Base.En("empresa")
    Private ReadOnly ut As Utilidades.Utilidades1 = Base.Utilidades(bd)

    Private Shared Sub Pulsar(ventana As Form, boton As String)
        Ventanas.Control(Of Button)(ventana, boton).PerformClick()
    End Sub

    ''' <summary>Which choice the window shows: True for paid (Button2), False for free (Button3).</summary>
    Private Shared Function MuestraPago(ventana As frmOpciones) As Boolean
        ' The chosen option is the yellow button, and the NotEqual makes sure exactly one of the
        ' two is yellow.
        Dim pago = Ventanas.Control(Of Button)(ventana, "Button2").BackColor = Color.Yellow
        Assert.NotEqual(pago, Ventanas.Control(Of Button)(ventana, "Button3").BackColor = Color.Yellow)
        Return pago
    End Function

    <Fact>
    Public Sub PagoYGratuitoSeGuardanEnLaBasePrincipal()
        ' A connection to the BaseOficinal database works on BaseSolnora; one to BaseSolnora stays.
        Dim oficial = Base.En("oficial")
        Dim principal = Base.En("PRINCIPAL")
        ' The row count on the oficial side is recorded so a later check can show that nothing was
        ' added there.
        Dim enOficial = Base.Contar(oficial, "SELECT COUNT(*) FROM EmailPagoSolnora")
        Using v As New Ventanas()
            Pulsar(v.Abrir(New frmOpciones(oficial, ut)), "Button2")
            ' A principal window opened with the flag shows the paid choice saved through oficial,
            ' so both connections read the same place.
            Assert.True(MuestraPago(v.Abrir(New frmOpciones(principal, ut, True))))
            Assert.True(MuestraPago(v.Abrir(New frmOpciones(oficial, ut))))
            ' The oficial count is unchanged because the choice was written to the principal
            ' database.
            Assert.Equal(enOficial, Base.Contar(oficial, "SELECT COUNT(*) FROM EmailPagoSolnora"))
            Pulsar(v.Abrir(New frmOpciones(principal, ut)), "Button3")
            Assert.False(MuestraPago(v.Abrir(New frmOpciones(oficial, ut))))
            ' Free leaves no row in the principal table, while paid leaves one, as the next test
            ' shows.
            Assert.Equal(0, Base.Contar(principal, "SELECT COUNT(*) FROM EmailPagoSolnora"))
        End Using
    End Sub

    <Fact>
    Public Sub SinArgumentosAbreSuConexionYMuestraLaEleccion()
        Using v As New Ventanas()
            ' The parameterless constructor opens its own connection, and its choice lands where
            ' bd reads it.
            Pulsar(v.Abrir(New frmOpciones()), "Button3")
            Assert.False(MuestraPago(v.Abrir(New frmOpciones())))
            Pulsar(v.Abrir(New frmOpciones()), "Button2")
            Assert.True(MuestraPago(v.Abrir(New frmOpciones())))
            ' After free and then paid, exactly one row remains.
            Assert.Equal(1, Base.Contar(bd, "SELECT COUNT(*) FROM EmailPagoSolnora"))
        End Using
    End Sub

    <Fact>
    Public Sub OpcionesAbreSusVentanasYExplicaCadaBoton()
        Using v As New Ventanas()
            Dim opciones = v.Abrir(New frmOpciones(bd, ut))
            ' Button4 opens frmConfigEmail and nothing else.
            Pulsar(opciones, "Button4")
            Assert.Equal({"frmConfigEmail"}, v.Abiertas)
            Pulsar(opciones, "Button5")
            ' Pressing Button5 twice and cmdOpcEmail once still leaves one window of each
            ' mail-service type, because their Instance methods reuse an open window.
            Pulsar(opciones, "Button5")
            Pulsar(opciones, "cmdOpcEmail")
            Dim abiertas = Application.OpenForms.Cast(Of Form)().ToList()
            Assert.Single(abiertas.OfType(Of ServicioCorreos.frmPrincipal))
            Assert.Single(abiertas.OfType(Of ServicioCorreos.frmServiciosEmail))

            Dim ayuda = Ventanas.Control(Of TextBox)(opciones, "txtAyuda")
            Dim textos As New List(Of String)
            For Each boton In {"cmdOpcEmail", "cmdGratuito", "Button4", "cmdPago", "Button5"}
                ' OnMouseHover is protected. Raising it on a button writes that button's help into
                ' txtAyuda.
                Ventanas.Lanzar(Ventanas.Control(Of Button)(opciones, boton), "OnMouseHover", EventArgs.Empty)
                textos.Add(ayuda.Text)
            Next
            ' Five buttons share three texts: cmdGratuito and Button4 share one, cmdPago and
            ' Button5 share another, and cmdOpcEmail has its own.
            Assert.Equal(3, textos.Distinct().Count())
            Assert.Equal(textos(1), textos(2))
            Assert.Equal(textos(3), textos(4))

            Pulsar(opciones, "cmdSalir")
            ' cmdSalir closes and disposes the window.
            Assert.True(opciones.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub CuentaAbreConAmbosConstructoresConLaCuentaGuardada()
        Using v As New Ventanas()
            For Each cuenta In {v.Abrir(New frmConfigEmail(bd, ut, True)), v.Abrir(New frmConfigEmail())}
                ' The stored account is read through hidden SQL: the boxes stay empty.
                Assert.Equal("", Ventanas.Control(Of TextBox)(cuenta, "txtUsuario").Text)
                Assert.Equal("", Ventanas.Control(Of TextBox)(cuenta, "txtServidor").Text)
                ' Each window stays shown and is not closed while it loads.
                Assert.True(cuenta.Visible)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub GuardarPreguntaQuedaTrasLaLicenciaYNoMandaLaConfirmacion()
        Using v As New Ventanas()
            Dim cuenta = v.Abrir(New frmConfigEmail(bd, ut))
            Ventanas.Control(Of TextBox)(cuenta, "txtUsuario").Text = "usuario"
            ' Button3 saves. ObtenerTipoLic as shown always answers 3, so this path always ends in
            ' frmModCaducado.
            Pulsar(cuenta, "Button3")
            ' Asks, finds the licence expired and closes: nothing was saved, so no confirmation.
            Assert.Equal({"MessageBoxForm", "frmModCaducado"}, v.Abiertas)
            Assert.True(cuenta.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub RegistroDeEnviosPideLasFechasYAbreLasEstadisticas()
        ' Fixed dates keep the title check independent of today's date.
        Dim desde = New Date(2026, 1, 5)
        Dim hasta = New Date(2026, 2, 7)
        Using v As New Ventanas()
            Dim cuenta = v.Abrir(New frmConfigEmail(bd, ut))
            v.Con("FrmFechas", Sub(f)
                                   ' FrmFechas adds its desde picker before hasta, so index 0 is
                                   ' the start date and index 1 the end date.
                                   Dim fechas = f.Controls.OfType(Of DateTimePicker)().ToList()
                                   fechas(0).Value = desde
                                   fechas(1).Value = hasta
                                   ' AcceptButton is Aceptar, whose DialogResult OK closes the
                                   ' dialog.
                                   CType(f, Utilidades.FrmFechas).AcceptButton.PerformClick()
                               End Sub)
            Pulsar(cuenta, "cmdRegistroEmails")
            Dim estadisticas = Application.OpenForms.OfType(Of ServicioCorreos.FrmEstadisticas)().Single()
            ' The title carries both dates in short form, which shows they reached FrmEstadisticas
            ' unchanged.
            Assert.Contains(desde.ToShortDateString() & " - " & hasta.ToShortDateString(), estadisticas.Text)
            ' Cancelling this time must not open a second statistics window.
            v.Con("FrmFechas", Sub(f) CType(f, Utilidades.FrmFechas).CancelButton.PerformClick())
            Pulsar(cuenta, "cmdRegistroEmails")
            Assert.Single(Application.OpenForms.OfType(Of ServicioCorreos.FrmEstadisticas)())
            Assert.Equal({"FrmFechas", "FrmEstadisticas", "FrmFechas"}, v.Abiertas)
        End Using
    End Sub

    <Fact>
    Public Sub SalirOcultaAntesLosPanelesAbiertos()
        Using v As New Ventanas()
            Dim cuenta = v.Abrir(New frmConfigEmail(bd, ut))
            Dim ayuda = Ventanas.Control(Of Panel)(cuenta, "frAyudaCorreo")
            Dim avisos = Ventanas.Control(Of Panel)(cuenta, "frAdvertencias")
            Dim usuario = Ventanas.Control(Of TextBox)(cuenta, "txtUsuario")
            Assert.True(ayuda.Visible)
            ' Clicking the help picture hides the help panel.
            Ventanas.Lanzar(Ventanas.Control(Of PictureBox)(cuenta, "picAyudaCorreo"), "OnClick", EventArgs.Empty)
            Assert.False(ayuda.Visible)
            usuario.Text = "usuario@dominio.es"
            ' Typing an address brings up the warnings panel.
            Assert.True(avisos.Visible)
            Pulsar(cuenta, "Button2")
            ' Button2 hides the warnings panel again.
            Assert.False(avisos.Visible)
            usuario.Text = "otro@dominio.es"
            ' With the user changed again, the first cmdSalir only hides the open panels and keeps
            ' the window, and the second one closes it.
            Pulsar(cuenta, "cmdSalir")
            Assert.False(avisos.Visible)
            Assert.False(cuenta.IsDisposed)
            Pulsar(cuenta, "cmdSalir")
            Assert.True(cuenta.IsDisposed)
            ' No other window opened along the way, not even a message box.
            Assert.Empty(v.Abiertas)
        End Using
    End Sub
End Class
