' Builds HTML email bodies by joining fixed fragments from StringTable with the instance's sender
' name, body text, signature, attachment, BCC and reply-to values. BuildMessageBody picks a title
' and content pair by output type, BuildInvoiceBody and BuildOrderBody give fixed layouts, and
' BuildLinkMessage wraps a question and answer with a closing chosen by signature. Each builder
' reads that shared instance state, so it must be set before any of them is called.
Imports Support

Partial Public Class EnviarCorreo


    ''' <summary>
    ''' tipoSalida is upper-cased and matched against table entries in order, and the first match
    ''' wins; an unmatched type keeps the defaults set just below, which equal the first case's
    ''' pair.
    ''' </summary>
    Private Function BuildMessageBody(ByVal tipoSalida As String) As String
        Dim contenido As String = StringTable.ReadString(21034)
        Dim titulo As String = StringTable.ReadString(21049)

        Dim codHTML As String

        Select Case UCase(tipoSalida)
            Case StringTable.ReadString(999)
                contenido = StringTable.ReadString(21034)
                titulo = StringTable.ReadString(21049)
            Case StringTable.ReadString(1029)
                contenido = StringTable.ReadString(21097)
                titulo = StringTable.ReadString(21120)
            Case StringTable.ReadString(1014)
                contenido = StringTable.ReadString(21165)
                titulo = StringTable.ReadString(21180)
            Case StringTable.ReadString(21086)
                contenido = StringTable.ReadString(21217)
                titulo = StringTable.ReadString(21228)
            Case StringTable.ReadString(1638)
                contenido = StringTable.ReadString(21261)
                titulo = StringTable.ReadString(21278)
        End Select

        codHTML = ""

        codHTML = StringTable.ReadString(21317) & titulo & StringTable.ReadString(22007)

        ' SalesText takes the place of the chosen content only when its length exceeds the
        ' configured threshold; with a threshold of 0, any non-empty sales text is used. SalesText
        ' must not be Nothing, because Length is read on it.
        If SalesText.Length > ConfigValues.GetFlag(1344) Then
            codHTML = codHTML & StringTable.ReadString(22693) & SalesText & StringTable.ReadString(22951)
        Else
            codHTML = codHTML & StringTable.ReadString(23008) & contenido & StringTable.ReadString(23662)
        End If

        codHTML = codHTML & StringTable.ReadString(23779)

        ' The auth fragment is added only when the type matches entry 1029 and RequiresAuth is
        ' also true.
        If UCase(tipoSalida) = StringTable.ReadString(1029) Then
            If RequiresAuth Then
                codHTML = codHTML & StringTable.ReadString(24417)
            End If
        End If

        ' The same _enableSsl flag also adds fragment 25733 in BuildInvoiceBody, so both bodies
        ' gain it together.
        If _enableSsl Then
            codHTML = codHTML & StringTable.ReadString(25413)
            codHTML = codHTML & StringTable.ReadString(25413)
            codHTML = codHTML & StringTable.ReadString(25733)
        End If

        ' This closing block matches the ones in BuildInvoiceBody and BuildOrderBody, so the
        ' three should be changed together.
        codHTML = codHTML & StringTable.ReadString(26281) & _senderName & StringTable.ReadString(11917) & BodyText &
            StringTable.ReadString(12295) & Signature & StringTable.ReadString(1608) & Attachment &
            StringTable.ReadString(12653) & BccAddress & StringTable.ReadString(13263) & BccAddress &
            StringTable.ReadString(13386) & ReplyTo & StringTable.ReadString(26911)

        Return codHTML
    End Function

    ''' <summary>
    ''' Needs no type argument; apart from the optional SSL fragment, its only variable parts are
    ''' the shared closing fields.
    ''' </summary>
    Private Function BuildInvoiceBody() As String
        Dim codHTML As String = ""

        codHTML = StringTable.ReadString(31671)

        If _enableSsl Then
            codHTML = codHTML & StringTable.ReadString(25733)
        End If

        codHTML = codHTML & StringTable.ReadString(26281) & _senderName & StringTable.ReadString(11917) & BodyText &
            StringTable.ReadString(12295) & Signature & StringTable.ReadString(1608) & Attachment &
            StringTable.ReadString(12653) & BccAddress & StringTable.ReadString(13263) & BccAddress &
            StringTable.ReadString(13386) & ReplyTo & StringTable.ReadString(26911)

        Return codHTML
    End Function

    ''' <summary>
    ''' The only builder that uses nomContacto and nomProveedor, with _senderName appearing twice;
    ''' it also ends with fragment 13766 rather than 26911.
    ''' </summary>
    Private Function BuildOrderBody() As String
        Return StringTable.ReadString(34513) & _senderName & StringTable.ReadString(35219) & nomContacto &
            StringTable.ReadString(36187) & nomProveedor & StringTable.ReadString(36194) & _senderName &
            StringTable.ReadString(11917) & BodyText & StringTable.ReadString(12295) & Signature &
            StringTable.ReadString(1608) & Attachment & StringTable.ReadString(12653) & BccAddress &
            StringTable.ReadString(13263) & BccAddress & StringTable.ReadString(13386) & ReplyTo &
            StringTable.ReadString(13766)
    End Function

    Private Function BuildLinkMessage(ByVal pregunta As String, ByVal respuesta As String, ByVal firma As String) As String
        ' pregunta and respuesta must not be Nothing, because Replace is called on them. Both are
        ' ByVal, so the caller's strings stay unchanged.
        pregunta = pregunta.Replace(StringTable.ReadString(8017), StringTable.ReadString(8022))
        respuesta = respuesta.Replace(StringTable.ReadString(8017), StringTable.ReadString(8022))
        ' This second replacement is applied only to respuesta, which is then inserted twice in
        ' the result.
        respuesta = respuesta.Replace(StringTable.ReadString(37626), StringTable.ReadString(37629))

        Dim complemento As String = StringTable.ReadString(37642) & _senderName & StringTable.ReadString(11917) & BodyText &
            StringTable.ReadString(12295) & Signature & StringTable.ReadString(1608) & Attachment &
            StringTable.ReadString(12653) & BccAddress & StringTable.ReadString(13263) & BccAddress &
            StringTable.ReadString(13386) & ReplyTo & StringTable.ReadString(37952)

        ' A matching firma replaces the default closing entirely, so the sender, body and address
        ' fields drop out, and an empty firma leaves no closing at all; any other value keeps the
        ' default.
        If firma = StringTable.ReadString(37995) Then
            complemento = StringTable.ReadString(38030)
        ElseIf firma = StringTable.ReadString(2507) Then
            complemento = StringTable.ReadString(39296)
        ElseIf firma = StringTable.ReadString(2572) Then
            complemento = StringTable.ReadString(40562)
        ElseIf firma = "" Then
            complemento = ""
        End If

        Return StringTable.ReadString(41824) & pregunta & StringTable.ReadString(44026) & respuesta &
            StringTable.ReadString(45796) & respuesta & StringTable.ReadString(45801) & complemento &
            StringTable.ReadString(46179)
    End Function
End Class
