' The shortest host program: it opens the options window, which opens its own connection.
Module Programa
    Sub Main()
        System.Windows.Forms.Application.Run(New EnvioEmail.frmOpciones())
    End Sub
End Module
