' Sends promotion, user-manual, incident and bank-receipt e-mails for the EnviarCorreo class. Each
' public sender first tests the lengths of the SMTP user, password and host held in the class's
' fields. If any test matches, it shows the EnvioEmail.frmOpciones dialog and, when the dialog is
' confirmed, reloads those fields through LoadSettings. When sending goes ahead, a body builder
' fills the shared Mensaje property, a Support.MailSender is created from the current fields, and
' its EnviarCorreo method runs on a new thread stored in _sendThread. The incident senders share
' this path through CheckConfiguration and SendMessage, while the other senders repeat it inline.
Partial Public Class EnviarCorreo
#Region "Variables"

#Region "Formularios"
#End Region


#End Region

#Region "Procedimientos"

    ''' <summary>
    ''' Sends one promotion e-mail to direccion. remitente is both the sender and the start of the
    ''' subject, which is followed by a string-table text, and the body comes from
    ''' BuildNumberedPromotionMessage. Nothing is sent when continuarEnvio ends false or when
    ''' IsValidEmail rejects the address, and the caller gets no result either way.
    ''' </summary>
    Public Sub EnviarMensajePromocion(nombreCliente As String, direccion As String, programa As String, numPromocion As String, ByVal webEmpresa As String, remitente As String)
        'Llamamos a la ventana de configuración de los parámetros de correos electrónicos, si faltase alguno o alguno fuese incorrecto
        Dim continuarEnvio As Boolean = Support.ConfigValues.GetFlag(940) <> 0

        ' Or does not short-circuit, so all three Length calls always run. _smtpUser,
        ' _smtpPassword and _smtpHost must all be non-Nothing here, or this line throws
        ' NullReferenceException.
        If _smtpUser.Length = Support.ConfigValues.GetFlag(944) Or _smtpPassword.Length = Support.ConfigValues.GetFlag(948) Or _smtpHost.Length = Support.ConfigValues.GetFlag(952) Then
            Dim formulario As EnvioEmail.frmOpciones
            ' The dialog receives the class's _connection and _utilities objects and a configured
            ' Boolean. The SMTP fields are reloaded only when ShowDialog returns the configured
            ' result; any other result leaves the old values in place.
            formulario = New EnvioEmail.frmOpciones(_connection, _utilities, Support.ConfigValues.GetFlag(956) <> 0)
            ' ShowDialog blocks until the dialog closes, and its DialogResult is compared with a
            ' configured number rather than a named DialogResult member.
            If formulario.ShowDialog = Support.ConfigValues.GetFlag(960) Then
                'En este caso ya tenemos todos los datos necesarios para enviar correos...
                LoadSettings()
                continuarEnvio = Support.ConfigValues.GetFlag(964) <> 0
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            ' On this path continuarEnvio keeps the value set at the top of the method unless the
            ' dialog is confirmed.
            formulario.Dispose()
        Else
            ' The length tests passed, so the flag gets the same configured value that a confirmed
            ' dialog gives.
            continuarEnvio = Support.ConfigValues.GetFlag(964) <> 0
        End If

        If continuarEnvio Then
            ' The address is tested only after the settings check, so an invalid address can still
            ' cause the dialog to appear first.
            If IsValidEmail(direccion) Then
                'Cargamos en la variable mensaje cuerpo del mensaje
                Mensaje = BuildNumberedPromotionMessage(nombreCliente, programa, numPromocion, webEmpresa)

                ' Each call replaces _message with a new MailSender. The thread below is bound to
                ' this instance, so _message must be assigned before _sendThread is created.
                Me._message = New Support.MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost, remitente & Support.StringTable.ReadString(7937), Mensaje, direccion, Nothing, Me._enableSsl)

                ' AddressOf binds to the object held in _message at this moment, so a later change
                ' to _message does not affect this thread.
                Me._sendThread = New System.Threading.Thread(AddressOf _message.EnviarCorreo)

                ' StartAndWait takes no arguments and is reached only after both _message and
                ' _sendThread are assigned above.
                StartAndWait()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the user-manual e-mail for a program. The subject is a string-table prefix followed by
    ''' nombrePrograma, and codPrograma and the names go to BuildUserManualMessage. The settings
    ''' check and the address test work as in EnviarMensajePromocion, but with their own configured
    ''' values.
    ''' </summary>
    Public Sub EnviarMensajeManualDeUso(direccion As String, nombrePrograma As String, nombreCliente As String, ByVal remitente As String, codPrograma As Long)
        Dim continuarEnvio As Boolean = Support.ConfigValues.GetFlag(968) <> 0

        'Llamamos a la ventana de configuración de los parámetros de correos electrónicos, si faltase alguno o alguno fuese incorrecto
        If _smtpUser.Length = Support.ConfigValues.GetFlag(972) Or _smtpPassword.Length = Support.ConfigValues.GetFlag(976) Or _smtpHost.Length = Support.ConfigValues.GetFlag(980) Then
            Dim formulario As EnvioEmail.frmOpciones
            formulario = New EnvioEmail.frmOpciones(_connection, _utilities, Support.ConfigValues.GetFlag(984) <> 0)
            If formulario.ShowDialog = Support.ConfigValues.GetFlag(988) Then
                'En este caso ya tenemos todos los datos necesarios para enviar correos...
                LoadSettings()
                continuarEnvio = Support.ConfigValues.GetFlag(992) <> 0
            End If
            ' The dialog is disposed whether or not it was confirmed.
            formulario.Dispose()
        Else
            continuarEnvio = Support.ConfigValues.GetFlag(992) <> 0
        End If

        If continuarEnvio Then
            If IsValidEmail(direccion) Then
                'Cargamos en la variable mensaje cuerpo del mensaje
                Mensaje = BuildUserManualMessage(codPrograma, nombrePrograma, nombreCliente)

                ' Unlike the promotion sender, remitente is only the sender argument here and does
                ' not appear in the subject.
                Me._message = New Support.MailSender(remitente, Me._smtpUser, Me._smtpPassword, Me._smtpHost, Support.StringTable.ReadString(7958) & nombrePrograma, Mensaje, direccion, Nothing, Me._enableSsl)

                Me._sendThread = New System.Threading.Thread(AddressOf _message.EnviarCorreo)

                StartAndWait()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Holds the settings check shared by the incident senders. It returns the configured go-ahead
    ''' flag when the length tests pass, or when the dialog is confirmed and the settings are
    ''' reloaded; it returns the initial flag when the dialog is not confirmed. It validates no
    ''' address.
    ''' </summary>
    Private Function CheckConfiguration() As Boolean
        Dim continuarEnvio As Boolean = Support.ConfigValues.GetFlag(996) <> 0

        'Llamamos a la ventana de configuración de los parámetros de correos electrónicos, si faltase alguno o alguno fuese incorrecto
        If _smtpUser.Length = Support.ConfigValues.GetFlag(1000) Or _smtpPassword.Length = Support.ConfigValues.GetFlag(1004) Or _smtpHost.Length = Support.ConfigValues.GetFlag(1008) Then
            Dim formulario As EnvioEmail.frmOpciones
            formulario = New EnvioEmail.frmOpciones(_connection, _utilities, Support.ConfigValues.GetFlag(1012) <> 0)
            If formulario.ShowDialog = Support.ConfigValues.GetFlag(1016) Then
                'En este caso ya tenemos todos los datos necesarios para enviar correos...
                LoadSettings()
                continuarEnvio = Support.ConfigValues.GetFlag(1020) <> 0
            End If
            formulario.Dispose()
        Else
            continuarEnvio = Support.ConfigValues.GetFlag(1020) <> 0
        End If

        Return continuarEnvio
    End Function

    ''' <summary>
    ''' Sends the current Mensaje to direccion with the given subject, using _senderName as the
    ''' sender. Callers must fill Mensaje first, because it is read here rather than passed in.
    ''' </summary>
    Private Sub SendMessage(ByVal asunto As String, ByVal direccion As String)
        Me._message = New Support.MailSender(Me._senderName, Me._smtpUser, Me._smtpPassword, Me._smtpHost, asunto, Mensaje, direccion, Nothing, Me._enableSsl)

        Me._sendThread = New System.Threading.Thread(AddressOf _message.EnviarCorreo)

        StartAndWait()
    End Sub


    ''' <summary>
    ''' Sends an incident e-mail whose body comes from CuerpoMensajeIncidencia. That builder
    ''' receives the question, the date and time, the employee, the id, the esIncidencia flag, and
    ''' the client's name and two addresses. Unlike the promotion and manual senders, direccion is
    ''' not passed through IsValidEmail before sending.
    ''' </summary>
    Public Sub EnviarMensajeIncidencia(direccion As String, asunto As String, pregunta As String, fechaIncidencia As Date, horaIncidencia As Date, empleadoIncidencia As String,
                                       idIncidencia As String, esIncidencia As Boolean, nomCliente As String, emailCliente1 As String, emailCliente2 As String)
        ' CheckConfiguration may show the settings dialog, so this call can block until the user
        ' closes it.
        Dim continuarEnvio As Boolean = CheckConfiguration()

        If continuarEnvio Then
            'Cargamos en la variable mensaje cuerpo del mensaje
            Me.Mensaje = CuerpoMensajeIncidencia(pregunta, fechaIncidencia, horaIncidencia, empleadoIncidencia, idIncidencia, esIncidencia, nomCliente, emailCliente1, emailCliente2)
            ' This must follow the Mensaje assignment, because SendMessage reads that property.
            SendMessage(asunto, direccion)
        End If
    End Sub

    ''' <summary>
    ''' Sends a client notice for an incident through the same CheckConfiguration and SendMessage
    ''' path, with the body from BuildClientIncidentMessage.
    ''' </summary>
    Public Sub EnviarNotificacionIncidenciaCliente(direccion As String, asunto As String, pregunta As String, idIncidencia As String, numCliente As String, nomCliente As String, tipoCliente As String)
        Dim continuarEnvio As Boolean = CheckConfiguration()

        If continuarEnvio Then
            'Cargamos en la variable mensaje cuerpo del mensaje
            Me.Mensaje = BuildClientIncidentMessage(pregunta, idIncidencia, nomCliente, numCliente, tipoCliente)
            SendMessage(asunto, direccion)
        End If
    End Sub


    ''' <summary>
    ''' Sends a state-change notice whose body depends on estado. One configured value selects
    ''' BuildTextMessage and another selects BuildSimpleMessage.
    ''' </summary>
    Public Sub EnviarCambioEstadoIncidenciaCliente(direccion As String, asunto As String, pregunta As String, idIncidencia As String, numCliente As String, nomCliente As String, tipoCliente As String, estado As Integer)
        Dim continuarEnvio As Boolean = CheckConfiguration()

        If continuarEnvio Then
            ' If estado matches neither value, there is no body for it and nothing is sent.
            If estado = Support.ConfigValues.GetFlag(1024) Then
                Me.Mensaje = BuildTextMessage(pregunta, idIncidencia, nomCliente, numCliente, tipoCliente)
            ElseIf estado = Support.ConfigValues.GetFlag(1028) Then
                Me.Mensaje = BuildSimpleMessage(pregunta, idIncidencia, nomCliente, numCliente, tipoCliente)
            Else
                ' Leaving here skips SendMessage and leaves Mensaje unchanged.
                Exit Sub
            End If

            ' This is reached only when one of the two estado values matched and Mensaje was set.
            SendMessage(asunto, direccion)
        End If
    End Sub

#Region "Métodos globales privados"

    ''' <summary>
    ''' Builds a report body by filling a string array of configured size and joining it.
    ''' String-table fragments sit alongside the sender name, the current long date and time, the
    ''' employee name, the edited cuerpo, and the class's BodyText, SubjectLine, Signature,
    ''' Attachment, BccAddress and ReplyTo values. The slot indices come from configuration, so each
    ''' index must fall inside the configured size or the assignment throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function BuildReportBody(cuerpo As String, nombreEmpleado As String) As String
        ' Every occurrence of one string-table text in cuerpo is replaced by another before cuerpo
        ' goes into the array.
        cuerpo = cuerpo.Replace(Support.StringTable.ReadString(8017), Support.StringTable.ReadString(8022))
        Dim sArr() As String
        sArr = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(1032))
        sArr(Support.ConfigValues.GetFlag(1036)) = Support.StringTable.ReadString(8031)
        sArr(Support.ConfigValues.GetFlag(1040)) = _senderName
        sArr(Support.ConfigValues.GetFlag(1044)) = Support.StringTable.ReadString(8721)
        ' The date here and the time two slots on both use the current culture's long formats.
        sArr(Support.ConfigValues.GetFlag(1048)) = DateTime.Now.ToLongDateString
        sArr(Support.ConfigValues.GetFlag(1052)) = Support.StringTable.ReadString(9341)
        sArr(Support.ConfigValues.GetFlag(1056)) = DateTime.Now.ToLongTimeString
        sArr(Support.ConfigValues.GetFlag(1060)) = Support.StringTable.ReadString(9625)
        sArr(Support.ConfigValues.GetFlag(1064)) = nombreEmpleado
        sArr(Support.ConfigValues.GetFlag(1068)) = Support.StringTable.ReadString(10287)
        sArr(Support.ConfigValues.GetFlag(1072)) = cuerpo
        sArr(Support.ConfigValues.GetFlag(1076)) = Support.StringTable.ReadString(10913)
        sArr(Support.ConfigValues.GetFlag(1080)) = _senderName
        sArr(Support.ConfigValues.GetFlag(1084)) = Support.StringTable.ReadString(11917)
        sArr(Support.ConfigValues.GetFlag(1088)) = BodyText
        sArr(Support.ConfigValues.GetFlag(1092)) = Support.StringTable.ReadString(12295)
        sArr(Support.ConfigValues.GetFlag(1096)) = SubjectLine
        sArr(Support.ConfigValues.GetFlag(1100)) = Support.StringTable.ReadString(12295)
        sArr(Support.ConfigValues.GetFlag(1104)) = Signature
        sArr(Support.ConfigValues.GetFlag(1108)) = Support.StringTable.ReadString(1608)
        sArr(Support.ConfigValues.GetFlag(1112)) = Attachment
        sArr(Support.ConfigValues.GetFlag(1116)) = Support.StringTable.ReadString(12653)
        sArr(Support.ConfigValues.GetFlag(1120)) = BccAddress
        sArr(Support.ConfigValues.GetFlag(1124)) = Support.StringTable.ReadString(13263)
        sArr(Support.ConfigValues.GetFlag(1128)) = BccAddress
        sArr(Support.ConfigValues.GetFlag(1132)) = Support.StringTable.ReadString(13386)
        sArr(Support.ConfigValues.GetFlag(1136)) = ReplyTo
        sArr(Support.ConfigValues.GetFlag(1140)) = Support.StringTable.ReadString(13766)
        ' Concat joins the slots in index order with no separator and treats Nothing elements as
        ' empty. The configured indices, not the order of these lines, therefore decide the layout
        ' of the text.
        Return String.Concat(sArr)
    End Function

    ''' <summary>
    ''' Sends a bank-receipt e-mail to direccion with asunto as the subject and the body from
    ''' BuildBankReceiptBody. It repeats the settings check inline and does not test the address. It
    ''' also starts and polls the send thread itself instead of calling StartAndWait.
    ''' </summary>
    Public Sub EnviarMensajeReciboBancario(direccion As String, asunto As String, cuenta As String, importe As String, concepto As String, nomEmpleado As String)

        Dim continuarEnvio As Boolean = Support.ConfigValues.GetFlag(1144) <> 0

        'Llamamos a la ventana de configuración de los parámetros de correos electrónicos, si faltase alguno o alguno fuese incorrecto
        If _smtpUser.Length = Support.ConfigValues.GetFlag(1148) Or _smtpPassword.Length = Support.ConfigValues.GetFlag(1152) Or _smtpHost.Length = Support.ConfigValues.GetFlag(1156) Then
            Dim formulario As EnvioEmail.frmOpciones
            formulario = New EnvioEmail.frmOpciones(_connection, _utilities, Support.ConfigValues.GetFlag(1160) <> 0)
            If formulario.ShowDialog = Support.ConfigValues.GetFlag(1164) Then
                'En este caso ya tenemos todos los datos necesarios para enviar correos...
                LoadSettings()
                continuarEnvio = Support.ConfigValues.GetFlag(1168) <> 0
            End If
            formulario.Dispose()
        Else
            continuarEnvio = Support.ConfigValues.GetFlag(1168) <> 0
        End If

        ' This is assigned only inside the If below and is not read when sending is skipped.
        Dim hiloActivo As Boolean

        If continuarEnvio Then
            'Cargamos en la variable mensaje cuerpo del mensaje
            Me.Mensaje = BuildBankReceiptBody(cuenta, importe, concepto, nomEmpleado)

            ' As in SendMessage, the sender is _senderName rather than a parameter.
            Me._message = New Support.MailSender(Me._senderName, Me._smtpUser, Me._smtpPassword, Me._smtpHost, asunto, Mensaje, direccion, Nothing, Me._enableSsl)
            Me._sendThread = New System.Threading.Thread(AddressOf _message.EnviarCorreo)
            ' The thread starts before the first ToggleWaitForm call, so the send may already be
            ' running or finished when the loop begins.
            Me._sendThread.Start()

            ToggleWaitForm(Support.ConfigValues.GetFlag(1172) <> 0)
            hiloActivo = Support.ConfigValues.GetFlag(1176) <> 0
            ' The loop polls IsAlive on the calling thread, and Application.DoEvents keeps the
            ' windows processing messages while the mail thread works. Do…Loop While runs at least
            ' once, even if the thread has already ended, and it exits on the first pass that sees
            ' the thread finished.
            Do
                hiloActivo = _sendThread.IsAlive
                Application.DoEvents()
                ' hiloActivo is turned into 1 or 0 and compared with a configured number. When
                ' that test fails, ThreadState is compared with another configured value, and each
                ' match calls ToggleWaitForm with its own configured flag.
                If If(hiloActivo, 1, 0) = Support.ConfigValues.GetFlag(1180) Then
                    ToggleWaitForm(Support.ConfigValues.GetFlag(1184) <> 0)
                ElseIf _sendThread.ThreadState = Support.ConfigValues.GetFlag(1188) Then
                    ToggleWaitForm(Support.ConfigValues.GetFlag(1192) <> 0)
                End If
            Loop While hiloActivo

            'Creamos la ventana de espera
            _waitForm = New frmEnviar(Support.StringTable.ReadString(1697))
            ' This runs only after the polling loop has seen the mail thread no longer alive.
            ' Espera_Retardo is called on the new frmEnviar before Show, and Show returns at once
            ' without waiting for the form to close.
            _waitForm.Espera_Retardo()
            _waitForm.Show()


        End If


    End Sub

    ''' <summary>
    ''' Builds the receipt body the same way as BuildReportBody, with its own configured array size
    ''' and slot indices. The account, amount and concept each get their own slot, next to
    ''' string-table fragments, the sender name, the long date and time, and the class's mail
    ''' properties.
    ''' </summary>
    Private Function BuildBankReceiptBody(cuentaDestino As String, importe As String, concepto As String, nombreEmpleado As String) As String
        Dim sArr() As String
        sArr = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(1196))
        sArr(Support.ConfigValues.GetFlag(1200)) = Support.StringTable.ReadString(8031)
        sArr(Support.ConfigValues.GetFlag(1204)) = _senderName
        sArr(Support.ConfigValues.GetFlag(1208)) = Support.StringTable.ReadString(8721)
        sArr(Support.ConfigValues.GetFlag(1212)) = DateTime.Now.ToLongDateString
        sArr(Support.ConfigValues.GetFlag(1216)) = Support.StringTable.ReadString(9341)
        sArr(Support.ConfigValues.GetFlag(1220)) = DateTime.Now.ToLongTimeString
        sArr(Support.ConfigValues.GetFlag(1224)) = Support.StringTable.ReadString(9625)
        sArr(Support.ConfigValues.GetFlag(1228)) = nombreEmpleado
        sArr(Support.ConfigValues.GetFlag(1232)) = Support.StringTable.ReadString(18208)
        sArr(Support.ConfigValues.GetFlag(1236)) = cuentaDestino
        sArr(Support.ConfigValues.GetFlag(1240)) = Support.StringTable.ReadString(19328)
        sArr(Support.ConfigValues.GetFlag(1244)) = importe
        sArr(Support.ConfigValues.GetFlag(1248)) = Support.StringTable.ReadString(19748)
        sArr(Support.ConfigValues.GetFlag(1252)) = concepto
        sArr(Support.ConfigValues.GetFlag(1256)) = Support.StringTable.ReadString(20054)
        sArr(Support.ConfigValues.GetFlag(1260)) = _senderName
        sArr(Support.ConfigValues.GetFlag(1264)) = Support.StringTable.ReadString(11917)
        sArr(Support.ConfigValues.GetFlag(1268)) = BodyText
        sArr(Support.ConfigValues.GetFlag(1272)) = Support.StringTable.ReadString(12295)
        sArr(Support.ConfigValues.GetFlag(1276)) = SubjectLine
        sArr(Support.ConfigValues.GetFlag(1280)) = Support.StringTable.ReadString(12295)
        sArr(Support.ConfigValues.GetFlag(1284)) = Signature
        sArr(Support.ConfigValues.GetFlag(1288)) = Support.StringTable.ReadString(1608)
        sArr(Support.ConfigValues.GetFlag(1292)) = Attachment
        sArr(Support.ConfigValues.GetFlag(1296)) = Support.StringTable.ReadString(12653)
        sArr(Support.ConfigValues.GetFlag(1300)) = BccAddress
        sArr(Support.ConfigValues.GetFlag(1304)) = Support.StringTable.ReadString(13263)
        sArr(Support.ConfigValues.GetFlag(1308)) = BccAddress
        sArr(Support.ConfigValues.GetFlag(1312)) = Support.StringTable.ReadString(13386)
        sArr(Support.ConfigValues.GetFlag(1316)) = ReplyTo
        sArr(Support.ConfigValues.GetFlag(1320)) = Support.StringTable.ReadString(13766)
        ' None of the argument strings is escaped or checked, so they appear in Mensaje exactly as
        ' passed.
        Return String.Concat(sArr)
    End Function

#End Region
#End Region

End Class
