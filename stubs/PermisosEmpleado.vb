' Stand-in for the PermisosEmpleado library of the host program: the employee who works.
Namespace PermisosEmpleado

    Public Class PermisosEmpleado
        Public codigo As String

        Public Sub New(codigo As String, clave As String)
            Me.codigo = codigo
        End Sub
    End Class

End Namespace
