' Builds the form's link category tree on load: FillCategoriesDataSet reads every category row
' into one table, then LoadTreeNodes walks that table recursively, placing each row under the node
' of its parent code. The table must be filled before the tree is loaded, which the load handler
' does in that order. The client e-mail is loaded only when the client code exceeds a configured
' value.
Option Strict Off
Option Explicit On

Imports ConexionBD
Imports System.Data.OleDb
Imports Avisos
Imports ServicioCorreos
Imports PermisosEmpleado
Imports System.Data.SqlClient
Imports Comprobaciones
Imports Utilidades

Partial Public Class frmEnvioEnlaces
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        'variable definida para enviar el correo
        _enviarCorreo = New EnviarCorreo(_conexionBd, _utilidades)
        lblIdPadre.Tag = Support.ConfigValues.GetFlag(7240)
        FillAnswerGrid()
        ' Must run before LoadTreeNodes, which builds its view from the table this fills.
        FillCategoriesDataSet()
        'ponemos la primera categoria como defecto
        LoadTreeNodes(Support.ConfigValues.GetFlag(7244), Nothing)
        If _codCliente > Support.ConfigValues.GetFlag(7248) Then
            LoadClientEmail()
        End If
    End Sub

    ''' <summary>
    ''' Recursion stops at a code that no row names as its parent, so the parent links must not form
    ''' a cycle.
    ''' </summary>
    Private Sub LoadTreeNodes(idPadre As Integer, vNodoPadre As TreeNode)
        Dim dvtablaCategorias As DataView = New DataView(_dataSet.Tables(Support.StringTable.ReadString(149099)))

        ' Keeps only the rows whose parent column matches idPadre.
        dvtablaCategorias.RowFilter = _dataSet.Tables(Support.StringTable.ReadString(149099)).Columns(Support.StringTable.ReadString(149120)).ColumnName & Support.StringTable.ReadString(149153) & idPadre.ToString
        For Each fila As DataRowView In dvtablaCategorias
            Dim nodo As TreeNode = New TreeNode

            nodo.Text = fila(Support.StringTable.ReadString(149160)).ToString.Trim

            ' Integer.Parse throws if the column holds a null or a non-integer value, which aborts
            ' the whole load.
            Dim vCodigo As Integer = Integer.Parse(fila(Support.StringTable.ReadString(149183)).ToString)

            Dim vCodPadre As Integer = Integer.Parse(fila(Support.StringTable.ReadString(149120)).ToString)

            nodo.Tag = New Categoria(vCodigo, vCodPadre, fila(Support.StringTable.ReadString(149160)).ToString.Trim, Integer.Parse(fila(Support.StringTable.ReadString(146938)).ToString()), Integer.Parse(fila(Support.StringTable.ReadString(149206)).ToString()))
            ' No parent node marks the top level, and those nodes go straight into the tree view.
            If vNodoPadre Is Nothing Then
                'esta seria la primera categoria del arbol
                trvEnlaces.Nodes.Add(nodo)
            Else
                vNodoPadre.Nodes.Add(nodo)
            End If
            'avanzamos al siguiente nivel
            LoadTreeNodes(Integer.Parse(fila(Support.StringTable.ReadString(149183)).ToString), nodo)
        Next
    End Sub

    Private Sub FillCategoriesDataSet()
        Dim sql As String = Support.StringTable.ReadString(149229)
        Dim adaptador As OleDbDataAdapter = New OleDbDataAdapter(sql, _conexionBd.conexion)
        _dataSet = New DataSet(Support.StringTable.ReadString(149817))
        _dataSet.Reset()
        ' Fills the table under the same name that LoadTreeNodes reads.
        adaptador.Fill(_dataSet, Support.StringTable.ReadString(149099))
    End Sub

End Class
