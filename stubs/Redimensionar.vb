' Stand-in for the Redimensionar library of the host program: window sizing and one fixed
' colour palette.
Imports System.Data.Common

Namespace Redimensionar

    Public Class Redimensionar
        ''' <summary>Keeps the form within the working area it is given.</summary>
        Public Sub CambiarTamaño(form As Form, ancho As Integer, alto As Integer, anchoPantalla As Integer, altoPantalla As Integer)
            form.Size = New Size(Math.Min(ancho, anchoPantalla), Math.Min(alto, altoPantalla))
        End Sub
    End Class

    Public Class Colorear

        Public Sub New(conexion As DbConnection, disco As String, proc As String)
        End Sub

        ''' <summary>Paints the form in the bar colour and every button in the button colour.</summary>
        Public Sub ColorearFormulario(form As Form)
            form.BackColor = ObtenerColor_Barras()
            ColorearBotones(form)
        End Sub

        Private Sub ColorearBotones(padre As Control)
            For Each hijo As Control In padre.Controls
                If TypeOf hijo Is Button Then hijo.BackColor = ObtenercolorFondoBoton()
                ColorearBotones(hijo)
            Next
        End Sub

        Public Function ObtenerColor_Barras() As Color
            Return Color.FromArgb(204, 204, 255)
        End Function

        Public Function ObtenerColor_Foco() As Color
            Return Color.LightYellow
        End Function

        Public Function ObtenercolorFondoBoton() As Color
            Return Color.WhiteSmoke
        End Function
    End Class

End Namespace
