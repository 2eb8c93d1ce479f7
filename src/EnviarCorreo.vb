' Holds the mail account, SMTP server, SSL flag and date format for sending, loaded through the
' ConexionBD connection, and writes rows to a send history. Each constructor fills the account a
' different way: the first reads it all from the database, the second seeds values that
' LoadSettings may replace, and the third takes fixed string-table values and skips LoadSettings.
' Both GuardarHistoricoEnvios overloads call GetNextHistoryId for a new key before inserting.
' CargarTexto fills SalesText from a stored row chosen by sale type.
Imports System.Threading
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1


Partial Public Class EnviarCorreo
    Private _waitForm As frmEnviar
    Private _connection As ConexionBD.ConexionBD

    Public nomArchivo As String = ""
    Public Mensaje As String = ""
    Public destinatario As String = ""

    Public posicionEspera As System.Drawing.Point
    Public tamEspera As System.Drawing.Point

    Private _smtpUser As String = ""
    Private _smtpPassword As String = ""
    Private _smtpHost As String = ""
    Private _senderName As String = ""

    Public nomContacto As String = ""
    Public nomProveedor As String = ""

    Private SubjectLine As String = ""
    Private BodyText As String = ""
    Private Signature As String = ""
    Private Footer As String = ""
    Private Attachment As String = ""
    Private CcAddress As String = ""
    Private BccAddress As String = ""
    Private ReplyTo As String = ""

    Private _utilities As Utilidades.Utilidades1
    Private _message As Support.MailSender
    Private oEnvioEmpresa As EnvioEmpresaSendGrid

    ''' <summary>
    ''' Starts from the string table and is replaced in the constructors and LoadSettings when the
    ''' connection string matches either of two texts, so history dates follow that format.
    ''' </summary>
    Dim DateFormat As String = Support.StringTable.GetText(138636)
    Private _sendThread As Thread
    ''' <summary>
    ''' A nonzero flag value makes this True; the sendgrid constructor later replaces it with its
    ''' own argument.
    ''' </summary>
    Dim _enableSsl As Boolean = Support.ConfigValues.GetFlag(2896) <> 0
    ''' <summary>
    ''' Only CargarTexto writes this, and it keeps its old value when no row is found.
    ''' </summary>
    Dim SalesText As String = ""

    Dim RequiresAuth As Boolean = Support.ConfigValues.GetFlag(2900) <> 0
    Dim Greeting As String = ""
    Dim Closing As String = ""
    Dim Footnote As String = ""

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1)
        _utilities = _ut
        _connection = _bd

        LoadSettings()

    End Sub
    ''' <summary>
    ''' Takes the account given (user, password, server). Each value survives only where
    ''' LoadSettings finds no stored one.
    ''' </summary>
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _usuario As String, _password As String, _servidor As String)
        _utilities = _ut
        _connection = _bd

        _smtpUser = _usuario
        _smtpPassword = _password
        _smtpHost = _servidor
        LoadSettings()
        ' LoadSettings empties _smtpHost before querying, so without this line the given server
        ' would be lost whenever the host query returns no row or null.
        If _smtpHost.Length = 0 Then _smtpHost = _servidor
    End Sub
    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, sendgrid As Boolean)
        _utilities = _ut
        _connection = _bd

        ' The argument overrides the config-flag default set in the field initializer.
        _enableSsl = sendgrid
        _smtpUser = Support.StringTable.GetText(138657)
        _smtpPassword = Support.StringTable.GetText(138670)
        _smtpHost = Support.StringTable.GetText(138810)
        ' This constructor does not call LoadSettings, so it repeats the date-format check here
        ' before loading company settings.
        If LCase(_connection.conexion.ConnectionString).Contains(Support.StringTable.GetText(918)) Or LCase(_connection.conexion.ConnectionString).Contains(Support.StringTable.GetText(927)) Then
            DateFormat = Support.StringTable.GetText(982)
        End If
        LoadCompanySettings()
    End Sub

    Private Function GetNextHistoryId() As Long
        ' This flag value is returned unchanged when the counter query reads no row, and then
        ' nothing is written back.
        GetNextHistoryId = Support.ConfigValues.GetFlag(24)
        Dim sql_env = Support.StringTable.GetText(42)
        Dim tr_env = _connection.ConsultaBD_DataTableReader(sql_env)
        If tr_env.Read = True Then
            GetNextHistoryId = tr_env(Support.StringTable.GetText(174))

            ' Writes the counter back, advanced by the GetFlag(28) step, before returning the
            ' value read. If the row holds 41, the method returns 41 and stores 41 plus that step,
            ' so the next caller gets a different key.
            _connection.Update_BD_Local(Support.StringTable.GetText(185),
                                        Support.StringTable.GetText(218) & (GetNextHistoryId + Support.ConfigValues.GetFlag(28)) & Support.StringTable.GetText(231), Support.StringTable.GetText(234))

        End If
    End Function
    ''' <summary>
    ''' Builds the value list piece by piece, each piece being a prefix text, the value and the
    ''' shared GetText(231) separator. Text values have each single quote doubled so they fit inside
    ''' quoted literals.
    ''' </summary>
    Public Sub GuardarHistoricoEnvios(codDestinatario As Long, tipoDestinatario As String, direccion As String, descripcion As String, codEmpleado As Long)

        ' The counter has already been advanced here, so an insert that fails afterwards still
        ' uses up this id.
        Dim valoresInsert As String = Support.StringTable.GetText(283) & GetNextHistoryId() & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(302) & codDestinatario & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(325) & Replace(tipoDestinatario, "'", "''") & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(350) & Replace(direccion, "'", "''") & Support.StringTable.GetText(231)
        ' The date uses DateFormat, chosen per connection, while the time on the next line uses
        ' the current culture's short time pattern.
        valoresInsert &= Support.StringTable.GetText(371) & Date.Now.ToString(DateFormat) & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(384) & Date.Now.ToShortTimeString & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(395) & Replace(descripcion, "'", "''") & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(430) & codEmpleado & Support.StringTable.GetText(231)
        _connection.Insert_BD_Local(Support.StringTable.GetText(455), valoresInsert, "")
    End Sub

    ''' <summary>
    ''' Same row as the five-argument overload, plus two extra numeric codes added before the
    ''' insert.
    ''' </summary>
    Public Sub GuardarHistoricoEnvios(codDestinatario As Long, tipoDestinatario As String, direccion As String, descripcion As String, codEmpleado As Long, codPregunta As Long, codRespuesta As Long)

        Dim valoresInsert As String = Support.StringTable.GetText(283) & GetNextHistoryId() & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(302) & codDestinatario & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(325) & Replace(tipoDestinatario, "'", "''") & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(350) & Replace(direccion, "'", "''") & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(371) & Date.Now.ToString(DateFormat) & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(384) & Date.Now.ToShortTimeString & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(395) & Replace(descripcion, "'", "''") & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(430) & codEmpleado & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(498) & codPregunta & Support.StringTable.GetText(231)
        valoresInsert &= Support.StringTable.GetText(523) & codRespuesta & Support.StringTable.GetText(231)
        _connection.Insert_BD_Local(Support.StringTable.GetText(455), valoresInsert, "")
    End Sub

    Private Sub LoadSettings()
        ' Cleared first so the server only ever comes from the second query, or stays empty.
        _smtpHost = ""
        Dim sql_env = Support.StringTable.GetText(550)
        Dim cond_loc As String = ""

        'si el servidor es de test no hay que presentarnOS con los datos del cliente
        If _connection.idCliente > Support.ConfigValues.GetFlag(32) Then
            cond_loc &= Support.StringTable.GetText(688) & _connection.idCliente
            If _connection.tienda > Support.ConfigValues.GetFlag(36) Then cond_loc &= Support.StringTable.GetText(723) & _connection.tienda
        End If

        Dim tr = _connection.ConsultaBD_DataTableReader(sql_env & cond_loc)
        If tr.Read = True Then
            ' A DBNull column becomes an empty string. If no row is read, user and password keep
            ' the values they already had.
            _smtpUser = IIf(IsDBNull(tr.Item(Support.StringTable.GetText(752))), "", tr.Item(Support.StringTable.GetText(752)))
            _smtpPassword = IIf(IsDBNull(tr.Item(Support.StringTable.GetText(763))), "", tr.Item(Support.StringTable.GetText(763)))
        End If
        ' Closes the first reader before the variable is reused for the host query.
        tr.Close()
        sql_env = Support.StringTable.GetText(774)
        tr = _connection.ConsultaBD_DataTableReader(sql_env & cond_loc)
        ' The host is read from a column looked up with the same key as the user column in the
        ' first query.
        If tr.Read = True Then _smtpHost = IIf(IsDBNull(tr.Item(Support.StringTable.GetText(752))), "", tr.Item(Support.StringTable.GetText(752)))
        tr.Close()
        ' Same check as the sendgrid constructor, run after each settings load so DateFormat
        ' matches the connection.
        If LCase(_connection.conexion.ConnectionString).Contains(Support.StringTable.GetText(918)) Or LCase(_connection.conexion.ConnectionString).Contains(Support.StringTable.GetText(927)) Then
            DateFormat = Support.StringTable.GetText(982)
        End If
        LoadCompanySettings()
    End Sub

    Public Sub CargarTexto(ByVal tipoVenta As String)
        Dim texto As String = ""
        ' The sale type is uppercased before matching. Any value outside the three cases leaves
        ' texto empty.
        Select Case UCase(tipoVenta)
            Case Support.StringTable.GetText(999)
                texto = Support.StringTable.GetText(1052)
            Case Support.StringTable.GetText(1014)
                texto = Support.StringTable.GetText(1089)
            Case Support.StringTable.GetText(1029)
                texto = Support.StringTable.GetText(1126)
        End Select

        ' When texto is not longer than this threshold, no query runs and SalesText keeps whatever
        ' it held before.
        If texto.Length > Support.ConfigValues.GetFlag(52) Then
            Dim Sql_ = Support.StringTable.GetText(1159) & texto & Support.StringTable.GetText(1258)
            'si el servidor es de test no hay que presentarnOS con los datos del cliente
            If _connection.idCliente > Support.ConfigValues.GetFlag(56) Then
                Sql_ &= Support.StringTable.GetText(1261) & _connection.idCliente
                If _connection.tienda > Support.ConfigValues.GetFlag(60) Then Sql_ &= Support.StringTable.GetText(1292) & _connection.tienda
            End If

            Dim tr = _connection.ConsultaBD_DataTableReader(Sql_)
            ' With no row read, SalesText is left unchanged; a null column gives an empty string.
            If tr.Read = True Then _
                 SalesText = IIf(IsDBNull(tr.Item(Support.StringTable.GetText(752))), "", tr.Item(Support.StringTable.GetText(752)))
            tr.Close()
        End If

    End Sub
End Class
