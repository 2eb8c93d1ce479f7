Imports EnvioEmail
Imports System.Net.Mail
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Windows.Forms

Namespace Global.Support

    ''' <summary>
    ''' Clase para enviar correos desde el protocolo SMTP 
    ''' </summary>
    Friend Class MailSender
        ''' <summary>
        ''' Nombre de usuario con acceso al servidor
        ''' </summary>
        Dim SMTP_NAME As String
        ''' <summary>
        ''' Contraseña
        ''' </summary>
        Dim SMTP_PASS As String
        ''' <summary>
        ''' servidor de correo
        ''' </summary>
        Dim SMTP_HOST As String
        ''' <summary>
        ''' Lista de rutas a archivos pdf que se quieran enviará como adjuntos.
        ''' </summary>
        Dim pathAdjunto As List(Of String)
        ''' <summary>
        ''' Texto del email (pasado a html)
        ''' </summary>
        Dim textoCorreo As String
        ''' <summary>
        ''' Asunto del email
        ''' </summary>
        Dim asuntoCorreo As String
        ''' <summary>
        ''' Alias del usuario (ej. tunombre)
        ''' </summary>
        Dim nombreCorreo As String
        ''' <summary>
        ''' Remitente del copia oculta del correo enviado.
        ''' </summary>
        Dim remitente As String
        Dim mailUsuarioBD As String
        Dim Usar_TLS As Boolean


        ''' <summary>
        ''' Crea un nuevo objeto para el envio
        ''' </summary>
        ''' <param name="nombreProyecto">Nombre del alias del usuario en el envio</param>
        ''' <param name="name">nombre de usuario con acceso a ese servidor</param>
        ''' <param name="pass">Contraseña para el envio</param>
        ''' <param name="nombreHost">Servidor</param>
        ''' <param name="asunto">Asunto del envio</param>
        ''' <param name="contenidoMail">Contenido en texto plano del email (se cambiará a html). </param>
        ''' <param name="copiaCorreo">copia ciega(oculta) del correo</param>
        ''' <param name="adjuntos">lista de rutas de pdfs para adjuntar al correo</param>
        ''' <param name="usarTls">True si se quiere usar TLS, false en caso contrario</param>
        Friend Sub New(ByVal nombreProyecto As String, ByVal name As String, ByVal pass As String, ByVal nombreHost As String, ByVal asunto As String, ByVal contenidoMail As String, ByVal copiaCorreo As String, ByVal adjuntos As List(Of String), ByVal usarTls As Boolean)
            ' This class keeps the caller's account, password and host and uses them for every
            ' send.
            SMTP_NAME = name
            nombreCorreo = nombreProyecto
            SMTP_PASS = pass
            textoCorreo = contenidoMail
            asuntoCorreo = asunto
            SMTP_HOST = nombreHost
            ' Usar_TLS only selects the From address. Encryption itself follows the configured
            ' EnableSsl value.
            Usar_TLS = usarTls
            remitente = copiaCorreo
            pathAdjunto = adjuntos

        End Sub

        ''' <summary>
        ''' Obtiene la imagen del email desde la base de datos
        ''' </summary>
        Public Function GetEmailImage(ByVal bd As ConexionBD.ConexionBD) As String
            Dim imagen As String = ""
            Dim lr As DataTableReader
            ' Only the first row is read. No row or a null column gives an empty string.
            lr = bd.ConsultaBD_DataTableReader(StringTable.ReadString(138845))
            If lr.Read() Then
                ' IIf evaluates both branches, so the column is read twice whatever the null check
                ' says.
                imagen = IIf(IsDBNull(lr(StringTable.ReadString(752))), "", lr(StringTable.ReadString(752)))
            End If
            lr.Close()
            Return imagen
        End Function

        ''' <summary>
        ''' Envia un email con un pdf
        ''' </summary>
        ''' <returns>True en caso de error</returns>
        ''' <remarks>Se pasa la dirección desde la que se hará el envio en el constructor</remarks>
        Friend Function SendHtmlEmail() As Boolean
            ' On success the method returns this configured value rather than a literal. Callers
            ' read True as an error.
            Dim ERROR_Email_PDF As Boolean = ConfigValues.GetFlag(2920)
            Dim mensaje As New MailMessage
            Dim SMTP As New SmtpClient
            Try
                SMTP.Credentials = New NetworkCredential(SMTP_NAME, SMTP_PASS)

                'Correo desde el que se manda

                'Datos del protocolo SMTP a usar para enviar el email


                SMTP.Host = SMTP_HOST
                SMTP.Port = ConfigValues.GetFlag(2924)
                SMTP.EnableSsl = CBool(ConfigValues.GetFlag(2928))
                ' SecurityProtocol is process-wide, so this setting outlives the send and affects
                ' other connections too.
                System.Net.ServicePointManager.SecurityProtocol = ConfigValues.GetFlag(2932)

                'Preparamos email
                'Bcc = Blind CarbonCopy = Copia ciega
                'http://www.emailtp.com/Que-es-el-CC-y-BCC-en-un-email


                mensaje.Bcc.Add(remitente)


                ' Without Usar_TLS the login name becomes the sender. SMTP_NAME must then be a
                ' valid address, or MailAddress throws and the error value is returned.
                If Usar_TLS Then
                    mensaje.From = New System.Net.Mail.MailAddress(StringTable.ReadString(138977), nombreCorreo, System.Text.Encoding.UTF8)
                Else
                    mensaje.From = New System.Net.Mail.MailAddress(SMTP_NAME, nombreCorreo, System.Text.Encoding.UTF8)
                End If


                'Asunto
                mensaje.Subject = asuntoCorreo
                'Codificacion del asunto


                mensaje.SubjectEncoding = System.Text.Encoding.UTF8


                'Texto del email
                mensaje.Body = textoCorreo
                'Codificacion del correo
                mensaje.BodyEncoding = System.Text.Encoding.UTF8

                'Prioridad
                mensaje.Priority = CType(ConfigValues.GetFlag(2936), System.Net.Mail.MailPriority)

                'Se activa o desactiva el HTML en el correo
                mensaje.IsBodyHtml = CBool(ConfigValues.GetFlag(2940))

                'A?adimos varios ficheros adjuntos al mensaje
                If IsNothing(pathAdjunto) = CBool(ConfigValues.GetFlag(2944)) Then
                    ' Each path is opened as a file. A missing file throws before anything is
                    ' sent.
                    For Each path As String In pathAdjunto
                        mensaje.Attachments.Add(New System.Net.Mail.Attachment(path))
                    Next

                End If
                ' An empty hidden-copy address, a bad sender or a server refusal all end in the
                ' catch below.
                SMTP.Send(mensaje) 'Enviamos el correo

                ' These calls run only after a successful send. They release the attachment file
                ' handles; the Finally block releases them, the message and the client on every path.
                mensaje.Attachments.Dispose() 'Liberamos los recursos de los adjuntos
                mensaje.Dispose() 'Liberamos los recursos del MailMessage

            Catch ex As System.Exception
                ' Every exception maps to one configured value. No message is shown and no detail
                ' reaches the caller.
                Return ConfigValues.GetFlag(2948)

            Finally
                mensaje.Dispose()
                SMTP.Dispose()
            End Try

            Return ERROR_Email_PDF

        End Function

        ''' <summary>
        ''' Envia un correo con mapa e imagen
        ''' </summary>
        ''' <returns>true en caso de error</returns>
        ''' <remarks>se pasa el asunto, cuerpo de texto y las rutas de los adjuntos en el constructor</remarks>
        Friend Function SendEmailWithEmbeddedImage() As Boolean
            ' Sends an HTML view with an embedded image, using the caller's server and account.
            Dim ERROR_Email_PDF As Boolean = ConfigValues.GetFlag(2952)
            Dim mensaje As New MailMessage
            Dim SMTP As New SmtpClient
            Try

                SMTP.Credentials = New NetworkCredential(SMTP_NAME, SMTP_PASS)

                'Correo desde el que se manda

                'Datos del protocolo SMTP a usar para enviar el email


                SMTP.Host = SMTP_HOST
                SMTP.Port = ConfigValues.GetFlag(2956)
                SMTP.EnableSsl = CBool(ConfigValues.GetFlag(2960))
                System.Net.ServicePointManager.SecurityProtocol = ConfigValues.GetFlag(2964)

                'Preparamos email
                'Bcc = Blind CarbonCopy = Copia ciega

                mensaje.Bcc.Add(remitente)


                If Usar_TLS Then
                    ' The sender choice matches SendHtmlEmail, so both methods send from the same
                    ' address for a given Usar_TLS.
                    mensaje.From = New System.Net.Mail.MailAddress(StringTable.ReadString(138977), nombreCorreo, System.Text.Encoding.UTF8)
                Else
                    mensaje.From = New System.Net.Mail.MailAddress(SMTP_NAME, nombreCorreo, System.Text.Encoding.UTF8)
                End If

                'Asunto
                mensaje.Subject = asuntoCorreo
                'Codificacion del asunto


                mensaje.SubjectEncoding = System.Text.Encoding.UTF8


                'Texto del email
                mensaje.Body = textoCorreo
                'Codificacion del correo
                mensaje.BodyEncoding = System.Text.Encoding.UTF8


                ' The replacement works on a copy. mensaje.Body keeps the original text, and the
                ' alternate view gets the replaced one.
                Dim strHtmlBody As String = textoCorreo.Replace(StringTable.ReadString(139028), StringTable.ReadString(139067))
                'está declaro el objeto AlternateView
                Dim AV1 = Net.Mail.AlternateView.CreateAlternateViewFromString(strHtmlBody, Nothing, StringTable.ReadString(139108))



                ' Aquí, declaramos un enlace hacia una imagen para poderla insertarla en el HTML
                Dim imageLinked As New Net.Mail.LinkedResource(Application.StartupPath & StringTable.ReadString(139127), StringTable.ReadString(139166))
                ' The image file is opened from the startup folder, so a missing file raises
                ' FileNotFoundException. The content ID must match the cid reference in the HTML,
                ' or the image will not show inline.
                imageLinked.ContentId = StringTable.ReadString(139187)


                AV1.LinkedResources.Add(imageLinked)
                ' Add the linked resource before attaching the view, so the image is carried
                ' inside it.
                mensaje.AlternateViews.Add(AV1)


                'Prioridad
                mensaje.Priority = CType(ConfigValues.GetFlag(2968), System.Net.Mail.MailPriority)

                'A?adimos varios ficheros adjuntos al mensaje
                If IsNothing(pathAdjunto) = CBool(ConfigValues.GetFlag(2972)) Then
                    For Each ruta As String In pathAdjunto
                        mensaje.Attachments.Add(New System.Net.Mail.Attachment(ruta))
                    Next
                End If

                SMTP.Send(mensaje) 'Enviamos el correo

                mensaje.Attachments.Dispose() 'Liberamos los recursos de los adjuntos
                mensaje.Dispose() 'Liberamos los recursos del MailMessage

            Catch ex As FileNotFoundException
                ' A missing image or attachment file shows this dedicated message, then the error
                ' value is returned.
                MsgBox(StringTable.ReadString(139200), CType(ConfigValues.GetFlag(2976), MsgBoxStyle), StringTable.ReadString(139342))
                Return ConfigValues.GetFlag(2980)

            Catch ex As System.Exception
                ' Other failures, including server errors, show a generic message. The dialog
                ' result is ignored.
                MsgBox(StringTable.ReadString(139353), CType(ConfigValues.GetFlag(2984), MsgBoxStyle), StringTable.ReadString(139342))
                Return ConfigValues.GetFlag(2988)
            Finally
                mensaje.Dispose()
                SMTP.Dispose()
            End Try

            Return ERROR_Email_PDF
        End Function

        ''' <summary>
        ''' Thread entry point: sends the message that the constructor holds. When SendHtmlEmail
        ''' answers False the thread ends aborted, which is how StartAndWait learns of a failure.
        ''' </summary>
        Friend Sub EnviarCorreo()
            If Not SendHtmlEmail() Then Threading.Thread.CurrentThread.Abort()
        End Sub

        Friend Sub EnviarCorreoConAviso()
            EnviarCorreo()
        End Sub

        Friend Sub enviarCorreoPedidoAviso()
            EnviarCorreo()
        End Sub

        Friend Sub enviarCorreoReseteoClave()
            EnviarCorreo()
        End Sub

        Friend Sub enviarCorreoSoporte()
            EnviarCorreo()
        End Sub

        Friend Sub enviarCorreoEnlace()
            EnviarCorreo()
        End Sub

        Friend Sub CrearYEnviarCorreo()
            EnviarCorreo()
        End Sub
    End Class

End Namespace
