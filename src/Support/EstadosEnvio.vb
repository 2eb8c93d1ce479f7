Namespace Global.Support

    ''' <summary>
    ''' The send states: each is built from the previous state, carries its Message and sends it
    ''' on the send thread.
    ''' </summary>
    Friend MustInherit Class EstadoEnvio
        Friend Message As MailSender

        Protected Sub New(anterior As EstadoEnvio)
            If anterior IsNot Nothing Then Message = anterior.Message
        End Sub
    End Class

    Friend Class ConnectState
        Inherits EstadoEnvio

        Friend Sub New(anterior As ConnectState)
            MyBase.New(anterior)
        End Sub

        Friend Sub SendSale()
            Message.EnviarCorreo()
        End Sub
    End Class

    Friend Class SendState
        Inherits EstadoEnvio

        Friend Sub New(anterior As SendState)
            MyBase.New(anterior)
        End Sub

        Friend Sub SendTicket()
            Message.EnviarCorreo()
        End Sub
    End Class

    Friend Class ReceiveState
        Inherits EstadoEnvio

        Friend Sub New(anterior As ReceiveState)
            MyBase.New(anterior)
        End Sub

        Friend Sub SendRegistration()
            Message.EnviarCorreo()
        End Sub
    End Class

End Namespace
