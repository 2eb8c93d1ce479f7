' Stand-in for the Avisos library of the host program: the window telling that the licence has
' expired.
Namespace Avisos

    Public Class frmModCaducado
        Inherits Form

        Public Sub New()
            Text = "Licencia caducada"
            Controls.Add(New Label With {.Text = "La licencia ha caducado.", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        End Sub
    End Class

End Namespace
