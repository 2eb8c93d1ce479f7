' Builds the text of outgoing messages by joining fragments from StringTable with incident, client
' and program values, and shows or closes a wait form during sending. The builders share the
' _senderName field, and the program-based builders also share BccAddress, Footnote and Closing.
' Those two builders call ApplyProgramTexts before reading Footnote and Closing, then put the text
' they just stored in BccAddress into the returned body. Five of the six builders end with
' GetSignature followed by the same three table fragments.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Utilidades
Imports Avisos
Imports Support
Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Unlike the other builders, this one adds no signature and closes with its own final
    ''' fragment. The greeting in both positions comes from tipoCliente rather than always being
    ''' _senderName.
    ''' </summary>
    Private Function BuildClientIncidentMessage(ByVal cuerpo As String, ByVal idIncidencia As String, ByVal nomCliente As String, ByVal numCliente As String, ByVal tipoCliente As String) As String
        ' Replaces each occurrence of one table fragment in the caller's text before it is
        ' inserted. BuildTextMessage and BuildSimpleMessage make the same replacement, so changing
        ' it here alone would make the formats differ.
        cuerpo = cuerpo.Replace(StringTable.ReadString(8017), StringTable.ReadString(62219))
        Dim saludo As String = _senderName
        ' The first match wins, and the test is case-insensitive only because tipoCliente is
        ' upper-cased. If neither matches, saludo stays as _senderName.
        If UCase(tipoCliente).Contains(StringTable.ReadString(69847)) Then saludo = StringTable.ReadString(2603) Else If UCase(tipoCliente).Contains(StringTable.ReadString(69858)) Then saludo = StringTable.ReadString(69865)
        ' Both saludo and idIncidencia appear twice in the result, so each value must suit every
        ' position it fills.
        Return StringTable.ReadString(69880) & nomCliente &
              StringTable.ReadString(70746) & saludo &
              StringTable.ReadString(70976) & idIncidencia &
              StringTable.ReadString(71124) & numCliente &
              StringTable.ReadString(71860) & idIncidencia &
              StringTable.ReadString(72184) & tipoCliente &
              StringTable.ReadString(72498) & cuerpo &
              StringTable.ReadString(72852) & saludo &
              StringTable.ReadString(74072)
    End Function
    ''' <summary>
    ''' Callers pass True before sending and False afterward. Each True call creates a new form and
    ''' overwrites _waitForm, so Cerrar only reaches the form created most recently.
    ''' </summary>
    Private Sub ToggleWaitForm(ByVal abrir As Boolean)
        If abrir Then
            _waitForm = New frmEnviar(StringTable.ReadString(77904))
            _waitForm.Show()
        Else
            _waitForm.Cerrar()
        End If
    End Sub
    ''' <summary>
    ''' Takes the same arguments as BuildClientIncidentMessage but always uses _senderName in both
    ''' greeting positions. It appends the signature and the three closing fragments.
    ''' </summary>
    Private Function BuildTextMessage(ByVal cuerpo As String, ByVal idIncidencia As String, ByVal nomCliente As String, ByVal numCliente As String, ByVal tipoCliente As String) As String
        cuerpo = cuerpo.Replace(StringTable.ReadString(8017), StringTable.ReadString(62219))
        Return StringTable.ReadString(77935) & nomCliente &
              StringTable.ReadString(78791) & idIncidencia &
              StringTable.ReadString(78949) & _senderName &
              StringTable.ReadString(79103) & numCliente &
              StringTable.ReadString(79735) & idIncidencia &
              StringTable.ReadString(80101) & tipoCliente &
              StringTable.ReadString(80457) & cuerpo &
              StringTable.ReadString(72852) & _senderName &
              StringTable.ReadString(80853) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
    End Function
    ''' <summary>
    ''' Matches BuildTextMessage except for the opening fragment, the fragment after the first
    ''' idIncidencia and the fragment before the second _senderName. A change to the shared layout
    ''' has to be made in both methods.
    ''' </summary>
    Private Function BuildSimpleMessage(ByVal cuerpo As String, ByVal idIncidencia As String, ByVal nomCliente As String, ByVal numCliente As String, ByVal tipoCliente As String) As String
        cuerpo = cuerpo.Replace(StringTable.ReadString(8017), StringTable.ReadString(62219))
        Return StringTable.ReadString(80922) & nomCliente &
              StringTable.ReadString(78791) & idIncidencia &
              StringTable.ReadString(81772) & _senderName &
              StringTable.ReadString(79103) & numCliente &
              StringTable.ReadString(79735) & idIncidencia &
              StringTable.ReadString(80101) & tipoCliente &
              StringTable.ReadString(80457) & cuerpo &
              StringTable.ReadString(81891) & _senderName &
              StringTable.ReadString(80853) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
    End Function
    ''' <summary>
    ''' Body of the incident or query notice: its number, date and time, employee, client and
    ''' addresses, then the text, ending like the other builders with the signature.
    ''' </summary>
    Private Function CuerpoMensajeIncidencia(ByVal pregunta As String, ByVal fechaIncidencia As Date, ByVal horaIncidencia As Date, ByVal empleadoIncidencia As String, ByVal idIncidencia As String, ByVal esIncidencia As Boolean, ByVal nomCliente As String, ByVal emailCliente1 As String, ByVal emailCliente2 As String) As String
        ' The date comes only from fechaIncidencia and the time only from horaIncidencia, both in
        ' the short formats of the current culture. The second address and its comma are left out
        ' when emailCliente2 is empty, or Nothing, since VB treats Nothing as equal to "". For
        ' example, A and "" give "(A)", while A and B give "(A, B)".
        Return "<h3>" & If(esIncidencia, "Incidencia ", "Consulta ") & idIncidencia & "</h3>" &
              "<p>Fecha: " & fechaIncidencia.ToShortDateString & " " & horaIncidencia.ToShortTimeString & "<br>" &
              "Empleado: " & empleadoIncidencia & "<br>" &
              "Cliente: " & nomCliente & " (" & emailCliente1 & If(emailCliente2 = "", "", ", " & emailCliente2) & ")</p>" &
              "<p>" & pregunta & "</p>" &
              GetSignature() & StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
    End Function
    ''' <summary>
    ''' ApplyProgramTexts runs first because the Footnote and Closing values read in the next
    ''' statement must already reflect codPrograma.
    ''' </summary>
    Private Function BuildUpdateMessage(ByVal codPrograma As Long, ByVal nombrePrograma As String, ByVal nombreCliente As String) As String
        ApplyProgramTexts(codPrograma)
        ' Overwrites the shared BccAddress field on every call, so the field always holds the text
        ' from the most recent message.
        BccAddress = StringTable.ReadString(83143) & nombrePrograma &
                     StringTable.ReadString(83317) & nombreCliente &
                     StringTable.ReadString(83334) & Footnote &
                     StringTable.ReadString(83353) & Closing
        ' Inserts the BccAddress text assigned just above into the body, so the statement order
        ' matters. The program name appears twice.
        Return StringTable.ReadString(83380) & nombrePrograma &
              StringTable.ReadString(83920) & nombreCliente &
              StringTable.ReadString(84230) & nombrePrograma &
              StringTable.ReadString(84452) & BccAddress &
              StringTable.ReadString(84656) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
    End Function
    ''' <summary>
    ''' Follows the same steps as BuildUpdateMessage: apply the program texts, store a composed text
    ''' in BccAddress, then embed it in the body.
    ''' </summary>
    Private Function BuildAcceptLinkMessage(ByVal codPrograma As Long, ByVal nombrePrograma As String, ByVal nombreCliente As String, ByVal descripcion As String, ByVal enlace As String, ByVal pregunta As String) As String
        ApplyProgramTexts(codPrograma)
        ' Appends descripcion, enlace and pregunta in place of Closing, so Closing is not part of
        ' this message.
        BccAddress = StringTable.ReadString(84781) & nombrePrograma &
                     StringTable.ReadString(83317) & nombreCliente &
                     StringTable.ReadString(83334) & Footnote &
                     StringTable.ReadString(84927) & descripcion &
                     StringTable.ReadString(84954) & enlace &
                     StringTable.ReadString(84971) & pregunta
        ' Shares the structure of the update body except for the opening fragment and the fragment
        ' after the third value.
        Return StringTable.ReadString(84992) & nombrePrograma &
              StringTable.ReadString(83920) & nombreCliente &
              StringTable.ReadString(85516) & nombrePrograma &
              StringTable.ReadString(84452) & BccAddress &
              StringTable.ReadString(84656) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
    End Function

End Class
