Imports System.Net.Mail
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Imports Support

''' <summary>
''' Clase para enviar correos desde SendGrid
''' </summary>
Public Class EnvioEmpresaSendGrid
    ''' <summary>
    ''' The relay account name, password and host are read from the string table once per
    ''' instance. Every send from this class uses these values.
    ''' </summary>
    Private SENDGRID_NAME As String = Support.StringTable.ReadString(138657)
    Private SENDGRID_PASS As String = Support.StringTable.ReadString(138670)
    Private SMTP_SERVIDOR As String = Support.StringTable.ReadString(138810)
    ''' <summary>
    ''' Lista de rutas a archivos pdf que se quieran enviará como adjuntos.
    ''' </summary>
    Private pathAdjunto As List(Of String)
    ''' <summary>
    ''' Texto del email (pasado a html)
    ''' </summary>
    Private textoCorreo As String
    ''' <summary>
    ''' Asunto del email
    ''' </summary>
    Private asuntoCorreo As String
    ''' <summary>
    ''' Alias del usuario (ej. tunombre)
    ''' </summary>
    Private nombreCorreo As String
    ''' <summary>
    ''' Remitente del copia oculta del correo enviado.
    ''' </summary>
    Private remitente As String
    Private mailUsuarioBD As String


    ''' <summary>
    ''' Crea un nuevo objeto para el envio
    ''' </summary>
    ''' <param name="nombreProyecto">Nombre del alias del usuario en el envio</param>
    ''' <param name="name">nombre de usuario</param>
    ''' <param name="pass">Contraseña API de SendGrid</param>
    ''' <param name="direccionSend">la dirección smtp desde la que se quiera hacer el envio. Por ejemplo smtp.sendgrid.net</param>
    ''' <param name="asunto">Asunto del envio</param>
    ''' <param name="contenidoMail">Contenido en texto plano del email (se cambiará a html). </param>
    ''' <param name="copiaCorreo">copia ciega(oculta) del correo</param>
    ''' <param name="adjuntos">lista de rutas de pdfs para adjuntar al correo</param>
    Friend Sub New(ByVal nombreProyecto As String, ByVal name As String, ByVal pass As String, ByVal direccionSend As String, ByVal asunto As String, ByVal contenidoMail As String, ByVal copiaCorreo As String, ByVal adjuntos As List(Of String))
        ' Only the alias, body, subject, hidden-copy address and attachment list are kept. The
        ' name, pass and direccionSend arguments are accepted but not stored.
        nombreCorreo = nombreProyecto
        textoCorreo = contenidoMail
        asuntoCorreo = asunto
        remitente = copiaCorreo
        pathAdjunto = adjuntos
    End Sub

    ''' <summary>
    ''' Obtiene la imagen del email desde la base de datos
    ''' </summary>
    Public Function ImagenEmail(ByVal bd As ConexionBD.ConexionBD) As String
        Dim imagen As String = ""
        Dim lr As DataTableReader
        ' Only the first row of the result is read. No row or a null column gives an empty
        ' string.
        lr = bd.ConsultaBD_DataTableReader(StringTable.ReadString(138845))
        If lr.Read() Then
            ' IIf evaluates both branches, so the column is read twice. The null check only
            ' picks which value is returned.
            imagen = IIf(IsDBNull(lr(StringTable.ReadString(752))), "", lr(StringTable.ReadString(752)))
        End If
        lr.Close()
        Return imagen
    End Function
    ''' <summary>
    ''' Envia un email con un pdf
    ''' </summary>
    ''' <returns>True en caso de error</returns>
    Friend Function SendHtmlEmail() As Boolean
        ' On success the method returns this configured value rather than a literal. Callers
        ' read True as an error.
        Dim ERROR_Email_PDF As Boolean = ConfigValues.GetFlag(3040)
        Dim mensaje As New MailMessage
        Dim SMTP As New SmtpClient
        Try

            SMTP.Credentials = New NetworkCredential(SENDGRID_NAME, SENDGRID_PASS)

            'Correo desde el que se manda

            'Datos del protocolo SMTP a usar para enviar el email
            SMTP.Host = SMTP_SERVIDOR
            ' Port, SSL and protocol come from configuration and do not depend on the host.
            SMTP.Port = ConfigValues.GetFlag(3044)
            SMTP.EnableSsl = CBool(ConfigValues.GetFlag(3048))

            ' SecurityProtocol is process-wide, so this also affects every later HTTPS or SMTP
            ' connection in the application.
            System.Net.ServicePointManager.SecurityProtocol = ConfigValues.GetFlag(3052)

            'Preparamos email
            'Bcc = Blind CarbonCopy = Copia ciega
            'http://www.emailtp.com/Que-es-el-CC-y-BCC-en-un-email

            mensaje.Bcc.Add(remitente)




            ' The sender address is fixed from the string table. nombreCorreo is only the
            ' display name, encoded as UTF-8.
            mensaje.From = New System.Net.Mail.MailAddress(StringTable.ReadString(138977), nombreCorreo, System.Text.Encoding.UTF8)

            'Asunto
            mensaje.Subject = asuntoCorreo
            'Codificacion del asunto


            mensaje.SubjectEncoding = System.Text.Encoding.UTF8


            'Texto del email
            mensaje.Body = textoCorreo
            'Codificacion del correo
            mensaje.BodyEncoding = System.Text.Encoding.UTF8

            'Prioridad
            mensaje.Priority = CType(ConfigValues.GetFlag(3056), System.Net.Mail.MailPriority)

            'Se activa o desactiva el HTML en el correo
            mensaje.IsBodyHtml = CBool(ConfigValues.GetFlag(3060))

            'A?adimos varios ficheros adjuntos al mensaje
            If IsNothing(pathAdjunto) = CBool(ConfigValues.GetFlag(3064)) Then
                ' Each path is opened as a file. A missing file throws here, so nothing is
                ' sent.
                For Each path As String In pathAdjunto
                    mensaje.Attachments.Add(New System.Net.Mail.Attachment(path))
                Next
            End If

            ' Any failure from here up, including an empty hidden-copy address, ends in the
            ' catch below.
            SMTP.Send(mensaje) 'Enviamos el correo

            ' These calls run only after a successful send. They release the file handles
            ' opened for the attachments; the Finally block does so on every path, with the client.
            mensaje.Attachments.Dispose() 'Liberamos los recursos de los adjuntos
            mensaje.Dispose() 'Liberamos los recursos del MailMessage

        Catch ex As System.Exception
            ' Every exception becomes the same configured value. No message is shown and no
            ' detail reaches the caller.
            Return ConfigValues.GetFlag(3068)

        Finally
            mensaje.Dispose()
            SMTP.Dispose()
        End Try

        Return ERROR_Email_PDF

    End Function

    ''' <summary>
    ''' Sends the body as an HTML view with one embedded image. Attachments follow the same rule
    ''' as SendHtmlEmail.
    ''' </summary>
    Friend Function SendEmailWithEmbeddedImage() As Boolean
        Dim ERROR_Email_PDF As Boolean = ConfigValues.GetFlag(3072)
        Dim mensaje As New MailMessage
        Dim SMTP As New SmtpClient
        Try


            SMTP.Credentials = New NetworkCredential(SENDGRID_NAME, SENDGRID_PASS)

            'Correo desde el que se manda

            'Datos del protocolo SMTP a usar para enviar el email
            SMTP.Host = SMTP_SERVIDOR
            SMTP.Port = ConfigValues.GetFlag(3076)
            SMTP.EnableSsl = CBool(ConfigValues.GetFlag(3080))
            System.Net.ServicePointManager.SecurityProtocol = ConfigValues.GetFlag(3084)
            'Preparamos email
            'Bcc = Blind CarbonCopy = Copia ciega


            mensaje.Bcc.Add(remitente)


            ' Here the relay account name is also the sender address, unlike SendHtmlEmail.
            mensaje.From = New System.Net.Mail.MailAddress(SENDGRID_NAME, nombreCorreo, System.Text.Encoding.UTF8)

            'Asunto
            mensaje.Subject = asuntoCorreo
            'Codificacion del asunto


            mensaje.SubjectEncoding = System.Text.Encoding.UTF8


            'Texto del email
            mensaje.Body = textoCorreo
            'Codificacion del correo
            mensaje.BodyEncoding = System.Text.Encoding.UTF8


            ' The replacement works on a copy. mensaje.Body keeps the original text, and only
            ' the alternate view carries the replaced version.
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
            ' The view is attached only after its linked resource is added, so the image
            ' travels inside the same view.
            mensaje.AlternateViews.Add(AV1)

            'Prioridad
            mensaje.Priority = CType(ConfigValues.GetFlag(3088), System.Net.Mail.MailPriority)

            'A?adimos varios ficheros adjuntos al mensaje
            If IsNothing(pathAdjunto) = CBool(ConfigValues.GetFlag(3092)) Then
                For Each ruta As String In pathAdjunto
                    mensaje.Attachments.Add(New System.Net.Mail.Attachment(ruta))
                Next
            End If

            SMTP.Send(mensaje) 'Enviamos el correo

            mensaje.Attachments.Dispose() 'Liberamos los recursos de los adjuntos
            mensaje.Dispose() 'Liberamos los recursos del MailMessage

        Catch ex As FileNotFoundException
            ' A missing image or attachment file shows this dedicated message before the error
            ' value is returned.
            MsgBox(StringTable.ReadString(139200), CType(ConfigValues.GetFlag(3096), MsgBoxStyle), StringTable.ReadString(139342))
            Return ConfigValues.GetFlag(3100)

        Catch ex As System.Exception
            ' Any other failure, including SMTP errors, shows a generic message. The button
            ' the user presses is not used.
            MsgBox(StringTable.ReadString(139353), CType(ConfigValues.GetFlag(3104), MsgBoxStyle), StringTable.ReadString(139342))
            Return ConfigValues.GetFlag(3108)
        Finally
            mensaje.Dispose()
            SMTP.Dispose()
        End Try

        Return ERROR_Email_PDF
    End Function

End Class
