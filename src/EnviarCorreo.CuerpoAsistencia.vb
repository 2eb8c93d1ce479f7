Imports Support

Partial Public Class EnviarCorreo

        Private Function BuildAssistanceMessage(ByVal pregunta As String, respuesta As String, firma As String) As String
            Dim texto As String = ""

            ' Calling Replace on Nothing throws, so the question and the answer must be set.
            ' The parameters are ByVal, so the caller's strings stay unchanged.
            pregunta = pregunta.Replace(StringTable.ReadString(8017), StringTable.ReadString(8022))
            respuesta = respuesta.Replace(StringTable.ReadString(8017), StringTable.ReadString(8022))
            ' This second replacement applies only to the answer.
            respuesta = respuesta.Replace(StringTable.ReadString(37626), StringTable.ReadString(37629))

            ' Each slot index from ConfigValues must fall inside the size read from flag 1716, or
            ' the assignment throws.
            Dim arrayCorreo() As String = StringArrayFactory.Create(ConfigValues.GetFlag(1716))
            arrayCorreo(ConfigValues.GetFlag(1720)) = StringTable.ReadString(37642)
            arrayCorreo(ConfigValues.GetFlag(1724)) = _senderName
            arrayCorreo(ConfigValues.GetFlag(1728)) = StringTable.ReadString(11917)
            arrayCorreo(ConfigValues.GetFlag(1732)) = BodyText
            arrayCorreo(ConfigValues.GetFlag(1736)) = StringTable.ReadString(12295)
            arrayCorreo(ConfigValues.GetFlag(1740)) = Signature
            arrayCorreo(ConfigValues.GetFlag(1744)) = StringTable.ReadString(1608)
            arrayCorreo(ConfigValues.GetFlag(1748)) = Attachment
            arrayCorreo(ConfigValues.GetFlag(1752)) = StringTable.ReadString(12653)
            arrayCorreo(ConfigValues.GetFlag(1756)) = BccAddress
            arrayCorreo(ConfigValues.GetFlag(1760)) = StringTable.ReadString(13263)
            arrayCorreo(ConfigValues.GetFlag(1764)) = BccAddress
            arrayCorreo(ConfigValues.GetFlag(1768)) = StringTable.ReadString(13386)
            arrayCorreo(ConfigValues.GetFlag(1772)) = ReplyTo
            arrayCorreo(ConfigValues.GetFlag(1776)) = StringTable.ReadString(37952)
            ' String.Concat treats Nothing elements as empty, so an unset field adds nothing.
            Dim cabeceraDinamica As String = String.Concat(arrayCorreo)

            ' A header built from the fields above survives only when firma matches none
            ' of the cases below. Each known value, including "", replaces it with fixed text.
            If firma = StringTable.ReadString(37995) Then
                cabeceraDinamica = StringTable.ReadString(38030)
            ElseIf firma = StringTable.ReadString(2507) Then
                cabeceraDinamica = StringTable.ReadString(39296)
            ElseIf firma = StringTable.ReadString(2572) Then
                cabeceraDinamica = StringTable.ReadString(40562)
            ElseIf firma = "" Then
                cabeceraDinamica = ""
            End If

            texto = StringTable.ReadString(50579)
            texto += StringTable.ReadString(51141)

            Dim arrayMensaje() As String = StringArrayFactory.Create(ConfigValues.GetFlag(1812))
            arrayMensaje(ConfigValues.GetFlag(1816)) = texto
            arrayMensaje(ConfigValues.GetFlag(1820)) = StringTable.ReadString(53117)
            arrayMensaje(ConfigValues.GetFlag(1824)) = pregunta
            arrayMensaje(ConfigValues.GetFlag(1828)) = StringTable.ReadString(56151)
            arrayMensaje(ConfigValues.GetFlag(1832)) = respuesta
            arrayMensaje(ConfigValues.GetFlag(1836)) = StringTable.ReadString(57313)
            ' The closing text picked from firma goes after the answer.
            arrayMensaje(ConfigValues.GetFlag(1840)) = cabeceraDinamica
            arrayMensaje(ConfigValues.GetFlag(1844)) = StringTable.ReadString(57681)

            texto = String.Concat(arrayMensaje)

            Return texto
        End Function

    End Class
