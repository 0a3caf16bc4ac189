' Each class lets the user pick one row from a single table through a modal frm_Principal built
' from the given connection and a query. It returns that form's MyResultado text only when the
' dialog closes with DialogResult.OK. Any other result returns a fixed sentinel string instead,
' and the sentinel differs by class: "NULL" for most, "" for Secciones and Clientes, "NO" for
' Servicios and "@@@" for FormasPago. A few classes also rewrite the first " - " in the chosen
' text into the separator their callers split on. The classes share no state, and each call
' creates and disposes its own form.
Imports System.Data.OleDb
Public Class Generos
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        ' The literal text "NULL", not a database Null, is what comes back when the dialog is not
        ' confirmed, so callers must compare against this string.
        Dim Resultado = "NULL"
        ' Each literal query in these classes aliases its key column as K1, followed by a display
        ' name and, in most, an observations column; a new lookup class keeps that same layout.
        Dim MyBuscar As New frm_Principal(con, "SELECT ciGeCodigo AS K1,caGeNombre AS Genero,caGeObservaciones AS Observaciones from Generostb")
        ' ShowDialog blocks until the form closes, so Recuperar returns only after the user has
        ' finished with the lookup.
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            ' MyResultado is read while the form still exists, so this step must stay before the
            ' Dispose call below.
            Resultado = MyBuscar.MyResultado
        End If
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so it is released
        ' here once its result has been copied.
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Lenguas
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        Dim MyBuscar As New frm_Principal(con, "SELECT ciLeCodigo AS K1,caLeNombre AS Lengua,caLeObservaciones AS Observaciones from Lenguastb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Marcas
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        Dim MyBuscar As New frm_Principal(con, "SELECT ciMaCodigo AS K1,caMaNombre AS Marca,caMaObservaciones AS Observaciones from Marcastb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class PackServicios
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        ' An alias that contains spaces, such as [Pack de Servicios], must be wrapped in square
        ' brackets, or the SQL will not parse.
        Dim MyBuscar As New frm_Principal(con, "SELECT ciPsCodigo AS K1,caPsNombre AS [Pack de Servicios],caPsObservaciones AS Observaciones from RaPackServiciostb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class PackSpa
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        Dim MyBuscar As New frm_Principal(con, "SELECT ciPaCodigo AS K1,caPaNombre AS [Pack de Spa],caPaObservaciones AS Observaciones from RaPacksSpatb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Productos
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        ' The parentheses around the first join are required by the Access/Jet SQL dialect when
        ' joins are chained. Because both joins are LEFT, a row of RaProductosdtb with no matching
        ' product or brand still appears, with empty columns. K1 is qualified with RaProductosdtb
        ' because ciMaCodigo exists in both RaProductosdtb and Marcastb. caMaObservaciones has no
        ' alias, so that result column keeps the raw field name.
        Dim MyBuscar As New frm_Principal(con, "SELECT RaProductosdtb.ciMaCodigo AS K1,cfMaMarca as Marca,caMaNombre as Producto, caMaObservaciones FROM (RaProductosdtb left join RaProductostb on RaProductosdtb.ciPrCodigo=RaProductostb.ciPrCodigo) left join Marcastb on RaProductosdtb.ciMaCodigo=Marcastb.ciMaCodigo")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Proveedores
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        ' If any of the three name parts is Null, & treats it as empty text. For
        ' example, a missing second surname leaves only that part empty, not the entire name.
        Dim MyBuscar As New frm_Principal(con, "SELECT ciPrCodigo AS K1,caPrNombre & ', ' & caPrApellido1 & ', ' & caPrApellido2 AS Proveedor from Proveedorestb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Razas
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        Dim MyBuscar As New frm_Principal(con, "SELECT ciRzCodigo AS K1,caRzNombre AS Raza,caRzObservaciones AS Observaciones from Razastb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Secciones
    ' Devuelve "código#nombre", o "" si no se recupera nada (como lo lee Secciones).
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = ""
        Dim MyBuscar As New frm_Principal(con, "SELECT ciSeCodigo as K1,caSeNombre as Seccion,caSeObservaciones from Seccionestb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            ' Replace with start 1 and count 1 changes only the first " - ", so a name that itself
            ' contains " - " survives: "7 - Caja - Norte" becomes "7#Caja - Norte". If no " - " is
            ' present, the text comes back unchanged.
            Resultado = Replace(MyBuscar.MyResultado, " - ", "#", 1, 1)
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Servicios
    ' "NO" si no se recupera nada (como lo lee Servicios).
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        ' Unlike the other lookups, an unconfirmed selection here returns "NO".
        Dim Resultado = "NO"
        Dim MyBuscar As New frm_Principal(con, "SELECT ciPsCodigo AS K1, caPsNombre AS Servicio, caPsObservaciones AS Observaciones From Serviciostb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Tallas
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        Dim MyBuscar As New frm_Principal(con, "SELECT ciTaCodigo AS K1,caTaNombre AS Talla, caTaObservaciones AS Observaciones from Tallastb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Talleres
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        ' Tallas and Talleres use the same ciTa/caTa column names but read different tables,
        ' Tallastb and Talleretb.
        Dim MyBuscar As New frm_Principal(con, "SELECT ciTaCodigo AS K1,caTaNombre AS Taller, caTaObservaciones AS Observaciones from Talleretb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Temporadas
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "NULL"
        Dim MyBuscar As New frm_Principal(con, "SELECT ciTeCodigo AS K1,caTeNombre AS Temporada, caTeObservaciones AS Observaciones from Temporadastb")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            Resultado = MyBuscar.MyResultado
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Empleados
    ' Devuelve "código-nombre", o RecuperacionCancelada si no se recupera nada (como lo lee Empleados).
    Public ReadOnly Property RecuperacionCancelada As String = "NULL"
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = RecuperacionCancelada
        Dim MyBuscar As New frm_Principal(con, "SELECT codigoEmpleado AS K1, Nombre AS Empleado FROM tbl_Empleados")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            ' Only the first " - " becomes "-", so "12 - Ana" is returned as "12-Ana", and a later
            ' " - " inside the name is kept as it is.
            Resultado = Replace(MyBuscar.MyResultado, " - ", "-", 1, 1)
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class Clientes
    ' Devuelve "código,nombre", o "" si no se recupera nada (como lo lee Clientes).
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = ""
        ' The query comes from Constantes.Clientes rather than a literal, so the columns shown and
        ' the text in MyResultado depend on that definition.
        Dim MyBuscar As New frm_Principal(con, Constantes.Clientes)
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            ' As with the other reformatting lookups, only the first " - " is replaced, so "5 -
            ' Ruiz" becomes "5,Ruiz".
            Resultado = Replace(MyBuscar.MyResultado, " - ", ",", 1, 1)
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
Public Class FormasPago
    ' Devuelve el código y el nombre en dos líneas, o "@@@" si no se recupera nada (como lo lee FormasPago).
    Public Function Recuperar(ByVal con As OleDbConnection) As String
        Dim Resultado = "@@@"
        Dim MyBuscar As New frm_Principal(con, "SELECT Codigo AS K1, Cuenta AS [Forma de Pago] FROM Formas_Pago")
        Dim result As DialogResult = MyBuscar.ShowDialog()
        If result = DialogResult.OK Then
            ' vbCrLf places the code and the name on separate lines, so "3 - Contado" becomes "3"
            ' followed by a line break and "Contado", and a caller splitting on line breaks gets
            ' the two parts.
            Resultado = Replace(MyBuscar.MyResultado, " - ", vbCrLf, 1, 1)
        End If
        MyBuscar.Dispose()
        Return Resultado
    End Function
End Class
