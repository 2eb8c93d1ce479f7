Partial Public Class EnviarCorreo

    ''' Email del abono
    Public Sub EnviarAbono()
        Dim emailConfirmado As Boolean = False
        ' The three settings must not be Nothing. Or evaluates every operand, so any empty one
        ' opens the options window.
        If _smtpUser.Length = 0 Or _smtpPassword.Length = 0 Or _smtpHost.Length = 0 Then
            ''Si no existe la configuración entonces la mostramos
            Dim f As New frmOpciones(_connection, _utilities, True)
            If f.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                emailConfirmado = True
            End If
            f.Dispose()
        Else
            ''Permitimos no confirmar el email cuando se ha configurado
            emailConfirmado = True
        End If
        ''comprobamos si se quiere enviar el mensaje
        If emailConfirmado Then
            ''comprobamos la dirección de correo del destinatario
            If IsValidEmail(destinatario) Then
                Dim cuenta As Long = 0
                ' Checks for the attachment up to 10 times with no pause in between. If it never
                ' appears, the method ends without sending and without any notice.
                Do While cuenta < 10 And System.IO.File.Exists(nomArchivo) = False
                    cuenta = cuenta + 1
                Loop
                If System.IO.File.Exists(nomArchivo) Then
                    ''Adjuntamos el archivo
                    Dim cuerpo As String = BuildInvoiceBody()
                    Dim asunto As String = _senderName & " - Su factura"
                    Dim listaAdjuntos As New List(Of String)
                    listaAdjuntos.Add(nomArchivo)
                    ''Asunto, mensaje, destinatario y lista de archivos
                    _message = New Support.MailSender(_senderName, _smtpUser, _smtpPassword, _smtpHost, asunto, cuerpo, destinatario,
                                                                      listaAdjuntos, _enableSsl)
                    ' The send runs on its own thread. The loop below polls it so the UI thread
                    ' keeps pumping messages and the wait form stays responsive.
                    _sendThread = New Threading.Thread(AddressOf _message.EnviarCorreoConAviso)
                    _sendThread.Start()
                    ToggleWaitForm(True)
                    Dim vivo As Boolean = True
                    ' The wait form is hidden only once the thread has ended. The thread state is
                    ' not inspected here, so a failed send produces no notice on this path.
                    Do
                        vivo = _sendThread.IsAlive
                        Application.DoEvents()
                        If vivo = False Then ToggleWaitForm(False)
                    Loop While vivo

                    ' The attachment is deleted whether or not the send succeeded. A deletion
                    ' error is swallowed, which leaves the file on disk.
                    If System.IO.File.Exists(nomArchivo) Then
                        Try
                            IO.File.Delete(nomArchivo)
                        Catch ex As Exception

                        End Try
                    End If
                    ' This form is shown after the thread has already finished, on every path that
                    ' reaches this line.
                    _waitForm = New frmEnviar("Enviando mail...")
                    _waitForm.Espera_Retardo()
                    _waitForm.Show()
                End If
            End If
        End If
    End Sub
    ''' Email del pedido
    Public Sub EnviarPedido()
        Dim emailConfirmado As Boolean = False
        If _smtpUser.Length = 0 Or _smtpPassword.Length = 0 Or _smtpHost.Length = 0 Then
            ''Si no existe la configuración entonces la mostramos
            Dim f As New frmOpciones(_connection, _utilities, True)
            If f.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                emailConfirmado = True
            End If
            f.Dispose()
        Else
            ''Permitimos no confirmar el email cuando se ha configurado
            emailConfirmado = True
        End If
        ''comprobamos si se quiere enviar el mensaje
        If emailConfirmado Then
            ''comprobamos la dirección de correo del destinatario
            If IsValidEmail(destinatario) Then
                Dim cuenta As Long = 0
                ' Same bounded existence check as the invoice path: 10 attempts with no pause,
                ' then a silent return.
                Do While cuenta < 10 And System.IO.File.Exists(nomArchivo) = False
                    cuenta = cuenta + 1
                Loop
                If System.IO.File.Exists(nomArchivo) Then
                    ''Adjuntamos el archivo
                    Dim cuerpo As String = BuildOrderBody()
                    Dim asunto As String = _senderName & " - Su Pedido"
                    Dim listaAdjuntos As New List(Of String)
                    listaAdjuntos.Add(nomArchivo)
                    ''Asunto, mensaje, destinatario y lista de archivos
                    _message = New Support.MailSender(_senderName, _smtpUser, _smtpPassword, _smtpHost, asunto, cuerpo, destinatario,
                                                                      listaAdjuntos, _enableSsl)
                    ' Same flow as EnviarAbono, but with the order subject, the order body and the
                    ' order send routine.
                    _sendThread = New Threading.Thread(AddressOf _message.enviarCorreoPedidoAviso)
                    _sendThread.Start()
                    ToggleWaitForm(True)
                    Dim vivo As Boolean = True
                    Do
                        vivo = _sendThread.IsAlive
                        Application.DoEvents()
                        If vivo = False Then ToggleWaitForm(False)
                    Loop While vivo

                    If System.IO.File.Exists(nomArchivo) Then
                        Try
                            IO.File.Delete(nomArchivo)
                        Catch ex As Exception

                        End Try
                    End If
                    _waitForm = New frmEnviar("Enviando mail...")
                    _waitForm.Espera_Retardo()
                    _waitForm.Show()
                End If
            End If
        End If
    End Sub
    Public Sub EnviarMensajeConfirmacion(ByVal direccion As String, ByVal asunto As String, ByVal mensaje As String, ByVal nomEmpleado As String)
        Dim emailConfirmado As Boolean = False
        If _smtpUser.Length = 0 Or _smtpPassword.Length = 0 Or _smtpHost.Length = 0 Then
            ''Si no existe la configuración entonces la mostramos
            Dim f As New frmOpciones(_connection, _utilities, True)
            If f.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                emailConfirmado = True
            End If
            f.Dispose()
        Else
            ''Permitimos no confirmar el email cuando se ha configurado
            emailConfirmado = True
        End If
        If emailConfirmado Then
            ' The public field is updated before validation, so it keeps the address even when
            ' IsValidEmail rejects it.
            destinatario = direccion
            ''comprobamos la dirección de correo del destinatario
            If IsValidEmail(direccion) Then
                ' This reassigns the parameter, which shadows the public Mensaje field. The field
                ' is left untouched.
                mensaje = BuildReportBody(mensaje, nomEmpleado)
                ''Enviamos el email con un envio normal
                Dim objMensaje As New Support.MailSender(_senderName, _smtpUser, _smtpPassword, _smtpHost, asunto, mensaje, direccion, Nothing, _enableSsl)

                ' This send runs synchronously on the calling thread, with no wait form. Only a
                ' False result raises the notice.
                If objMensaje.SendHtmlEmail() Then
                Else
                    MsgBox("No se ha podido enviar el correo electrónico. Revise la dirección de correo facilitada.", vbExclamation, "AVISO")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Envio de mensajes sencillos
    ''' </summary>
    Public Sub EnviarMensajeSimple(ByVal direccion As String, ByVal asunto As String, ByVal mensaje As String, ByVal nomEmpleado As String)
        Dim emailConfirmado As Boolean = False
        If _smtpUser.Length = 0 Or _smtpPassword.Length = 0 Or _smtpHost.Length = 0 Then
            ''Si no existe la configuración entonces la mostramos
            Dim f As New frmOpciones(_connection, _utilities, True)
            If f.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                emailConfirmado = True
            End If
            f.Dispose()
        Else
            ''Permitimos no confirmar el email cuando se ha configurado
            emailConfirmado = True
        End If
        If emailConfirmado Then
            ' This path has no IsValidEmail check. The address goes straight to the sender.
            mensaje = BuildReportBody(mensaje, nomEmpleado)
            ''Enviamos el email con un envio normal
            _message = New Support.MailSender(_senderName, _smtpUser, _smtpPassword, _smtpHost, asunto, mensaje, direccion, Nothing, _enableSsl)
            _sendThread = New Threading.Thread(AddressOf _message.enviarCorreoReseteoClave)
            ' StartAndWait starts the thread assigned just above. _sendThread must be a fresh,
            ' unstarted thread before this call.
            Call StartAndWait()
        End If
    End Sub
    ''' <summary>
    ''' FORMATO PERSONALIZADO PARA LA EMPRESA
    ''' </summary>
    Public Sub EnviarMensajeAsistencia(ByVal direccion As String, ByVal asunto As String, ByVal pregunta As String, ByVal respuesta As String,
                                            Optional firma As String = "", Optional listaAdjuntos As List(Of String) = Nothing)
        Dim emailConfirmado As Boolean = False
        If _smtpUser.Length = 0 Or _smtpPassword.Length = 0 Or _smtpHost.Length = 0 Then
            ''Si no existe la configuración entonces la mostramos
            Dim f As New frmOpciones(_connection, _utilities, True)
            If f.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                emailConfirmado = True
            End If
            f.Dispose()
        Else
            ''Permitimos no confirmar el email cuando se ha configurado
            emailConfirmado = True
        End If

        If emailConfirmado Then
            destinatario = direccion
            ''comprobamos la dirección de correo del destinatario
            If IsValidEmail(direccion) Then
                Dim nombreFirma As String = _senderName
                ' An empty signature replaces the sender name with a fixed name. Any other
                ' signature keeps _senderName.
                If firma = "" Then nombreFirma = "TALLER MODELO"
                ' No parameter is named mensaje here, so this writes the public Mensaje field. The
                ' body stays readable after the call.
                Mensaje = BuildAssistanceMessage(pregunta, respuesta, firma)

                ''Enviamos el email con un envio normal
                _message = New Support.MailSender("Reply-to " & nombreFirma, _smtpUser, _smtpPassword, _smtpHost, asunto, Mensaje, direccion, listaAdjuntos, _enableSsl)

                _sendThread = New Threading.Thread(AddressOf _message.enviarCorreoSoporte)
                Call StartAndWait()
            End If
        End If
    End Sub
    Public Sub EnviarMensajeEnlace(ByVal direccion As String, ByVal asunto As String, ByVal pregunta As String, ByVal respuesta As String,
                                            Optional firma As String = "")
        Dim emailConfirmado As Boolean = False
        If _smtpUser.Length = 0 Or _smtpPassword.Length = 0 Or _smtpHost.Length = 0 Then
            ''Si no existe la configuración entonces la mostramos
            Dim f As New frmOpciones(_connection, _utilities, True)
            If f.ShowDialog() = DialogResult.OK Then
                LoadSettings()
                emailConfirmado = True
            End If
            f.Dispose()
        Else
            ''Permitimos no confirmar el email cuando se ha configurado
            emailConfirmado = True
        End If
        If emailConfirmado Then
            destinatario = direccion
            ''comprobamos la dirección de correo del destinatario
            If IsValidEmail(direccion) Then
                Dim nombreFirma As String = _senderName
                ' Only an empty signature or the literal placeholder changes the display name.
                ' Every other value keeps _senderName.
                If firma = "" Then
                    nombreFirma = "TALLER MODELO"
                ElseIf firma = "[--FIRMA--]" Then
                    nombreFirma = "RED ESPECIALIZADA"
                End If
                ' This also writes the public Mensaje field.
                Mensaje = BuildLinkMessage(pregunta, respuesta, firma)
                ''Enviamos el email con un envio normal
                _message = New Support.MailSender("Reply-to " & nombreFirma, _smtpUser, _smtpPassword, _smtpHost, asunto, Mensaje, direccion, Nothing, _enableSsl)

                _sendThread = New Threading.Thread(AddressOf _message.enviarCorreoEnlace)
                Call StartAndWait()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts _sendThread and polls it with DoEvents until it ends. It then shows either the wait
    ''' form or a failure notice.
    ''' </summary>
    Private Sub StartAndWait()
        Dim enviado As Boolean = True
        ''Iniciamos el nuevo hilo
        _sendThread.Start()
        ToggleWaitForm(True)
        Dim vivo As Boolean = True
        Do
            vivo = _sendThread.IsAlive
            Application.DoEvents()
            If vivo = True Then
                ToggleWaitForm(True)
            Else
                ' Only an Aborted thread counts as a failure. Stopped, or any other ended state,
                ' leaves enviado True.
                If _sendThread.ThreadState = Threading.ThreadState.Aborted Then
                    enviado = False
                    ToggleWaitForm(False)
                ElseIf _sendThread.ThreadState = Threading.ThreadState.Stopped Then
                    ToggleWaitForm(False)
                End If
            End If
        Loop While vivo
        ' The wait form is shown only after a send that did not abort.
        If enviado = True Then
            _waitForm = New frmEnviar("Enviando mail...")
            _waitForm.Espera_Retardo()
            _waitForm.Show()
        Else
            MsgBox("No se ha podido enviar el correo electrónico. Revise la dirección de correo facilitada.", vbExclamation, "AVISO")
        End If
    End Sub
    ''' <summary>
    ''' Same polling as StartAndWait, but with no wait form and no notice.
    ''' </summary>
    Private Sub WaitForSendResult()
        Dim enviado As Boolean = True
        ''Iniciamos el nuevo hilo
        _sendThread.Start()
        Dim vivo As Boolean = True
        Do
            vivo = _sendThread.IsAlive
            Application.DoEvents()
            If vivo = True Then
            Else
                If _sendThread.ThreadState = Threading.ThreadState.Aborted Then
                    enviado = False
                ElseIf _sendThread.ThreadState = Threading.ThreadState.Stopped Then
                End If
            End If
        Loop While vivo
        If enviado = True Then
        Else
        End If
    End Sub
End Class
