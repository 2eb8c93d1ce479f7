Namespace My.Resources

    ''' <summary>The project's strings, read from Resources.resx.</summary>
    Friend Module Resources
        Private ReadOnly gestor As New Global.System.Resources.ResourceManager("EnvioEmail.Resources", GetType(Resources).Assembly)

        ''' <summary>The principal database.</summary>
        Friend ReadOnly Property Empresa As String
            Get
                Return gestor.GetString("Empresa")
            End Get
        End Property

        Friend ReadOnly Property BaseOficinal As String
            Get
                Return gestor.GetString("BaseOficinal")
            End Get
        End Property

        Friend ReadOnly Property BaseSolnora As String
            Get
                Return gestor.GetString("BaseSolnora")
            End Get
        End Property

        Friend ReadOnly Property EjercicioActivo As String
            Get
                Return gestor.GetString("EjercicioActivo")
            End Get
        End Property

        Friend ReadOnly Property UsuarioActivo As String
            Get
                Return gestor.GetString("UsuarioActivo")
            End Get
        End Property
    End Module

End Namespace
