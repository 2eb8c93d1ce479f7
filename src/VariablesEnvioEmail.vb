''' <summary>
''' Values that the host program sets before it opens frmImportePresupuesto through its
''' parameterless constructor.
''' </summary>
Public Module VariablesEnvioEmail
    Public codigoCliente As Long
    Public clave As String = ""
    Public codEmpleado As Long
    Public gemp_nombre As String = ""
    Public sumEmp As String = ""
    Public EmpProc As String = ""
End Module
