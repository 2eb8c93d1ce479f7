' Deletes the selected category from the Categoria table after a yes/no prompt, then refills the
' category data and rebuilds the tree from the top with LoadTreeNodes(-1, Nothing). Categoria
' holds one category's five values. Option Strict Off lets the Tag objects be compared as numbers.
Option Strict Off
Partial Public Class frmEnvioEnlaces
    Inherits System.Windows.Forms.Form

    Private Sub OnDeleteNodeClick(sender As Object, e As EventArgs) Handles btnBorrarNodo.Click
        ' When the Tag is 35 or more, the click does nothing and shows no message.
        If txtRespuesta.Tag < 35 Then
            'Controlamos que el Padre no sea nulo (-1)
            If lblIdPadre.Tag > -1 Then
                Dim SiNo As MsgBoxResult
                SiNo = MsgBox("Va a borrar el Nodo" & vbCrLf & "¿Esta seguro de querer borrarlo?", MsgBoxStyle.Information + vbYesNo, gstNmProducto)
                If SiNo = vbYes Then
                    ' The id comes from lblIdPadre.Tag, and CInt rounds any fractional value.
                    _conexionBd.GrabacionBD("DELETE FROM Categoria WHERE idCategoria =" & CInt(lblIdPadre.Tag))
                    ' The data is refilled before the tree is cleared and rebuilt.
                    FillCategoriesDataSet()
                    'Borramos Arbol
                    trvEnlaces.Nodes.Clear()
                    'Cargamos ese Arbol de nuevo
                    LoadTreeNodes(-1, Nothing)
                End If
            Else
                MsgBox("No es posible el borrar el Nodo Raíz del Arbol", MsgBoxStyle.Information, gstNmProducto)
            End If

            ' Shown on every click that passes the first check, even after "No" or the root
            ' warning.
            MsgBox("Cada vez que hagas algún cambio debes refrescar las Pagina de Anunciantes, en la pestaña de anunciantes o usar la tecla F5 refrescar.", MsgBoxStyle.Information, gstNmProducto)


        End If
    End Sub

    Public Class Categoria

        Public Sub New(_IdCategoria As Integer, _IdCategoriaPadre As Integer, _Descripcion As String, _Posicion As Integer, _idRespuesta As Integer)
            IdCategoria = _IdCategoria
            IdCategoriaPadre = _IdCategoriaPadre
            Descripcion = _Descripcion
            Posicion = _Posicion
            idRespuesta = _idRespuesta
        End Sub

        Public Property IdCategoria As Integer
        Public Property IdCategoriaPadre As Integer
        Public Property Descripcion As String
        Public Property Posicion As Integer
        Public Property idRespuesta As Integer

    End Class

    ''' <summary>The link that a tree node carries (CreateTreeNode).</summary>
    Public Class Enlaces
    End Class

End Class
