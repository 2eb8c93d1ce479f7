' Stand-in for the Utilidades library of the host program: its utilities object, its licence
' check, its hidden-string accessor and its date-range dialog.
Imports System.Data.Common

Namespace Utilidades

    Public Class Utilidades1
        Public disco_num As String = ""
        Public proc As String = ""

        Public Sub New(conexion As DbConnection, empresa As String, ejercicio As String, usuario As String, ruta As String)
        End Sub

        ''' <summary>
        ''' Licence check. This stand-in always answers 3, the expired type: nothing changes that.
        ''' </summary>
        Public Function ObtenerTipoLic() As Integer
            Return 3
        End Function
    End Class

    Public Module Textos
        ''' <summary>Where frmConfigEmail hides its strings: it decodes nothing and answers "".</summary>
        Public Function MetaObjetos(codigos As String) As String
            Return ""
        End Function
    End Module

    ''' <summary>Asks a date range: fechaDesde and fechaHasta, then OK or Cancel.</summary>
    Public Class FrmFechas
        Inherits Form

        Private ReadOnly desde As New DateTimePicker With {.Location = New Point(10, 10)}
        Private ReadOnly hasta As New DateTimePicker With {.Location = New Point(10, 40)}

        Public Sub New(bd As ConexionBD.ConexionBD, ut As Utilidades1)
            Text = "Fechas"
            Dim aceptar As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Location = New Point(10, 75)}
            Dim cancelar As New Button With {.Text = "Cancelar", .DialogResult = DialogResult.Cancel, .Location = New Point(100, 75)}
            Controls.AddRange(New Control() {desde, hasta, aceptar, cancelar})
            AcceptButton = aceptar
            CancelButton = cancelar
        End Sub

        Public ReadOnly Property fechaDesde As Date
            Get
                Return desde.Value.Date
            End Get
        End Property

        Public ReadOnly Property fechaHasta As Date
            Get
                Return hasta.Value.Date
            End Get
        End Property
    End Class

End Namespace
