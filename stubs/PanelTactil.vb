' Stand-in for the PanelTactil library of the host program: a touch button with an image and a
' label.
Namespace PanelTactil

    Public Class ObjetoPanel
        Inherits UserControl

        Private ReadOnly imagen As New PictureBox With {.Dock = DockStyle.Fill}
        Private ReadOnly etiqueta As New Label With {.Dock = DockStyle.Bottom}
        Public Valor As Long

        Public Sub New()
            Controls.Add(imagen)
            Controls.Add(etiqueta)
        End Sub

        Public WriteOnly Property MostrarImagen As Boolean
            Set(value As Boolean)
                imagen.Visible = value
            End Set
        End Property

        Public WriteOnly Property VisibleLabel As Boolean
            Set(value As Boolean)
                etiqueta.Visible = value
            End Set
        End Property

        Public WriteOnly Property AlineacionTextoLabel As ContentAlignment
            Set(value As ContentAlignment)
                etiqueta.TextAlign = value
            End Set
        End Property

        Public WriteOnly Property ColorLetraLabel As Color
            Set(value As Color)
                etiqueta.ForeColor = value
            End Set
        End Property

        Public WriteOnly Property ModoTamañoImagenPictureBox As PictureBoxSizeMode
            Set(value As PictureBoxSizeMode)
                imagen.SizeMode = value
            End Set
        End Property

        Public WriteOnly Property FuenteTextoBoton As Font
            Set(value As Font)
                etiqueta.Font = value
            End Set
        End Property

        Public Property TextoBoton As String
            Get
                Return etiqueta.Text
            End Get
            Set(value As String)
                etiqueta.Text = value
            End Set
        End Property
    End Class

    Public Class uConstantes
        Public Enum MENUPRINCIPALNOT
            ARTART_No = 0
        End Enum
    End Class

End Namespace
