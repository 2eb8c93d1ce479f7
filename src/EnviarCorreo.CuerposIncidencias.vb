Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Utilidades
Imports Avisos
Imports Support
Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Each placeholder string is spliced into the markup as given, and cuerpo must not be Nothing
    ''' because Replace is called on it.
    ''' </summary>
    Private Function BuildHtmlMessage(ByVal cuerpo As String, ByVal email As String, ByVal dir_correo As String, ByVal cliente As String, ByVal tipo_correo As String) As String
        Dim cad As String = ""
        cuerpo = cuerpo.Replace(StringTable.ReadString(8017), StringTable.ReadString(62219))
        Dim saludo As String = _senderName
        ' The first match wins, and the test is case-insensitive only because tipo_correo is
        ' upper-cased. If neither matches, saludo stays as _senderName.
        If UCase(tipo_correo).Contains(StringTable.ReadString(69847)) Then saludo = StringTable.ReadString(2603) Else If UCase(tipo_correo).Contains(StringTable.ReadString(69858)) Then saludo = StringTable.ReadString(69865)
        ' Both saludo and email appear twice in the result, so each value must suit every position
        ' it fills.
        cad = StringTable.ReadString(69880) & dir_correo &
              StringTable.ReadString(70746) & saludo &
              StringTable.ReadString(70976) & email &
              StringTable.ReadString(71124) & cliente &
              StringTable.ReadString(71860) & email &
              StringTable.ReadString(72184) & tipo_correo &
              StringTable.ReadString(72498) & cuerpo &
              StringTable.ReadString(72852) & saludo &
              StringTable.ReadString(74072)
        Return cad
    End Function
    ''' <summary>
    ''' Call with True before False, because _waitForm is Nothing until the first True. Each True
    ''' replaces _waitForm, so False closes only the latest form.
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
    ''' Shares its tail fragments with BuildSimpleMessage, so editing a shared StringTable entry
    ''' changes both messages.
    ''' </summary>
    Private Function BuildTextMessage(ByVal cuerpo As String, ByVal email As String, ByVal femi As String, ByVal cliente As String, ByVal tipo_correo As String) As String
        Dim cad As String = ""
        cuerpo = cuerpo.Replace(StringTable.ReadString(8017), StringTable.ReadString(62219))
        cad = StringTable.ReadString(77935) & femi &
              StringTable.ReadString(78791) & email &
              StringTable.ReadString(78949) & _senderName &
              StringTable.ReadString(79103) & cliente &
              StringTable.ReadString(79735) & email &
              StringTable.ReadString(80101) & tipo_correo &
              StringTable.ReadString(80457) & cuerpo &
              StringTable.ReadString(72852) & _senderName &
              StringTable.ReadString(80853) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
        Return cad
    End Function
    Private Function BuildSimpleMessage(ByVal cuerpo As String, ByVal email As String, ByVal femi As String, ByVal cliente As String, ByVal tipo_correo As String) As String
        Dim cad As String = ""
        cuerpo = cuerpo.Replace(StringTable.ReadString(8017), StringTable.ReadString(62219))
        cad = StringTable.ReadString(80922) & femi &
              StringTable.ReadString(78791) & email &
              StringTable.ReadString(81772) & _senderName &
              StringTable.ReadString(79103) & cliente &
              StringTable.ReadString(79735) & email &
              StringTable.ReadString(80101) & tipo_correo &
              StringTable.ReadString(80457) & cuerpo &
              StringTable.ReadString(81891) & _senderName &
              StringTable.ReadString(80853) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
        Return cad
    End Function
    ''' <summary>
    ''' Body of the incident or query notice: its number, date and time, employee, client and
    ''' addresses, then the text, ending like the other builders with the signature.
    ''' </summary>
    Private Function CuerpoMensajeIncidencia(ByVal pregunta As String, ByVal fechaIncidencia As Date, ByVal horaIncidencia As Date, ByVal empleadoIncidencia As String, ByVal idIncidencia As String, ByVal esIncidencia As Boolean, ByVal nomCliente As String, ByVal emailCliente1 As String, ByVal emailCliente2 As String) As String
        Dim cad As String = ""
        cad = "<h3>" & If(esIncidencia, "Incidencia ", "Consulta ") & idIncidencia & "</h3>" &
              "<p>Fecha: " & fechaIncidencia.ToShortDateString & " " & horaIncidencia.ToShortTimeString & "<br>" &
              "Empleado: " & empleadoIncidencia & "<br>" &
              "Cliente: " & nomCliente & " (" & emailCliente1 & If(emailCliente2 = "", "", ", " & emailCliente2) & ")</p>" &
              "<p>" & pregunta & "</p>" &
              GetSignature() & StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
        Return cad
    End Function
    Private Function BuildRequestPayload(ByVal id As Long, ByVal codigo As String, ByVal nombre As String) As String
        ' Must run before BccAddress is built, because that step reads Footnote and Closing.
        ApplyStateValues(id)
        ' Overwrites the shared BccAddress field on every call, so the field always holds the text
        ' from the most recent payload.
        BccAddress = StringTable.ReadString(83143) & codigo &
                     StringTable.ReadString(83317) & nombre &
                     StringTable.ReadString(83334) & Footnote &
                     StringTable.ReadString(83353) & Closing
        Dim cad As String = ""
        cad = StringTable.ReadString(83380) & codigo &
              StringTable.ReadString(83920) & nombre &
              StringTable.ReadString(84230) & codigo &
              StringTable.ReadString(84452) & BccAddress &
              StringTable.ReadString(84656) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
        Return cad
    End Function
    Private Function BuildDetailedPayload(ByVal id As Long, ByVal codigo As String, ByVal nombre As String, ByVal detalle1 As String, ByVal detalle2 As String, ByVal cuerpo As String) As String
        ' Must run before BccAddress is built, because that step reads Footnote.
        ApplyStateValues(id)
        BccAddress = StringTable.ReadString(84781) & codigo &
                     StringTable.ReadString(83317) & nombre &
                     StringTable.ReadString(83334) & Footnote &
                     StringTable.ReadString(84927) & detalle1 &
                     StringTable.ReadString(84954) & detalle2 &
                     StringTable.ReadString(84971) & cuerpo
        Dim cad As String = ""
        cad = StringTable.ReadString(84992) & codigo &
              StringTable.ReadString(83920) & nombre &
              StringTable.ReadString(85516) & codigo &
              StringTable.ReadString(84452) & BccAddress &
              StringTable.ReadString(84656) & GetSignature() &
              StringTable.ReadString(7752) & StringTable.ReadString(7779) & StringTable.ReadString(7794)
        Return cad
    End Function

End Class
