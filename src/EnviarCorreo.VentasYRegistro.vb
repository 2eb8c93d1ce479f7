' Emails sale documents, digital tickets and registration files as attachments, running each SMTP
' send on a worker thread while the UI thread keeps pumping messages. LoadCompanySettings fills
' the sender name and message-text fields from a database row and sets RequiresAuth through
' IsLicenseValid. The three public senders follow the same sequence: check the SMTP credentials,
' optionally open the options dialog, validate destinatario, wait for nomArchivo to exist, build
' the subject and body, start a thread on a state object, poll it until it ends, delete the
' attachment and show a frmEnviar. Each call overwrites the shared _message, _sendThread and
' _waitForm fields.
Imports System.IO
Imports Support

Partial Public Class EnviarCorreo

    'Lee de la base de datos los datos para el envio de correo.
    Private Sub LoadCompanySettings()
        Dim tr As DataTableReader

        ' The query text comes from StringTable, and only the first returned row is read. If the
        ' query returns no row, every text field keeps whatever value it had before.
        tr = _connection.ConsultaBD_DataTableReader(StringTable.ReadString(1317))

        If tr.Read Then

            ' Column names are looked up in StringTable. IIf evaluates both of its arguments, so
            ' the column is read even when it is DBNull, and a DBNull value becomes an empty
            ' string.
            _senderName = IIf(IsDBNull(tr(StringTable.ReadString(1491))), "", tr(StringTable.ReadString(1491)))
            SubjectLine = IIf(IsDBNull(tr(StringTable.ReadString(1504))), "", tr(StringTable.ReadString(1504)))
            Attachment = IIf(IsDBNull(tr(StringTable.ReadString(1523))), "", tr(StringTable.ReadString(1523)))
            CcAddress = IIf(IsDBNull(tr(StringTable.ReadString(1542))), "", tr(StringTable.ReadString(1542)))
            Signature = IIf(IsDBNull(tr(StringTable.ReadString(1561))), "", tr(StringTable.ReadString(1561)))
            Footer = IIf(IsDBNull(tr(StringTable.ReadString(1566))), "", tr(StringTable.ReadString(1566)))
            BodyText = IIf(IsDBNull(tr(StringTable.ReadString(1573))), "", tr(StringTable.ReadString(1573)))
            BccAddress = IIf(IsDBNull(tr(StringTable.ReadString(1590))), "", tr(StringTable.ReadString(1590)))
            ReplyTo = IIf(IsDBNull(tr(StringTable.ReadString(1597))), "", tr(StringTable.ReadString(1597)))
        End If

        ' This runs whether or not a row was read, so RequiresAuth is refreshed on every load.
        RequiresAuth = IsLicenseValid()
    End Sub

    ''' <summary>
    ''' The result starts from one configured flag. When the connection's idCliente equals a
    ''' configured value, a second flag replaces it, so the outcome depends only on ConfigValues and
    ''' idCliente.
    ''' </summary>
    Private Function IsLicenseValid() As Boolean
        Dim permiso As Boolean
        permiso = ConfigValues.GetFlag(64) <> 0
        If _connection.idCliente = ConfigValues.GetFlag(68) Then
            permiso = ConfigValues.GetFlag(72) <> 0
        End If
        Return permiso
    End Function

    Public Sub EnviarVenta(tipoVenta As String)
        Dim continuar As Boolean = ConfigValues.GetFlag(76) <> 0
        Dim opciones As frmOpciones
        ' Or evaluates all three operands, so host, user and password must all be non-Nothing here
        ' or .Length throws. When this check sends the user to the options dialog, continuar keeps
        ' its initial value unless the user confirms it, which reloads the settings.
        If _smtpUser.Length = ConfigValues.GetFlag(80) Or _smtpPassword.Length = ConfigValues.GetFlag(84) Or _smtpHost.Length = ConfigValues.GetFlag(88) Then
            ' The dialog receives the shared connection and utilities. Confirming it triggers
            ' LoadSettings, which re-reads the SMTP fields tested above.
            opciones = New frmOpciones(_connection, _utilities, ConfigValues.GetFlag(92) <> 0)
            If opciones.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                continuar = ConfigValues.GetFlag(100) <> 0
            End If
            ' The dialog is disposed whether or not the user confirmed it.
            opciones.Dispose()
        Else
            continuar = ConfigValues.GetFlag(100) <> 0
        End If
        Dim espera As Long
        Dim cuerpo, asunto As String
        Dim adjuntos As List(Of String)
        Dim enviando As Boolean
        ' A Nothing instance is passed to the ConnectState constructor below.
        Dim estado As ConnectState = Nothing
        If continuar Then
            If IsValidEmail(destinatario) Then
                ' Only the sale path calls CargarTexto before the attachment is awaited.
                CargarTexto(tipoVenta)
                espera = ConfigValues.GetFlag(104)
                ' This is a busy wait with no sleep. espera advances by a configured step until
                ' the bound comparison matches a configured value or the file appears. If the file
                ' never appears, the method returns without sending and without any message.
                Do Until If(espera < ConfigValues.GetFlag(112), 1, 0) = ConfigValues.GetFlag(116) Or File.Exists(nomArchivo)
                    espera += ConfigValues.GetFlag(108)
                Loop
                If File.Exists(nomArchivo) Then
                    cuerpo = BuildMessageBody(tipoVenta)
                    ' The subject joins the sender name, a StringTable separator, the lowercased
                    ' sale type and a suffix.
                    asunto = _senderName & StringTable.ReadString(1608) & LCase(tipoVenta) & StringTable.ReadString(1615)
                    ' When tipoVenta matches either of two StringTable values under the configured
                    ' compare mode (Text or Binary), the subject is rebuilt with a different
                    ' suffix.
                    If StrComp(tipoVenta, StringTable.ReadString(999), If(ConfigValues.GetFlag(120) <> 0, CompareMethod.Text, CompareMethod.Binary)) = ConfigValues.GetFlag(124) Or StrComp(tipoVenta, StringTable.ReadString(1638), If(ConfigValues.GetFlag(128) <> 0, CompareMethod.Text, CompareMethod.Binary)) = ConfigValues.GetFlag(132) Then
                        asunto = _senderName & StringTable.ReadString(1608) & LCase(tipoVenta) & StringTable.ReadString(1655)
                    End If
                    adjuntos = New List(Of String)
                    adjuntos.Add(nomArchivo)
                    ' The MailSender receives the credentials and the SSL flag loaded by the
                    ' settings routines.
                    _message = New MailSender(_senderName, _smtpUser, _smtpPassword, _smtpHost, asunto, cuerpo, destinatario, adjuntos, _enableSsl)
                    estado = New ConnectState(estado)
                    estado.Message = _message
                    ' The worker thread runs SendSale on the state object that holds the message.
                    ' Nothing here reads the send result.
                    _sendThread = New Threading.Thread(AddressOf estado.SendSale)
                    _sendThread.Start()
                    ToggleWaitForm(ConfigValues.GetFlag(136) <> 0)
                    enviando = ConfigValues.GetFlag(140) <> 0
                    ' The UI thread polls IsAlive and calls DoEvents in a tight loop, so the
                    ' window stays responsive. ToggleWaitForm runs again only when the alive state
                    ' matches a configured value.
                    Do
                        enviando = _sendThread.IsAlive
                        Application.DoEvents()
                        If If(enviando, 1, 0) = ConfigValues.GetFlag(144) Then ToggleWaitForm(ConfigValues.GetFlag(148) <> 0)
                    Loop While enviando
                    ' The attachment is deleted after the thread ends, and any deletion exception
                    ' is swallowed, so a locked file is simply left in place.
                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If
                    ' A frmEnviar built from a fixed StringTable text appears after every
                    ' completed send, whatever the thread's outcome.
                    _waitForm = New frmEnviar(StringTable.ReadString(1697))
                    _waitForm.Espera_Retardo()
                    _waitForm.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as EnviarVenta but skips CargarTexto, and its worker thread runs
    ''' SendState.SendTicket.
    ''' </summary>
    Public Sub EnviarTicketDigital(tipoVenta As String)
        Dim continuar As Boolean = ConfigValues.GetFlag(152) <> 0
        Dim opciones As frmOpciones
        ' Because Or does not short-circuit, each of the three SMTP fields must be non-Nothing
        ' here, or .Length throws.
        If _smtpUser.Length = ConfigValues.GetFlag(156) Or _smtpPassword.Length = ConfigValues.GetFlag(160) Or _smtpHost.Length = ConfigValues.GetFlag(164) Then
            opciones = New frmOpciones(_connection, _utilities, ConfigValues.GetFlag(168) <> 0)
            If opciones.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                continuar = ConfigValues.GetFlag(176) <> 0
            End If
            opciones.Dispose()
        Else
            continuar = ConfigValues.GetFlag(176) <> 0
        End If
        Dim espera As Long
        Dim cuerpo, asunto As String
        Dim adjuntos As List(Of String)
        Dim enviando As Boolean
        Dim estado As SendState = Nothing
        If continuar Then
            If IsValidEmail(destinatario) Then
                espera = ConfigValues.GetFlag(180)
                ' The same unthrottled bounded wait for nomArchivo as in the sale path, using its
                ' own configured start, step and bound.
                Do Until If(espera < ConfigValues.GetFlag(188), 1, 0) = ConfigValues.GetFlag(192) Or File.Exists(nomArchivo)
                    espera += ConfigValues.GetFlag(184)
                Loop
                If File.Exists(nomArchivo) Then
                    cuerpo = BuildMessageBody(tipoVenta)
                    asunto = _senderName & StringTable.ReadString(1608) & LCase(tipoVenta) & StringTable.ReadString(1615)
                    If StrComp(tipoVenta, StringTable.ReadString(999), If(ConfigValues.GetFlag(196) <> 0, CompareMethod.Text, CompareMethod.Binary)) = ConfigValues.GetFlag(200) Or StrComp(tipoVenta, StringTable.ReadString(1638), If(ConfigValues.GetFlag(204) <> 0, CompareMethod.Text, CompareMethod.Binary)) = ConfigValues.GetFlag(208) Then
                        asunto = _senderName & StringTable.ReadString(1608) & LCase(tipoVenta) & StringTable.ReadString(1655)
                    End If
                    adjuntos = New List(Of String)
                    adjuntos.Add(nomArchivo)
                    _message = New MailSender(_senderName, _smtpUser, _smtpPassword, _smtpHost, asunto, cuerpo, destinatario, adjuntos, _enableSsl)
                    ' SendState wraps the message for the ticket thread; estado is still Nothing
                    ' when it is passed in.
                    estado = New SendState(estado)
                    estado.Message = _message
                    _sendThread = New Threading.Thread(AddressOf estado.SendTicket)
                    _sendThread.Start()
                    ToggleWaitForm(ConfigValues.GetFlag(212) <> 0)
                    enviando = ConfigValues.GetFlag(216) <> 0
                    ' The UI thread polls until the ticket thread finishes, pumping messages each
                    ' pass.
                    Do
                        enviando = _sendThread.IsAlive
                        Application.DoEvents()
                        If If(enviando, 1, 0) = ConfigValues.GetFlag(220) Then ToggleWaitForm(ConfigValues.GetFlag(224) <> 0)
                    Loop While enviando
                    ' Deletion errors are ignored here as well.
                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If
                    _waitForm = New frmEnviar(StringTable.ReadString(1697))
                    _waitForm.Espera_Retardo()
                    _waitForm.Show()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the registration file. The body comes from BuildRegistrationFileMessage, and the
    ''' sender display name comes from nomRemitente instead of the loaded company name.
    ''' </summary>
    Public Sub EnviarFicheroRegistro(nomCliente As String, nomPrograma As String, webEmpresa As String, nomRemitente As String)
        Dim continuar As Boolean = ConfigValues.GetFlag(228) <> 0
        Dim opciones As frmOpciones
        ' The same credential check and options-dialog fallback as the other two senders.
        If _smtpUser.Length = ConfigValues.GetFlag(232) Or _smtpPassword.Length = ConfigValues.GetFlag(236) Or _smtpHost.Length = ConfigValues.GetFlag(240) Then
            opciones = New frmOpciones(_connection, _utilities, ConfigValues.GetFlag(244) <> 0)
            If opciones.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                continuar = ConfigValues.GetFlag(252) <> 0
            End If
            opciones.Dispose()
        Else
            continuar = ConfigValues.GetFlag(252) <> 0
        End If
        Dim espera As Long
        Dim cuerpo, asunto As String
        Dim adjuntos As List(Of String)
        Dim enviando As Boolean
        Dim estado As ReceiveState = Nothing
        If continuar Then
            If IsValidEmail(destinatario) Then
                espera = ConfigValues.GetFlag(256)
                ' Waits for the registration file to appear, up to the configured bound.
                Do Until If(espera < ConfigValues.GetFlag(264), 1, 0) = ConfigValues.GetFlag(268) Or File.Exists(nomArchivo)
                    espera += ConfigValues.GetFlag(260)
                Loop
                If File.Exists(nomArchivo) Then
                    cuerpo = BuildRegistrationFileMessage(nomCliente, nomPrograma, webEmpresa)
                    ' The subject is a StringTable prefix followed by the program name. No
                    ' sale-type variant applies here.
                    asunto = StringTable.ReadString(1724) & nomPrograma
                    adjuntos = New List(Of String)
                    adjuntos.Add(nomArchivo)
                    ' Only the display name differs from the other senders; the SMTP account, host
                    ' and SSL flag are the shared ones.
                    _message = New MailSender(nomRemitente, _smtpUser, _smtpPassword, _smtpHost, asunto, cuerpo, destinatario, adjuntos, _enableSsl)
                    estado = New ReceiveState(estado)
                    estado.Message = _message
                    ' The worker thread runs ReceiveState.SendRegistration.
                    _sendThread = New Threading.Thread(AddressOf estado.SendRegistration)
                    _sendThread.Start()
                    ToggleWaitForm(ConfigValues.GetFlag(272) <> 0)
                    enviando = ConfigValues.GetFlag(276) <> 0
                    Do
                        enviando = _sendThread.IsAlive
                        Application.DoEvents()
                        If If(enviando, 1, 0) = ConfigValues.GetFlag(280) Then ToggleWaitForm(ConfigValues.GetFlag(284) <> 0)
                    Loop While enviando
                    ' The registration file is removed once its thread ends; a failed delete
                    ' leaves it on disk silently.
                    If File.Exists(nomArchivo) Then
                        Try
                            File.Delete(nomArchivo)
                        Catch ex As Exception
                        End Try
                    End If
                    _waitForm = New frmEnviar(StringTable.ReadString(1697))
                    _waitForm.Espera_Retardo()
                    _waitForm.Show()
                End If
            End If
        End If
    End Sub
End Class
