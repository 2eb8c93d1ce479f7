' Builds email bodies from numbered StringTable entries, with client, program and web names placed
' between them, and checks an email address before sending. Both message builders end with
' GetSignature and the same three closing texts. BuildRegistrationFileMessage uses
' LookupDisplayName to turn a program name into a display text. IsValidEmail reports a rejected
' address with a message box, so it interrupts the user.
Imports Support

Partial Public Class EnviarCorreo

    Private Function BuildUserManualMessage(ByVal codPrograma As Long, ByVal nombrePrograma As String, ByVal nombreCliente As String) As String
        ' ApplyProgramTexts runs first, so Greeting is read only after the program code has been
        ' applied.
        ApplyProgramTexts(codPrograma)

        Return StringTable.GetText(120629) & nombrePrograma & StringTable.GetText(121189) & nombreCliente & StringTable.GetText(121505) & nombrePrograma & StringTable.GetText(121707) & Greeting & StringTable.GetText(84656) & GetSignature() & StringTable.GetText(7752) & StringTable.GetText(7779) & StringTable.GetText(7794)
    End Function

    ''' <summary>
    ''' Returned as Object; the &amp; operator in both builders turns it into text.
    ''' </summary>
    Private Function GetSignature() As Object
        Return StringTable.GetText(122241)
    End Function

    ''' <summary>
    ''' The argument must not be Nothing, since its Length is read before any other check.
    ''' </summary>
    Private Function IsValidEmail(ByVal salidaEmail As String) As Boolean
        Dim valido As Boolean = False
        If salidaEmail.Length > 5 Then
            If salidaEmail.Contains("@") Then
                Dim parteLocal As String = Split(salidaEmail, "@")(0)
                Dim parteDominio As String = Split(salidaEmail, "@")(1)
                If parteLocal.Length > 0 And parteDominio.Length > 0 Then
                    If parteDominio.Contains(".") Then
                        If Split(parteDominio, ".")(0).Length > 0 And Split(parteDominio, ".")(1).Length > 0 Then valido = True
                    End If
                End If
            End If
        End If

        ' The user sees the warning here, while the caller only receives False.
        If valido = False Then
            MsgBox(StringTable.GetText(125957), MsgBoxStyle.Exclamation, StringTable.GetText(126056))
        End If

        Return valido
    End Function

    Private Function BuildRegistrationFileMessage(ByVal nomCliente As String, ByVal nomPrograma As String, ByVal webEmpresa As String) As String
        ' This body ends with the same signature and closing texts as the user manual message.
        Return StringTable.GetText(126087) & nomCliente & StringTable.GetText(126957) & nomPrograma & StringTable.GetText(127199) & nomPrograma & StringTable.GetText(127365) & LookupDisplayName(nomPrograma) & StringTable.GetText(128267) & webEmpresa & StringTable.GetText(93150) & GetSignature() & StringTable.GetText(7752) & StringTable.GetText(7779) & StringTable.GetText(7794)
    End Function

    ''' <summary>
    ''' The text is upper-cased before it is compared with each table entry. A name that matches
    ''' none of them yields an empty string, and that empty text then appears in the registration
    ''' message.
    ''' </summary>
    Private Function LookupDisplayName(ByVal texto As String) As String
        Dim valRet As String = ""

        Select Case UCase(texto)
            Case StringTable.GetText(129291) : valRet = StringTable.GetText(129615)
            Case StringTable.GetText(129312) : valRet = StringTable.GetText(129686)
            Case StringTable.GetText(129329) : valRet = StringTable.GetText(129753)
            Case StringTable.GetText(129336) : valRet = StringTable.GetText(129810)
            Case StringTable.GetText(129353) : valRet = StringTable.GetText(129877)
            Case StringTable.GetText(129374) : valRet = StringTable.GetText(129948)
            Case StringTable.GetText(129399) : valRet = StringTable.GetText(130017)
            Case StringTable.GetText(129432) : valRet = StringTable.GetText(130074)
            Case StringTable.GetText(129451) : valRet = StringTable.GetText(130117)
            Case StringTable.GetText(129472) : valRet = StringTable.GetText(130192)
            Case StringTable.GetText(129491) : valRet = StringTable.GetText(130261)
            Case StringTable.GetText(129514) : valRet = StringTable.GetText(130326)
            Case StringTable.GetText(129525) : valRet = StringTable.GetText(130381)
            Case StringTable.GetText(129542) : valRet = StringTable.GetText(130442)
            Case StringTable.GetText(129571) : valRet = StringTable.GetText(130493)
            Case StringTable.GetText(129590) : valRet = StringTable.GetText(130534)
        End Select

        Return valRet
    End Function
End Class
