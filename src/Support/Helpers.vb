Namespace Global.Support

    Friend Module StringArrayFactory
        ''' <summary>A string array whose upper bound is n, as in VB's own array creation.</summary>
        Friend Function Create(n As Integer) As String()
            Return New String(n) {}
        End Function
    End Module

End Namespace
