Imports Support
Imports Utilidades

Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Envia un mensaje a una cuenta de correo para avisar al programador de realizar una actualizacion
    ''' </summary>
    ''' <param name="direccion">Cuenta de correo para enviar el mensaje</param>
    ''' <param name="nombrePrograma">Nombre del programa a actualizar</param>
    ''' <param name="nombreCliente">Nombre de la empresa a la que se ha actualizado el programa</param>
    ''' <param name="remitente">Nombre del remitente al que va dirigido el mensaje</param>
    ''' <remarks>Metodo reutilizable</remarks>
    Public Sub EnviarMensajeActualizacion(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal remitente As String,
                                          ByVal codPrograma As Long)
        ' Every send method below has the same shape: check the SMTP settings, possibly show
        ' frmOpciones, then build the body, create a MailSender and start it on a new thread.
        ' Each method reads its own set of flag numbers, so two methods can behave differently
        ' even though their code matches.
        Dim frm As frmOpciones
        ' On the options-form path mostrar keeps this first value unless the user confirms the
        ' form: then the settings are reloaded and mostrar takes the flag of the Else branch.
        Dim mostrar = ConfigValues.GetFlag(624) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(628) Or Me._smtpPassword.Length = ConfigValues.GetFlag(632) Or Me._smtpHost.Length = ConfigValues.GetFlag(636) Then
            ' ShowDialog does not dispose the form when it closes, which is why Dispose is
            ' called right after it.
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(640) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(644) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(648) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(648) <> 0
        End If
        If mostrar Then

            ' This is assigned before the address is validated, so destinatario holds the
            ' address even when it is rejected and nothing is sent. Only this method and
            ' EnviarEnlace set it; the other senders leave the previous value in place.
            Me.destinatario = direccion

            ' A rejected address returns with no message and no exception. Mensaje and
            ' _message keep the values from the previous send.
            If IsValidEmail(direccion) Then

                Me.Mensaje = BuildUpdateMessage(codPrograma, nombrePrograma, nombreCliente)
                ' The subject starts with a space and carries no customer name; only
                ' nombrePrograma is appended.
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost, " ha actualizado " & nombrePrograma, Me.Mensaje, direccion, Nothing, Me._enableSsl)
                ' AddressOf binds the delegate to the MailSender held in _message at this
                ' moment, so a later send that replaces _message does not change which message
                ' this thread sends.
                Me._sendThread = New System.Threading.Thread(AddressOf Me._message.CrearYEnviarCorreo)
                StartAndWait()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Envia un enlace al usuario a la cuenta de correo del usuario para que pulse el botón de "Acepto" y empieza a trabajar
    ''' </summary>
    ''' <param name="direccion">Direccion de correo del que va a recibir el mensaje</param>
    ''' <param name="nombrePrograma">Nombre del programa que ha seleccionado</param>
    ''' <param name="nombreCliente">Nombre del cliente (el que recibe el mensaje)</param>
    ''' <param name="remitente">Nombre del que envia el mensaje (el que quiere contratar)</param>
    ''' <param name="codPrograma">Codigo del programa</param>
    ''' <param name="descripcion">Descripción de que hay que hacer</param>
    ''' <param name="enlace">link al que tiene que acceder el suario para que acepte el trabajo</param>
    ''' <param name="pregunta">Pregunta que tiene que hacer el usuario para saber que hay que hacer</param>
    Public Sub EnviarEnlace(ByVal direccion As String,
                            ByVal nombrePrograma As String,
                            ByVal nombreCliente As String,
                            ByVal remitente As String,
                            ByVal codPrograma As Long,
                            ByVal descripcion As String,
                            ByVal enlace As String,
                            ByVal pregunta As String)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(652) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(656) Or Me._smtpPassword.Length = ConfigValues.GetFlag(660) Or Me._smtpHost.Length = ConfigValues.GetFlag(664) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(668) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(672) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(676) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(676) <> 0
        End If
        If mostrar Then

            Me.destinatario = direccion

            If IsValidEmail(direccion) Then

                ' The & operator treats Nothing as an empty string, so a Nothing descripcion
                ' gives a subject beginning with " a " instead of throwing.
                Me.Mensaje = BuildAcceptLinkMessage(codPrograma, nombrePrograma, nombreCliente, descripcion, enlace, pregunta)
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             descripcion & " a " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                Me._sendThread = New Threading.Thread(AddressOf Me._message.CrearYEnviarCorreo)
                StartAndWait()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Envia un mensaje para avisar de que no se ha completado el pago de la compra (item 12)
    ''' </summary>
    ''' <param name="direccion">Direccion de correo</param>
    ''' <param name="nombrePrograma">Nombre del programa que se ha comprado</param>
    Public Sub EnviarMensajePresupuestoCompraNoCompletada(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal webEmpresa As String,
                                          ByVal remitente As String,
                                          ByVal esExtranjero As Boolean,
                                          ByVal importe As Double)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(680) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(684) Or Me._smtpPassword.Length = ConfigValues.GetFlag(688) Or Me._smtpHost.Length = ConfigValues.GetFlag(692) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(696) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(700) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(704) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(704) <> 0
        End If
        If mostrar Then

            ' Unlike the first two senders, this one does not update destinatario.
            If IsValidEmail(direccion) Then

                ' Both branches share the same subject; only the body builder changes. The
                ' importe value is handed over as a Double without rounding here.
                If esExtranjero Then
                    Me.Mensaje = BuildPaymentReminderMessage(nombreCliente, nombrePrograma, webEmpresa, importe)
                Else
                    Me.Mensaje = BuildPaymentMessage(nombreCliente, nombrePrograma, webEmpresa, importe)
                End If
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             " Pago no completado de " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                _sendThread = New System.Threading.Thread(AddressOf _message.CrearYEnviarCorreo)
                StartAndWait()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Envia un mensaje para mostrar que se ha realizado la confirmacion del pago y que se va a mandar el software (item 12)
    ''' </summary>
    ''' <param name="direccion">Direccion de correo</param>
    ''' <param name="nombrePrograma">Nombre del programa</param>
    Public Sub EnviarMensajeConfirmacionCompra(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal webEmpresa As String,
                                          ByVal remitente As String)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(708) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(712) Or Me._smtpPassword.Length = ConfigValues.GetFlag(716) Or Me._smtpHost.Length = ConfigValues.GetFlag(720) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(724) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(728) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(732) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(732) <> 0
        End If
        If mostrar Then

            If IsValidEmail(direccion) Then

                Me.Mensaje = BuildPurchaseConfirmationMessage(nombreCliente, nombrePrograma, webEmpresa)
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             " Confirmacion de " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                _sendThread = New System.Threading.Thread(AddressOf _message.CrearYEnviarCorreo)
                StartAndWait()

            End If

        End If

    End Sub


    ''' <summary>
    ''' Envia un mensaje para mostrar que se renovar la licencia anualmente
    ''' </summary>
    ''' <param name="direccion">Direccion de correo</param>
    ''' <param name="nombrePrograma">Nombre del programa</param>
    Public Sub EnviarMensajeNotificacionLicAnual(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal webEmpresa As String,
                                          ByVal remitente As String)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(736) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(740) Or Me._smtpPassword.Length = ConfigValues.GetFlag(744) Or Me._smtpHost.Length = ConfigValues.GetFlag(748) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(752) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(756) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(760) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(760) <> 0
        End If
        If mostrar Then

            If IsValidEmail(direccion) Then

                Me.Mensaje = BuildAlertMessage(nombreCliente, nombrePrograma, webEmpresa)
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             " Recordatorio de renovacion anual " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                _sendThread = New System.Threading.Thread(AddressOf _message.CrearYEnviarCorreo)
                StartAndWait()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Envia un mensaje de promocion con un importe
    ''' </summary>
    ''' <param name="direccion">Direccion de correo</param>
    ''' <param name="nombrePrograma">Nombre del programa</param>
    ''' <param name="nombreCliente">Nombre del cliente</param>
    ''' <param name="webEmpresa">Nombre de la empresa</param>
    ''' <param name="remitente">Nombre del remitente</param>
    ''' <param name="Descuento">Descuento del voucher</param>
    ''' <param name="Id">Id del voucher en la BD</param>
    Public Sub EnviarMensajePromocionSendGrid(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal webEmpresa As String,
                                          ByVal remitente As String,
                                          ByVal Descuento As String,
                                          ByVal Id As String)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(764) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(768) Or Me._smtpPassword.Length = ConfigValues.GetFlag(772) Or Me._smtpHost.Length = ConfigValues.GetFlag(776) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(780) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(784) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(788) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(788) <> 0
        End If
        If mostrar Then

            If IsValidEmail(direccion) Then

                Me.Mensaje = BuildPromotionMessage(nombreCliente, nombrePrograma, webEmpresa, Descuento, Id)
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             "Promoción en " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                _sendThread = New System.Threading.Thread(AddressOf _message.CrearYEnviarCorreo)
                ' Only this sender chooses how the thread is run. The other send methods
                ' always call StartAndWait whatever _enableSsl is.
                If _enableSsl Then
                    WaitForSendResult()
                Else
                    StartAndWait()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' This builds the promotion body by filling array slots with fixed texts and the caller's
    ''' values, then joining them. The Id passed by EnviarMensajePromocionSendGrid arrives here
    ''' as Codigo.
    ''' </summary>
    Private Function BuildPromotionMessage(ByVal Cliente As String, ByVal Programa As String,
                                         ByVal WebEmpresa As String, ByVal Descuento As String, ByVal Codigo As String) As String

        ' Every index flag read below must be smaller than this array's length, or the
        ' assignment throws IndexOutOfRangeException.
        Dim cArray As String() = StringArrayFactory.Create(ConfigValues.GetFlag(792))

        ' The order of the text comes from the index flags, not from the order of these lines.
        ' Reordering the lines changes nothing, while changing a flag value moves its piece.
        cArray(ConfigValues.GetFlag(796)) = StringTable.ReadString(2912)
        ' Programa and WebEmpresa each fill two slots. Descuento and Codigo are inserted
        ' exactly as passed, with no formatting or validation.
        cArray(ConfigValues.GetFlag(800)) = Programa
        cArray(ConfigValues.GetFlag(804)) = StringTable.ReadString(2975)
        cArray(ConfigValues.GetFlag(808)) = Descuento
        cArray(ConfigValues.GetFlag(812)) = StringTable.ReadString(3435)
        cArray(ConfigValues.GetFlag(816)) = Cliente
        cArray(ConfigValues.GetFlag(820)) = StringTable.ReadString(4005)
        cArray(ConfigValues.GetFlag(824)) = Codigo
        cArray(ConfigValues.GetFlag(828)) = StringTable.ReadString(4165)
        cArray(ConfigValues.GetFlag(832)) = Programa
        cArray(ConfigValues.GetFlag(836)) = StringTable.ReadString(4421)
        cArray(ConfigValues.GetFlag(840)) = WebEmpresa
        cArray(ConfigValues.GetFlag(844)) = StringTable.ReadString(4551)
        cArray(ConfigValues.GetFlag(848)) = WebEmpresa
        cArray(ConfigValues.GetFlag(852)) = StringTable.ReadString(7663)

        ' String.Concat joins the slots with no separator, so any spacing has to be inside the
        ' fixed texts. A slot left unassigned is Nothing and joins as an empty string. The
        ' signature and three more fixed texts always follow the array.
        Return String.Concat(cArray) & GetSignature() &
            StringTable.ReadString(7752) & StringTable.ReadString(7779) &
            StringTable.ReadString(7794)
    End Function


    ''' <summary>
    ''' Envia un mensaje (item 17)
    ''' </summary>
    Public Sub EnviarMensajeNotificacionCaducidadMantenimiento(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal webEmpresa As String,
                                          ByVal remitente As String)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(856) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(860) Or Me._smtpPassword.Length = ConfigValues.GetFlag(864) Or Me._smtpHost.Length = ConfigValues.GetFlag(868) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(872) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(876) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(880) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(880) <> 0
        End If
        If mostrar Then

            If IsValidEmail(direccion) Then

                Me.Mensaje = BuildMaintenanceExpiryMessage(nombreCliente, nombrePrograma, webEmpresa)
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             "Caducidad de " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                _sendThread = New System.Threading.Thread(AddressOf _message.CrearYEnviarCorreo)
                StartAndWait()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Envia un mensaje a una cuenta de correo para avisar al cliente de que se ha registrado la licencia
    ''' </summary>
    ''' <param name="direccion">Cuenta de correo para enviar el mensaje</param>
    ''' <param name="nombrePrograma">Nombre del programa registrado</param>
    ''' <param name="nombreCliente">Nombre de la empresa que ha registrado el programa</param>
    ''' <param name="remitente">Nombre del remitente al que va dirigido el mensaje</param>
    ''' <param name="numRegistro">Codigo de registro</param>
    ''' <remarks>Metodo reutilizable</remarks>
    Public Sub EnviarMensajeRegistroLicencia(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal webEmpresa As String,
                                          ByVal remitente As String,
                                          ByVal numRegistro As String)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(884) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(888) Or Me._smtpPassword.Length = ConfigValues.GetFlag(892) Or Me._smtpHost.Length = ConfigValues.GetFlag(896) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(900) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(904) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(908) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(908) <> 0
        End If
        If mostrar Then

            If IsValidEmail(direccion) Then

                ' The builder takes numRegistro second, after nombreCliente, which differs
                ' from the order of this method's parameters.
                Me.Mensaje = BuildLicenceRegistrationMessage(nombreCliente, numRegistro, nombrePrograma, webEmpresa)
                ' The subject names remitente, not nombreCliente, and is the same in both
                ' registration senders. Only the body builder differs.
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             remitente & " ha registrado " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                _sendThread = New System.Threading.Thread(AddressOf _message.CrearYEnviarCorreo)
                StartAndWait()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Envia un mensaje a una cuenta de correo para avisar al cliente de que se ha registrado la licencia
    ''' </summary>
    ''' <param name="direccion">Cuenta de correo para enviar el mensaje</param>
    ''' <param name="nombrePrograma">Nombre del programa registrado</param>
    ''' <param name="nombreCliente">Nombre de la empresa que ha registrado el programa</param>
    ''' <param name="remitente">Nombre del remitente al que va dirigido el mensaje</param>
    ''' <param name="numRegistro">Codigo de registro</param>
    ''' <remarks>Metodo reutilizable</remarks>
    Public Sub EnviarMensajeRegistroLicencia_ConLicTemporal(ByVal direccion As String,
                                          ByVal nombrePrograma As String,
                                          ByVal nombreCliente As String,
                                          ByVal webEmpresa As String,
                                          ByVal remitente As String,
                                          ByVal numRegistro As String)
        Dim frm As frmOpciones
        Dim mostrar = ConfigValues.GetFlag(912) <> 0
        'Si no son correctos los datos de configuración de correo abrir el formulario con las opciones para que se sepan introducir
        If Me._smtpUser.Length = ConfigValues.GetFlag(916) Or Me._smtpPassword.Length = ConfigValues.GetFlag(920) Or Me._smtpHost.Length = ConfigValues.GetFlag(924) Then
            frm = New frmOpciones(Me._connection, Me._utilities, ConfigValues.GetFlag(928) <> 0)
            If frm.ShowDialog = ConfigValues.GetFlag(932) Then
                LoadSettings()
                mostrar = ConfigValues.GetFlag(936) <> 0
            End If
            frm.Dispose()
        Else
            mostrar = ConfigValues.GetFlag(936) <> 0
        End If
        If mostrar Then

            If IsValidEmail(direccion) Then

                ' This has the same shape as EnviarMensajeRegistroLicencia.
                ' BuildTemporaryLicenceRegistrationMessage is the only difference, and it takes
                ' its arguments in the same order as BuildLicenceRegistrationMessage.
                Me.Mensaje = BuildTemporaryLicenceRegistrationMessage(nombreCliente, numRegistro, nombrePrograma, webEmpresa)
                Me._message = New MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost,
                                             remitente & " ha registrado " & nombrePrograma, Me.Mensaje,
                                             direccion, Nothing, Me._enableSsl)
                _sendThread = New System.Threading.Thread(AddressOf _message.CrearYEnviarCorreo)
                StartAndWait()

            End If

        End If

    End Sub

End Class
