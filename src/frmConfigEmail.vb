Imports Utilidades
Imports ServicioCorreos
Public Class frmConfigEmail
    ''' <summary>
    ''' Dialog mode, set only by the first constructor: a successful save then sets DialogResult to
    ''' OK and closes the form, so the caller's ShowDialog returns OK.
    ''' </summary>
    Dim mCuadroDialogo As Boolean = False
    ''' <summary>
    ''' Server name that the Load handler puts in the hidden server box when nothing is stored; the
    ''' constructors may replace it depending on the connection string.
    ''' </summary>
    Dim mServidor As String = MetaObjetos("141 145 144 146 156 153")
    Public servidor As String
    Dim bd As ConexionBD.ConexionBD
    Dim ut As Utilidades.Utilidades1
    Private colorear As Redimensionar.Colorear
    Dim esAdmin As Boolean = False
    ''' <summary>
    ''' Works on a connection and utilities owned by the caller. Pass True for _cuadroDialogo when
    ''' the form is opened with ShowDialog and the caller needs to know whether the account was
    ''' saved.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _
                   Optional _cuadroDialogo As Boolean = False)
        ' The connection and utilities are assigned before InitializeComponent because the
        ' colouring and data loading below need them.
        bd = _bd
        ut = _ut
        mCuadroDialogo = _cuadroDialogo
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        'Personalizando formulario
        Dim f As New Redimensionar.Redimensionar
        ' Scales the designed size to the primary screen's working area; it runs after
        ' InitializeComponent because the controls must exist first.
        f.CambiarTamaño(Me, Me.Width, Me.Height, _
            Screen.PrimaryScreen.WorkingArea.Width(), Screen.PrimaryScreen.WorkingArea.Height())
        'Coloreando formulario
        Me.colorear = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        Me.colorear.ColorearFormulario(Me)
        ' The connection string is upper-cased before the search. A match on the current default
        ' keeps that server, a match on the second code switches to another, and if neither
        ' matches the field initializer's value stays.
        If UCase(bd.conexion.ConnectionString).Contains(mServidor) Then
            mServidor = MetaObjetos("141 145 144 146 156 153")
        ElseIf UCase(bd.conexion.ConnectionString).Contains(MetaObjetos("141 158 141 147 157 147")) Then
            mServidor = MetaObjetos("067 046 015")
        End If
        ' Loading runs last. Filling txtUsuario fires its TextChanged handler, so a stored user
        ' makes the warnings panel visible as soon as the form is built.
        CargarDatosCorreo()
    End Sub
    ''' <summary>
    ''' Standalone use: opens its own connection and builds the utilities itself. Dialog mode is
    ''' always off, so saving leaves the form open.
    ''' </summary>
    Public Sub New()
        Me.bd = ConexionBD.ConexionBD.AbrirConexion()
        Me.ut = New Utilidades.Utilidades1(Me.bd.conexion, "Cabecera", "Ultima_linea", "TextoBase", _
                Application.StartupPath)
        mCuadroDialogo = False
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        'Personalizando formulario
        Dim f As New Redimensionar.Redimensionar
        f.CambiarTamaño(Me, Me.Width, Me.Height, _
            Screen.PrimaryScreen.WorkingArea.Width(), Screen.PrimaryScreen.WorkingArea.Height())
        'Coloreando formulario
        Me.colorear = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        Me.colorear.ColorearFormulario(Me)
        If UCase(bd.conexion.ConnectionString).Contains(mServidor) Then
            mServidor = MetaObjetos("141 145 144 146 156 153")
        ElseIf UCase(bd.conexion.ConnectionString).Contains(MetaObjetos("141 158 141 147 157 147")) Then
            mServidor = MetaObjetos("067 046 015")
        End If
        CargarDatosCorreo()
    End Sub

    ''' <summary>
    ''' Fills the boxes with the stored mail account, read as EnviarCorreo.LoadSettings reads it:
    ''' the first query gives the user and the password, the second the server.
    ''' </summary>
    Private Sub CargarDatosCorreo()
        ' When empty, both queries run with no client or store filter.
        Dim cond_loc As String = ""
        ' The store filter is only added inside the client branch. For example, a client id above
        ' its threshold with a store id not above its own gives just the client clause.
        If bd.idCliente > Support.ConfigValues.GetFlag(32) Then
            cond_loc &= Support.StringTable.GetText(688) & bd.idCliente
            If bd.tienda > Support.ConfigValues.GetFlag(36) Then cond_loc &= Support.StringTable.GetText(723) & bd.tienda
        End If
        Dim tr = bd.ConsultaBD_DataTableReader(Support.StringTable.GetText(550) & cond_loc)
        If tr.Read = True Then
            ' IIf turns a null column into an empty string. If no row is read, the boxes keep
            ' whatever they held.
            txtUsuario.Text = IIf(IsDBNull(tr.Item(Support.StringTable.GetText(752))), "", tr.Item(Support.StringTable.GetText(752)))
            txtContraseña.Text = IIf(IsDBNull(tr.Item(Support.StringTable.GetText(763))), "", tr.Item(Support.StringTable.GetText(763)))
        End If
        tr.Close()
        ' The second query reads the same column key as the user field; only the query text
        ' decides that the value is the server.
        tr = bd.ConsultaBD_DataTableReader(Support.StringTable.GetText(774) & cond_loc)
        If tr.Read = True Then txtServidor.Text = IIf(IsDBNull(tr.Item(Support.StringTable.GetText(752))), "", tr.Item(Support.StringTable.GetText(752)))
        tr.Close()
    End Sub

    ''' <summary>
    ''' The server box is hidden (optPrivado): with no stored server, the one that the
    ''' constructor chose for this connection goes in it, since saving needs one.
    ''' </summary>
    Private Sub frmConfigEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs after the constructor's load, so a stored server is never overwritten.
        If txtServidor.Text.Length = 0 Then txtServidor.Text = mServidor
    End Sub

    ''' <summary>
    ''' A new account gets a confirmation message, so typing one shows the warnings panel.
    ''' </summary>
    Private Sub txtUsuario_TextChanged(sender As Object, e As EventArgs) Handles txtUsuario.TextChanged
        frAdvertencias.Visible = True
    End Sub

    ''' <summary>
    ''' Saves the account and answers whether it was saved.
    ''' </summary>
    Private Function GuardarInfoEmail() As Boolean
        ' Licence type 3 hides this form, shows the expired notice modally, closes the form and
        ' reports failure, so Button3_Click sends nothing.
        If (ut.ObtenerTipoLic() = 3) Then
            Me.Visible = False
            Dim frm As New Avisos.frmModCaducado
            frm.ShowDialog()
            Me.Close()
            Return False
        End If
        ' If any of the three fields is empty, the method returns before anything is deleted or
        ' written, so the stored account stays unchanged.
        If (txtUsuario.Text.Length <= 0 Or txtContraseña.Text.Length <= 0 Or txtServidor.Text.Length <= 0) Then
            Return False
        End If
        Dim bEsGmail As Boolean = False
        ' The earlier account record is deleted before the insert, so a re-save replaces it rather
        ' than adding a second one.
        bd.Delete_BD_Local(MetaObjetos("153 145 132 141 162 153 162"), MetaObjetos("060 146 072 070 072 071 072 071"))
        'Guardamos el usuario
        Dim texto As String = MetaObjetos("174 075 341 071 075 030 033 ")
        texto = texto & txtUsuario.Text & MetaObjetos("047 076 033 300")
        texto = texto & MetaObjetos("345 071 072 075 030 033 ")
        texto = texto & txtContraseña.Text & MetaObjetos("047 076 033 300")
        texto = texto & MetaObjetos("075 071 072 124 077 075")
        ' bEsGmail is False at this point, so the flag written is 0.
        texto = texto & IIf(bEsGmail, 1, 0) & MetaObjetos("047 076 033 300")
        bd.Insert_BD_Local(MetaObjetos("111 112"), texto, "")
        'Guardamos el servidor
        bd.Delete_BD_Local(MetaObjetos("153 145 132 141 162 153 162"), MetaObjetos("060 147 072 157 145 162 166 151 144 157 162"))
        texto = MetaObjetos("174 075 341 071 075 030 033 ")
        texto = texto & txtServidor.Text & MetaObjetos("047 076 033 300")
        texto = texto & MetaObjetos("077 074 072 155 162 151 166 141 144 157")
        bd.Insert_BD_Local(MetaObjetos("111 112"), texto, "")

        ' The confirmation label stays visible until the timer's first tick hides it and stops the
        ' timer.
        lblInfoGuardado.Visible = True
        tmrInfoGuardado.Enabled = True
        ' Both branches return True. Only dialog mode also closes the form, with OK as the result.
        If (mCuadroDialogo) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
            Return True
        End If
        Return True
    End Function

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        ' With the warnings or help panel open, the first press only hides those panels. A second
        ' press closes the form with Cancel.
        If (frAdvertencias.Visible Or frAyudaCorreo.Visible) Then
            frAdvertencias.Visible = False
            frAyudaCorreo.Visible = False
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        ' TopMost is dropped so that the opened document or message box is not stuck behind this
        ' form.
        Me.TopMost = False
        ' The file is looked up under the application folder and opened with its default program.
        ' If it is missing, a message box shows the expected folder.
        If System.IO.File.Exists(Application.StartupPath & MetaObjetos("121 141 154 165 145 162 141 163 160 141 162 141 137 143 157 156 146 151 147 165 162 141 162 137 162 151 157 163 056 160 144 146")) Then
            System.Diagnostics.Process.Start(Application.StartupPath & MetaObjetos("121 141 154 165 145 162 141 163 160 141 162 141 137 143 157 156 146 151 147 165 162 141 162 137 162 151 157 163 056 160 144 146"))
        Else
            MsgBox(MetaObjetos("012 042 105 156 040 145 154 040 144 151 162 145 143 164 157 162 151 157 040 074") & Application.StartupPath & MetaObjetos("074 111 155 160 157 163 164 141 163 040 160 154 151 143 144 146 040 160 141 162 145 156 164 145 163 137 143 157 162 162 145 143 164 141 163 056 040 051"), MsgBoxStyle.Exclamation, MetaObjetos("111 156 146 157 162 155 141 143 151 157 156"))
        End If
    End Sub

    Private Sub cmdAyudaSegura_Click(sender As Object, e As EventArgs) Handles Button2.Click
        frAdvertencias.Visible = False
    End Sub

    Private Sub tmrInfoGuardado_Tick(sender As Object, e As EventArgs) Handles tmrInfoGuardado.Tick
        lblInfoGuardado.Visible = False
        tmrInfoGuardado.Enabled = False
    End Sub

    Private Sub Label3_VisibleChanged(sender As Object, e As EventArgs)

        Label3.Visible = False
        txtServidor.Visible = False


    End Sub

    ''' <summary>
    ''' Keeps the label and help picture in step with the server box, so hiding the box through
    ''' optPrivado hides them too.
    ''' </summary>
    Private Sub txtServidor_VisibleChanged(sender As Object, e As EventArgs) Handles txtServidor.VisibleChanged
        Label10.Visible = txtServidor.Visible
        picAyudaCorreo.Visible = txtServidor.Visible
    End Sub

    ''' <summary>
    ''' Runs whether the option becomes checked or unchecked, and hides the server box either way.
    ''' </summary>
    Private Sub optPrivado_CheckedChanged(sender As Object, e As EventArgs) Handles optPrivado.CheckedChanged
        Label3.Visible = False
        txtServidor.Visible = False
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.TopMost = False
        ' The notice, which includes the typed user, is application-modal, so saving only starts
        ' once it is dismissed.
        MsgBox(MetaObjetos("012 042 143 157 156 156 145 143 164 151 156 147 040 164 157 040 163 145 162 166 145 162 040 151 156 141 160 056 076") & txtUsuario.Text & MetaObjetos("074 040 040 126 141 154 151 144 141 144 157 040 156 141 163 040 146 157 162 155 141 040 144 145 040 146 157 162 145 163 164 056 074 012 042 101 143 157 156 164 151 156 165 141 162 040 143 157 156 146 151 147 165 162 141 143 151 157 156 040 162 141 160 151 144 141 040 143 157 156 040 154 141 040 153 145 171 040 144 145 040 163 145 162 166 151 144 157 040 134 042 045 051"), MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal, MetaObjetos("117 160 143 151 157 156 145 163 040 154 157 143 141 154 145 163"))
        If Not GuardarInfoEmail() Then Exit Sub
        'SE ENVIA EL CORREO DE CONFIRMACION
        Dim envmail As New EnviarCorreo(bd, ut, txtUsuario.Text, txtContraseña.Text, txtServidor.Text)
        envmail.EnviarMensajeConfirmacion(txtUsuario.Text, MetaObjetos("146 162 141 147 155 145 156 164 163 157 146 164 154 145 164 151 162"), MetaObjetos("146 162 141 147 155 145 156 164 163 145 155 141 151 154 160 157 144 163 147 154 145 164 151 162"), "")
    End Sub

    Private Sub lblCorreo_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub picAyudaCorreo_Click(sender As Object, e As EventArgs) Handles picAyudaCorreo.Click
        frAyudaCorreo.Visible = False
    End Sub

    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        ' Process.Start opens the address text with the system's default handler.
        Process.Start(MetaObjetos("155 164 164 160 163 072 057 057 167 167 167 056 171 157 165 164 165 142 145 056 143 157 155 057 167 141 164 143 150 077 166 075 153 134 131 141 156 071 115 063 124 165 104 152 151 134 073 146 145 141 164 165 162 145 075 171 164 146 056 164 162 145 155 145 156 144 157 165 163 137 146 157 162 155 141 164 151 157 160 154 141 156 164 151 154 154 141 155 151 145 156 164 157 163 040 144 145 040 146 157 162 155 141 162 145 136 145 147 165 162 157 163"))
    End Sub

    Private Sub cmdRegistroEmails_Click(sender As Object, e As EventArgs) Handles cmdRegistroEmails.Click
        Me.TopMost = False
        ' Only an OK from the date dialog opens the statistics form. That form is shown modelessly
        ' with the chosen range, so this form stays usable.
        Dim frm As New FrmFechas(bd, ut)
        If frm.ShowDialog = DialogResult.OK Then
            Dim frm2 As New FrmEstadisticas(bd, ut, frm.fechaDesde, frm.fechaHasta)
            frm2.Show()
        End If
    End Sub
End Class
