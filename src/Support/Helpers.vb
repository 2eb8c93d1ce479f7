Namespace Global.Support

    Friend Module StringArrayFactory
        ''' <summary>A string array whose upper bound is n, as in VB's own array creation.</summary>
        Friend Function Create(n As Integer) As String()
            Return New String(n) {}
        End Function

        Friend Function CreateArray(n As Integer) As String()
            Return Create(n)
        End Function
    End Module

    Friend Module TreeNodeHolder
        ''' <summary>Stays Nothing: LoadTreeNodes compares with it to find the top level.</summary>
        Friend ReadOnly Node As TreeNode = Nothing
    End Module

End Namespace
