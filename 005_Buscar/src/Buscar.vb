' Each class here has one Buscar function that opens the frm_Principal search dialog modally,
' passing it the caller's OleDb connection and a fixed name string that differs per class. Control
' stays in the dialog until it closes. If it closed with OK, the function reads the dialog's
' MyResultado and returns it; otherwise it returns an empty string. The classes share no state,
' and every call builds a new dialog, so nothing carries over between searches. The connection
' comes from the caller, and nothing here opens or closes it.
Imports System.Data.OleDb

Public Class Marcas
    ''' <summary>
    ''' Returns the value picked in the dialog, or an empty string when the user leaves without
    ''' confirming, so callers must read "" as no selection.
    ''' </summary>
    Function Buscar(ByVal con As OleDbConnection) As String
        ' Starting from "" is what lets every outcome other than OK fall through to an empty
        ' return.
        Dim resultado As String = ""
        ' A new dialog is built on each call, and the string "Marcas" is the only thing that sets
        ' this class apart from the others below.
        Dim frm As New Buscar.frm_Principal(con, "Marcas")
        Dim Respuesta As DialogResult
        ' ShowDialog blocks until the form closes, so MyResultado is read only after the user has
        ' finished.
        Respuesta = frm.ShowDialog

        ' Only OK counts. Cancel, including closing the window from its title bar, which WinForms
        ' reports as Cancel, leaves resultado empty.
        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        ' For example, choosing an entry and confirming returns that entry's MyResultado, while
        ' pressing Cancel returns "".
        Return resultado
    End Function
End Class

Public Class PackServicios
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow as Marcas.Buscar; only the name string "Pack_Servicios" changes.
        Dim frm As New Buscar.frm_Principal(con, "Pack_Servicios")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class PackSpa
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Pack_Spa" as the name handed to the dialog.
        Dim frm As New Buscar.frm_Principal(con, "Pack_Spa")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado

    End Function
End Class

Public Class Productos
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Productos" as the name.
        Dim frm As New Buscar.frm_Principal(con, "Productos")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class ProductosElaboradosPanaderia
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' The name string does not match the class name, so passing
        ' "Productos_Elaborados_Panaderia" here is what sets the dialog's name.
        Dim frm As New Buscar.frm_Principal(con, "Productos_Elaborados_Panaderia")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class ProductosGenPanaderia
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' The string is passed exactly as written, lowercase "generico" included, even though the
        ' class name differs from it.
        Dim frm As New Buscar.frm_Principal(con, "Productos_generico_panaderia")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class ProductosTextilGenerico
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Productos_textil_generico" passed verbatim.
        Dim frm As New Buscar.frm_Principal(con, "Productos_textil_generico")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class ProductosTextil_TallaColor
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' The string "Productos_Textil_Talla_Color" is passed as written and is not derived from
        ' the class name.
        Dim frm As New Buscar.frm_Principal(con, "Productos_Textil_Talla_Color")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class Proveedores
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Proveedores" as the name.
        Dim frm As New Buscar.frm_Principal(con, "Proveedores")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class Razas
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Razas" as the name.
        Dim frm As New Buscar.frm_Principal(con, "Razas")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class Secciones
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Secciones" as the name.
        Dim frm As New Buscar.frm_Principal(con, "Secciones")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class Servicios
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Servicios" as the name.
        Dim frm As New Buscar.frm_Principal(con, "Servicios")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class Tallas
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Tallas" as the name.
        Dim frm As New Buscar.frm_Principal(con, "Tallas")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class Talleres
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Talleres" as the name.
        Dim frm As New Buscar.frm_Principal(con, "Talleres")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class

Public Class Temporadas
    Function Buscar(ByVal con As OleDbConnection) As String
        Dim resultado As String = ""
        ' Same flow, with "Temporadas" as the name; as in every class, a dismissed dialog yields
        ' "".
        Dim frm As New Buscar.frm_Principal(con, "Temporadas")
        Dim Respuesta As DialogResult
        Respuesta = frm.ShowDialog

        If Respuesta = Windows.Forms.DialogResult.OK Then
            resultado = frm.MyResultado
        End If
        Return resultado
    End Function
End Class
