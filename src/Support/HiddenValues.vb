' Where the project hides its own strings (StringTable) and constants (ConfigValues). Nothing is
' decoded here and no plain text stands in their place: every string id answers "" and every
' flag id answers 0, so what rests on them stops there (README says where).

Namespace Global.Support

    Friend Module StringTable
        Friend Function GetText(id As Integer) As String
            Return ""
        End Function

        Friend Function ReadString(id As Integer) As String
            Return ""
        End Function
    End Module

    Friend Module ConfigValues
        Friend Function GetFlag(id As Integer) As Integer
            Return 0
        End Function
    End Module

End Namespace
