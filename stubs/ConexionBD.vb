' Stand-in for the ConexionBD library (the host's database access). It does the real work on
' MariaDB through MySqlConnector.
Imports System.Data.Common
Imports MySqlConnector

Namespace ConexionBD

    Public Class ConexionBD
        ''' <summary>The open connection. Never an OleDbConnection: Mono has no OLE DB.</summary>
        Public conexion As DbConnection
        ''' <summary>Client and shop filters: 0 unless a caller sets them.</summary>
        Public idCliente As Long
        Public tienda As Long
        Private cadena As String

        ''' <summary>
        ''' Opens the database that ENVIOEMAIL_BD names (a MySqlConnector connection string), by
        ''' default the database empresa on 127.0.0.1.
        ''' </summary>
        Public Shared Function AbrirConexion() As ConexionBD
            Dim texto As String = Environment.GetEnvironmentVariable("ENVIOEMAIL_BD")
            If String.IsNullOrEmpty(texto) Then texto = "Server=127.0.0.1;Port=3306;Database=empresa;User ID=root;SslMode=None"
            Return Abrir(texto)
        End Function

        ''' <summary>A new connection to another database on the same server, with the same filters.</summary>
        Public Function OtraBase(baseDatos As String) As ConexionBD
            Dim datos As New MySqlConnectionStringBuilder(cadena) With {.Database = baseDatos}
            Dim otra As ConexionBD = Abrir(datos.ConnectionString)
            otra.idCliente = idCliente
            otra.tienda = tienda
            Return otra
        End Function

        Private Shared Function Abrir(texto As String) As ConexionBD
            Dim bd As New ConexionBD With {.cadena = texto, .conexion = New MySqlConnection(texto)}
            bd.conexion.Open()
            Return bd
        End Function

        ''' <summary>The rows of a query; a query that fails prints why and gives no rows.</summary>
        Public Function ConsultaBD_DataTableReader(sql As String) As DataTableReader
            Dim tabla As New DataTable
            Try
                Using orden As DbCommand = conexion.CreateCommand()
                    orden.CommandText = sql
                    Using lector As DbDataReader = orden.ExecuteReader()
                        tabla.Load(lector)
                    End Using
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("ConsultaBD: " & ex.Message)
            End Try
            Return tabla.CreateDataReader()
        End Function

        ''' <summary>Runs a statement: the rows it touched, or -1 when it fails (printing why).</summary>
        Public Function GrabacionBD(sql As String) As Integer
            Try
                Using orden As DbCommand = conexion.CreateCommand()
                    orden.CommandText = sql
                    Return orden.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                Console.Error.WriteLine("GrabacionBD: " & ex.Message)
                Return -1
            End Try
        End Function

        ''' <summary>Runs the statement that the caller hands in valores.</summary>
        Public Function Insert_BD_Local(tabla As String, valores As String, campos As String) As Integer
            Return GrabacionBD(valores)
        End Function

        Public Function Update_BD_Local(tabla As String, valores As String, condicion As String) As Integer
            Return GrabacionBD("UPDATE " & tabla & " SET " & valores & " WHERE " & condicion)
        End Function

        Public Function Delete_BD_Local(tabla As String, condicion As String) As Integer
            Return GrabacionBD("DELETE FROM " & tabla & " WHERE " & condicion)
        End Function
    End Class

End Namespace
