' Stand-in for the ServicioCorreos program (the mail service): plain windows in its place.
Namespace ServicioCorreos

    ''' <summary>The mail service's main window: one, reused while it is open.</summary>
    Public Class frmPrincipal
        Inherits Form
        Private Shared ventana As frmPrincipal

        Public Shared Function Instance(bd As ConexionBD.ConexionBD, ut As Utilidades.Utilidades1) As frmPrincipal
            If ventana Is Nothing OrElse ventana.IsDisposed Then ventana = New frmPrincipal With {.Text = "Servicio de correos"}
            Return ventana
        End Function
    End Class

    ''' <summary>The mail service's options window: one, reused while it is open.</summary>
    Public Class frmServiciosEmail
        Inherits Form
        Private Shared ventana As frmServiciosEmail

        Public Shared Function Instance(bd As ConexionBD.ConexionBD, ut As Utilidades.Utilidades1) As frmServiciosEmail
            If ventana Is Nothing OrElse ventana.IsDisposed Then ventana = New frmServiciosEmail With {.Text = "Opciones del servicio de correos"}
            Return ventana
        End Function
    End Class

    ''' <summary>The sending statistics of a date range.</summary>
    Public Class FrmEstadisticas
        Inherits Form

        Public Sub New(bd As ConexionBD.ConexionBD, ut As Utilidades.Utilidades1, desde As Date, hasta As Date)
            Text = "Estadísticas de envíos " & desde.ToShortDateString() & " - " & hasta.ToShortDateString()
        End Sub
    End Class

End Namespace
