Namespace Global.Support

    ''' <summary>
    ''' The send-state classes: each is built from the previous state, carries its Message and
    ''' sends it on the send thread.
    ''' </summary>
    Friend Class ConnectState
        Friend Message As MailSender

        Friend Sub New(anterior As ConnectState)
            If anterior IsNot Nothing Then Message = anterior.Message
        End Sub

        Friend Sub SendSale()
            Message.EnviarCorreo()
        End Sub
    End Class

    Friend Class SendState
        Friend Message As MailSender

        Friend Sub New(anterior As SendState)
            If anterior IsNot Nothing Then Message = anterior.Message
        End Sub

        Friend Sub SendTicket()
            Message.EnviarCorreo()
        End Sub
    End Class

    Friend Class ReceiveState
        Friend Message As MailSender

        Friend Sub New(anterior As ReceiveState)
            If anterior IsNot Nothing Then Message = anterior.Message
        End Sub

        Friend Sub SendRegistration()
            Message.EnviarCorreo()
        End Sub
    End Class

End Namespace
