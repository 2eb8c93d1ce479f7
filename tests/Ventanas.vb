Imports System.Reflection

''' <summary>
''' Watches the windows that a test's call opens. A Windows Forms timer ticks inside the modal
''' loops, records each new window by its type name and closes the newest one, or hands it to the
''' action given for its type. Disposing closes what is still open.
''' </summary>
Friend NotInheritable Class Ventanas
    Implements IDisposable

    Public ReadOnly Abiertas As New List(Of String)
    Private ReadOnly acciones As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly previas As List(Of Form)
    Private ReadOnly propias As New List(Of Form)
    Private ReadOnly vistas As New HashSet(Of Form)
    Private ReadOnly reloj As New Timer With {.Interval = 150}

    Public Sub New()
        previas = Application.OpenForms.Cast(Of Form).ToList()
        AddHandler reloj.Tick, AddressOf Mirar
        reloj.Start()
    End Sub

    ''' <summary>Shows the test's own window: it is neither recorded nor closed until the end.</summary>
    Public Function Abrir(Of T As Form)(ventana As T) As T
        propias.Add(ventana)
        ventana.Show()
        Return ventana
    End Function

    ''' <summary>What to do with a window of this type instead of closing it.</summary>
    Public Function Con(tipo As String, accion As Action(Of Form)) As Ventanas
        acciones(tipo) = accion
        Return Me
    End Function

    Private Function Nuevas() As List(Of Form)
        Return Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso Not previas.Contains(f) AndAlso Not propias.Contains(f)).ToList()
    End Function

    Private Sub Mirar(sender As Object, e As EventArgs)
        Dim nuevasVentanas = Nuevas()
        For Each f In nuevasVentanas.Where(Function(v) vistas.Add(v))
            Abiertas.Add(f.GetType().Name)
        Next
        If nuevasVentanas.Count = 0 Then Return
        Dim ultima = nuevasVentanas.Last()
        Dim accion As Action(Of Form) = Nothing
        If acciones.TryGetValue(ultima.GetType().Name, accion) Then
            acciones.Remove(ultima.GetType().Name)
            accion(ultima)
        Else
            ultima.Close()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
        RemoveHandler reloj.Tick, AddressOf Mirar
        reloj.Dispose()
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(v) Not previas.Contains(v)).ToList()
            f.Close()
        Next
        ' Lets the closes still on their way from the display arrive here, not in the next
        ' test's modal loop.
        Dim fin = Date.Now.AddMilliseconds(300)
        Do While Date.Now < fin
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>A control of the form, found by its name.</summary>
    Public Shared Function Control(Of T As Control)(padre As Control, nombre As String) As T
        Return DirectCast(padre.Controls.Find(nombre, True).Single(), T)
    End Function

    ''' <summary>Raises a control's event through its protected On method, as the user would.</summary>
    Public Shared Sub Lanzar(objeto As Control, metodo As String, argumentos As EventArgs)
        objeto.GetType().GetMethod(metodo, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objeto, New Object() {argumentos})
    End Sub
End Class

''' <summary>The test databases that scripts/entorno.sh prepares, and counts taken from them.</summary>
Friend Module Base
    Friend Function En(nombre As String) As ConexionBD.ConexionBD
        Return ConexionBD.ConexionBD.AbrirConexion().OtraBase(nombre)
    End Function

    Friend Function Utilidades(bd As ConexionBD.ConexionBD) As Utilidades.Utilidades1
        Return New Utilidades.Utilidades1(bd.conexion, "empresa", "2026", "admin", "")
    End Function

    ''' <summary>The count that a COUNT query gives, its values passed as @p0, @p1...</summary>
    Friend Function Contar(bd As ConexionBD.ConexionBD, sql As String, ParamArray valores() As Object) As Integer
        Using orden = bd.conexion.CreateCommand()
            orden.CommandText = sql
            For i = 0 To valores.Length - 1
                Dim p = orden.CreateParameter()
                p.ParameterName = "@p" & i
                p.Value = valores(i)
                orden.Parameters.Add(p)
            Next
            Return CInt(orden.ExecuteScalar())
        End Using
    End Function
End Module
