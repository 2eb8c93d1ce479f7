Imports System.Drawing
Imports System.Globalization
Imports EnvioEmail

''' <summary>The links window (frmEnvioEnlaces) and its dialogs.</summary>
Public Class EnlacesTests
    Private ReadOnly bd As ConexionBD.ConexionBD = Base.En("empresa")
    Private ReadOnly ut As Utilidades.Utilidades1 = Base.Utilidades(bd)
    Private ReadOnly permisos As New PermisosEmpleado.PermisosEmpleado("1", "")

    ''' <summary>Shows the dialog; the timer types the name and presses the button.</summary>
    Private Shared Function Crear(nodos As FrmCrearNodos, nombre As String, boton As String) As DialogResult
        ' ShowDialog blocks until the dialog closes, so the callback that fills the name and
        ' presses the button has to be registered with Con before ShowDialog is called.
        Using v As New Ventanas()
            v.Con("FrmCrearNodos", Sub(f)
                                       Ventanas.Control(Of TextBox)(f, "txtNomNodo").Text = nombre
                                       Ventanas.Control(Of Button)(f, boton).PerformClick()
                                   End Sub)
            Return nodos.ShowDialog()
        End Using
    End Function

    Private Function Categorias(padre As Integer, nombre As String) As Integer
        Return Base.Contar(bd, "SELECT COUNT(*) FROM categorias WHERE idCategoriaPadre=@p0 AND descripcion=@p1", padre, nombre)
    End Function

    <Fact>
    Public Sub CrearNodosGuardaLaCategoriaBajoSuPadre()
        ' A fresh GUID in the name means each count below is exactly 1, even when the shared
        ' database still holds rows from earlier runs.
        Dim nombre = "Nodo " & Guid.NewGuid().ToString("N")
        Assert.Equal(DialogResult.OK, Crear(New FrmCrearNodos(bd, ut, permisos, 7), nombre, "cmdAceptar"))
        Assert.Equal(1, Categorias(7, nombre))
        ' This uses the parameterless constructor with a trailing quote in the name. The row lands
        ' under parent 0, and the quote has to survive the insert for the count to find it.
        Assert.Equal(DialogResult.OK, Crear(New FrmCrearNodos(), nombre & "'", "cmdAceptar"))
        Assert.Equal(1, Categorias(0, nombre & "'"))
        ' Instance creates its nodes under the root, whatever the client code.
        Dim unico = FrmCrearNodos.Instance(bd, ut, permisos, 5)
        ' A second Instance call with another client code gives back the same window object, so
        ' Crear below shows that one window.
        Assert.Same(unico, FrmCrearNodos.Instance(bd, ut, permisos, 9))
        Assert.Equal(DialogResult.OK, Crear(unico, nombre, "cmdAceptar"))
        ' The name matches the first row, but that row sits under parent 7, so a count of 1 under
        ' parent 0 proves that a new row was written.
        Assert.Equal(1, Categorias(0, nombre))
    End Sub

    <Fact>
    Public Sub CrearNodosSinNombreNoGuardaYCancelarCierra()
        ' All categories are counted because an empty name leaves no description to look for.
        Dim antes = Base.Contar(bd, "SELECT COUNT(*) FROM categorias")
        Dim nodos As New FrmCrearNodos(bd, ut, permisos, 7)
        Dim sigueAbierta As Boolean
        Using v As New Ventanas()
            v.Con("FrmCrearNodos", Sub(f)
                                       Ventanas.Control(Of Button)(f, "cmdAceptar").PerformClick()
                                       ' Visible is read right after Accept with an empty name, to
                                       ' record that the dialog stayed open.
                                       sigueAbierta = f.Visible
                                       ' Only Cancel closes the dialog here, which is what lets
                                       ' ShowDialog return.
                                       Ventanas.Control(Of Button)(f, "cmdCancelar").PerformClick()
                                   End Sub)
            Assert.NotEqual(DialogResult.OK, nodos.ShowDialog())
        End Using
        Assert.True(sigueAbierta)
        ' ShowDialog hides the form without disposing it, so Visible can still be read afterwards.
        Assert.False(nodos.Visible)
        Assert.Equal(antes, Base.Contar(bd, "SELECT COUNT(*) FROM categorias"))
    End Sub

    ''' <summary>The key that reaches the amount box after its KeyPress check.</summary>
    Private Shared Function Teclear(importe As TextBox, tecla As Char) As Char
        Dim e As New KeyPressEventArgs(tecla)
        ' OnKeyPress is protected, so it is raised through Lanzar. The check under test rewrites
        ' e.KeyChar, which is what comes back.
        Ventanas.Lanzar(importe, "OnKeyPress", e)
        Return e.KeyChar
    End Function

    <Fact>
    Public Sub ImporteSoloAdmiteUnNumero()
        ' A KeyPress carries one Char, so this takes the first character of the separator. The
        ' expectations follow whatever culture runs the tests.
        Dim separador = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator(0)
        VariablesEnvioEmail.clave = "clave"
        VariablesEnvioEmail.codEmpleado = 1
        ' Both constructors must filter keys and read the amount in the same way.
        For Each presupuesto In {New frmImportePresupuesto(bd, ut, permisos, 3), New frmImportePresupuesto()}
            Using v As New Ventanas()
                Dim teclas As New List(Of Char)
                v.Con("frmImportePresupuesto", Sub(f)
                                                   Dim caja = Ventanas.Control(Of TextBox)(f, "txtImporte")
                                                   teclas.AddRange({Teclear(caja, "a"c), Teclear(caja, "7"c), Teclear(caja, ControlChars.Back)})
                                                   ' The text is set directly so the separator checks
                                                   ' see a known box. With "12" there is no separator
                                                   ' yet, so one passes; with "12", separator, "5"
                                                   ' there already is one, so the second is blocked.
                                                   caja.Text = "12"
                                                   teclas.Add(Teclear(caja, separador))
                                                   caja.Text = "12" & separador & "5"
                                                   teclas.Add(Teclear(caja, separador))
                                                   Ventanas.Control(Of Button)(f, "cmdAceptar").PerformClick()
                                               End Sub)
                Assert.Equal(DialogResult.OK, presupuesto.ShowDialog())
                ' A letter becomes NullChar, while a digit and Backspace pass unchanged.
                Assert.Equal({ControlChars.NullChar, "7"c, ControlChars.Back, separador, ControlChars.NullChar}, teclas)
                ' The box holds "12", separator, "5", which parses in the current culture to 12.5.
                Assert.Equal(12.5, presupuesto.importe)
                v.Con("frmImportePresupuesto", Sub(f)
                                                   ' A box holding only the separator still closes with
                                                   ' OK, and importe comes out as 0.
                                                   Ventanas.Control(Of TextBox)(f, "txtImporte").Text = separador
                                                   Ventanas.Control(Of Button)(f, "cmdAceptar").PerformClick()
                                               End Sub)
                Assert.Equal(DialogResult.OK, presupuesto.ShowDialog())
                Assert.Equal(0.0, presupuesto.importe)
                v.Con("frmImportePresupuesto", Sub(f) Ventanas.Control(Of Button)(f, "cmdCancelar").PerformClick())
                Assert.Equal(DialogResult.Cancel, presupuesto.ShowDialog())
            End Using
        Next
    End Sub

    <Fact>
    Public Sub EnvioEnlacesSeConstruyeYSuCargaParaEnOleDb()
        Dim enlaces = frmEnvioEnlaces.Instance(bd, ut, permisos, 3)
        Assert.Same(enlaces, frmEnvioEnlaces.Instance(bd, ut, permisos))
        ' This is called before the window is shown, so the panel is built without Load having
        ' run.
        Dim panel = enlaces.CrearObjetoPanel(4, "Programa", 12)
        Assert.Equal("Programa", panel.TextoBoton)
        Assert.Equal(4L, panel.Valor)
        ' With all four anchors set, the panel stretches with its container.
        Assert.Equal(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, panel.Anchor)
        ' Indexes 0 to 3 give four greys, and index 4 gives Color.Empty.
        Assert.Equal({Color.Silver, Color.LightGray, Color.Gainsboro, Color.WhiteSmoke, Color.Empty},
                     Enumerable.Range(0, 5).Select(Function(i) enlaces.cargarColorDefecto(i)))
        ' Load reads the tree through OLE DB: the MariaDB connection is no OleDbConnection, Mono
        ' reports the failed cast and disposes the window before it shows.
        Using v As New Ventanas()
            ' The shared instance and a window from the parameterless constructor fail in the same
            ' way and both end up disposed.
            For Each ventana In {enlaces, New frmEnvioEnlaces()}
                Assert.Throws(Of ObjectDisposedException)(Sub() ventana.Show())
                Assert.True(ventana.IsDisposed)
            Next
        End Using
    End Sub
End Class
