' The current company and the corrective flag that the refund writes with its credit note (frm_DevolucionBono.BaseDatos):
' the program sets them from its installation, which is not in this repository; here they keep their empty values.
Namespace Global.Utilidades
    Friend Module EmpresaActiva
        Friend EmpresaActual As Long = 0
        Friend Rectificada As Boolean = False
    End Module
End Namespace
