' Builds two report datasets for a date range and an optional store: discounts applied on tickets,
' and daily expenses. Source rows come from a secondary Jet database and are written into a
' reporting database. The constructor stores the connections and filters, loads the company
' header, picks the date literal format and opens the secondary database when its file exists.
' Each report method empties temporal, adds derived rows to a DataTable, pushes them back through
' an adapter, then copies them into Descuentos_Realizados with the header and date caption
' appended.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Imports System.Threading
Imports Utilidades

Partial Public Class Listados_Estadisticas
    Public Emp_Nombre As String = ""
    Public Emp_Dir As String = ""
    Public Emp_Cif As String = ""
    ''' <summary>
    ''' Header line made of the CIF, three spaces and the address, e.g. "A1" and "Main St" give "A1
    ''' Main St".
    ''' </summary>
    Public espacio As String = ""
    Public conexionInformes As OleDbConnection
    Public bd As ConexionBD
    Public bdInformes As ConexionBD
    Public tipo_Programa As String
    Public migracion As Boolean
    Public conexion As OleDbConnection
    Public posicionEspera As Point
    Public tamañoEspera As Size
    Public colorEspera As Colorear
    Public tamEspera As Redimensionar
    Public idiomaTrad As String
    Public codProveedor As Long = -1
    Public codAutor As Long = -1
    Public codMarca As Long = -1
    Public codTaller As Long = -1
    Public mCargarDatos As Listados_Estadisticas
    Public mThreadCarga As Thread
    Public tiendaSel As String
    Public desde As Date
    Public hasta As Date
    Public list_completo As Boolean
    ''' <summary>
    ''' Format string passed to Format() to build the CTOD date literals in queries; it switches to
    ''' the Access variant when the main connection uses ACE or Jet.
    ''' </summary>
    Private _dateFormat As String = Cadenas.formaFecha
    Private _isLegacyProvider As Boolean = False
    ''' <summary>
    ''' Wraps the connection to PREDETERMINADO.MDT; both report methods read tickets and expenses
    ''' through it, and it stays Nothing when that file is absent.
    ''' </summary>
    Public bd_anterior As ConexionBD
    Private _previousConnection As OleDbConnection

    Public Sub New(ByVal _conexion As OleDbConnection, ByVal _conexionInformes As OleDbConnection, _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean, ByVal _Desde As Date, ByVal _Hasta As Date, Optional ByVal _List_Completo As Boolean = False, Optional ByVal _tiendaSel As String = "", Optional _CodProv As Integer = -1)
        bd = New ConexionBD(_conexion)
        bdInformes = New ConexionBD(_conexionInformes)
        conexionInformes = _conexionInformes
        tipo_Programa = _tipo_programa
        migracion = _migracion
        conexion = _conexion
        desde = _Desde
        hasta = _Hasta
        tiendaSel = _tiendaSel
        list_completo = _List_Completo
        idiomaTrad = _idiomaTrad
        codProveedor = _CodProv
        ' Only the first EMPRESAS row is used; null columns become empty strings, and an empty
        ' table leaves the header fields at their empty defaults.
        Dim dtrDatos As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from EMPRESAS")
        If dtrDatos.Read Then 'Datos de la empresa que trabaja con el programa
            Emp_Nombre = IIf(IsDBNull(dtrDatos("EMP_NOMBRE")) = True, "", dtrDatos("EMP_NOMBRE"))
            Emp_Dir = IIf(IsDBNull(dtrDatos("EMP_DIRECCION")) = True, "", dtrDatos("EMP_DIRECCION"))
            Emp_Cif = IIf(IsDBNull(dtrDatos("EMP_CIF")) = True, "", dtrDatos("EMP_CIF"))
        End If
        espacio = Emp_Cif + "   " + Emp_Dir

        ' The provider is detected by a substring search in the lowercased connection string.
        If LCase(bd._conexion.ConnectionString).Contains("microsoft.ace") Or LCase(bd._conexion.ConnectionString).Contains("microsoft.jet") Then
            _isLegacyProvider = True
            _dateFormat = Cadenas.formaFechaAccess
        End If

        ' The legacy file is always opened through Jet 4.0 whatever the main provider is; a newly
        ' built connection starts closed, so continuar becomes True whenever the file exists.
        If File.Exists(Application.StartupPath + "\PREDMT\PREDETERMINADO.MDT") Then

            Dim predmtAnterior As String = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\PREDMT\PREDETERMINADO.MDT"
            _previousConnection = New OleDbConnection(predmtAnterior)
            If _previousConnection.State = ConnectionState.Closed Then
                _previousConnection.Open()
                continuar = True
            End If
            bd_anterior = New ConexionBD(_previousConnection)
        End If
    End Sub

    ''' <summary>
    ''' True once the constructor has opened the legacy database, otherwise False.
    ''' </summary>
    Public Property continuar As Boolean = False


    Public Sub CrearListadoDescuentosRealizados()
        ' Emptying temporal first means the Fill below loads only its schema, so the later Update
        ' inserts just the rows built here.
        Dim id As Integer = bdInformes.GrabacionBD("Delete from temporal")
        Dim dt As New DataTable, dtrDatos As DataTableReader
        Dim da As New OleDbDataAdapter("Select * from temporal", conexionInformes)
        Dim REGCOM As Integer
        Dim cbr As New OleDbCommandBuilder(da)

        ' The insert command is generated from temporal's columns; Update depends on it to write
        ' each added row.
        da.InsertCommand = cbr.GetInsertCommand(True)
        REGCOM = da.Fill(dt)
        Dim sql = "select * From Tickets where Fecha_Factura >= CTOD('" + Format(desde, _dateFormat) + "') AND Fecha_Factura <= CTOD('" + Format(hasta, _dateFormat) + "')"
        If tiendaSel <> "" Then
            ' The store filter matches the exact name or any name starting with it; single quotes
            ' are doubled so the value stays inside the literal.
            sql &= " and (Tienda='" & Replace(tiendaSel, "'", "''") & "' or Tienda like '" & Replace(tiendaSel, "'", "''") & "%')"
        End If
        sql &= " order by FECHA_FACTURA ASC"


        dtrDatos = bd_anterior.ConsultaBD_DataTableReader(sql)
        While dtrDatos.Read

            Dim dr As DataRow = dt.NewRow
            dr("FechaVenta") = dtrDatos("Fecha_Factura")
            dr("Tienda") = dtrDatos("Tienda")
            dr("Vendedor") = dtrDatos("Vendedor")
            dr("Factura") = dtrDatos("Factura")
            dr("Cantidad") = dtrDatos("Cantidad_Inicial")
            dr("PrecioCosteT") = dtrDatos("PRECIO_COSTE")
            dr("PrecioVenta") = dtrDatos("PRECIO_SIN_IVA")
            dr("Total") = dtrDatos("PRECIO_SIN_IVA") * dtrDatos("Cantidad_Inicial") 'Sin dto
            dr("Descuento") = dtrDatos("DESCUENTO_PORCENTAJE")
            ' DESCUENTO_PORCENTAJE is converted to Integer here, so fractional values that round
            ' to 0 take the Else branch.
            Dim porcentaje As Integer = dtrDatos("DESCUENTO_PORCENTAJE")
            Dim totalDto As Integer = dtrDatos("PRECIO_SIN_IVA")
            Dim diferencia As Integer = 0
            diferencia = dtrDatos("PRECIO_SIN_IVA") - dtrDatos("DESCUENTO_PORCENTAJE")
            dr("SubTotal") = dtrDatos("Subtotal")
            Dim totalSin As Integer = 0
            If porcentaje > 0 Then
                totalSin = (dtrDatos("PRECIO_SIN_IVA") - dtrDatos("DESCUENTO_PORCENTAJE")) / dtrDatos("PRECIO_SIN_IVA") * 100
                ' Share of the net price left after subtracting the discount amount, rounded:
                ' PRECIO_SIN_IVA 50 and discount 10 give (50-10)/50*100 = 80. Without a positive
                ' discount the row gets 100.
                dr("PorcentajeDto") = Math.Round((dtrDatos("PRECIO_SIN_IVA") - dtrDatos("DESCUENTO_PORCENTAJE")) / dtrDatos("PRECIO_SIN_IVA") * 100, 0)
            Else
                totalSin = 100
                dr("PorcentajeDto") = 100
            End If
            dt.Rows.Add(dr)

        End While
        If list_completo = True Then
            ' With list_completo set, tickets whose cost times quantity exceeds the subtotal are
            ' added again with a different calculation. They also satisfy the first query's date
            ' and store filter, so they appear twice in temporal.
            sql = "select * From Tickets where Fecha_Factura >= CTOD('" + Format(desde, _dateFormat) + "') AND Fecha_Factura <= CTOD('" + Format(hasta, _dateFormat) + "') and PRECIO_COSTE*CANTIDAD_INICIAL >  SubTotal"

            If tiendaSel <> "" Then
                sql &= " and (Tienda='" & Replace(tiendaSel, "'", "''") & "' or Tienda like '" & Replace(tiendaSel, "'", "''") & "%')"
            End If
            sql &= " order by FECHA_FACTURA ASC"


            dtrDatos = bd_anterior.ConsultaBD_DataTableReader(sql)
            While dtrDatos.Read

                ' Keeps only rows whose cost times quantity also exceeds the discount amount.
                If dtrDatos("Cantidad_Inicial") * dtrDatos("PRECIO_COSTE") > dtrDatos("DESCUENTO_PORCENTAJE") Then
                    Dim dr As DataRow = dt.NewRow
                    dr("FechaVenta") = dtrDatos("Fecha_Factura")
                    dr("Tienda") = dtrDatos("Tienda")
                    dr("Vendedor") = dtrDatos("Vendedor")
                    dr("Factura") = dtrDatos("Factura")
                    dr("SubTotal") = dtrDatos("Subtotal")
                    Dim dto As Double = dtrDatos("PRECIO_COSTE")
                    If dtrDatos("Iva") = 0 Then
                        ' With Iva 0 the subtotal is grossed up by IMPORTEIVA as a percentage, so
                        ' subtotal 100 with IMPORTEIVA 21 becomes 121.
                        dr("SubTotal") = dtrDatos("Subtotal") + (dtrDatos("Subtotal") * (dtrDatos("IMPORTEIVA") / 100))
                        dto = dtrDatos("PRECIO_COSTE") + dtrDatos("Subtotal")
                    End If
                    dr("DESCUENTO") = dtrDatos("DESCUENTO_PORCENTAJE")
                    ' total uses the raw Subtotal, not the grossed-up one: discount 20 and
                    ' subtotal 80 give total 100 and PorcentajeDto 80. Porcentaje stays 0 when
                    ' total is not positive, which avoids dividing by zero.
                    Dim total As Double = dtrDatos("DESCUENTO_PORCENTAJE") + dtrDatos("Subtotal")
                    Dim Porcentaje As Double = 0
                    If total > 0 Then
                        Porcentaje = dtrDatos("Subtotal") / total * 100
                    End If
                    dr("PorcentajeDto") = Porcentaje
                    dr("PrecioVenta") = total
                    dt.Rows.Add(dr)
                End If
            End While
        End If
        'Fin Añadido facturas sin dto

        Dim RegGrab As Integer = da.Update(dt)
        ' Copies temporal into Descuentos_Realizados with the company name, the header line and a
        ' " Desde ... hasta ..." caption. ToShortDateString makes that caption follow the current
        ' culture. Columns a row never set, such as Cantidad in the second pass, are copied as
        ' nulls.
        Dim id3 As Integer = bdInformes.GrabacionBD("Insert into Descuentos_Realizados Select Factura , FechaVenta, Tienda,PrecioVenta,Cantidad,PrecioCosteT,SubTotal,Total,PorcentajeDto,'" + Replace(Emp_Nombre, "'", "''") + "','" + Replace(espacio, "'", "''") + "',' Desde " + desde.ToShortDateString + " hasta " + hasta.ToShortDateString + "' from temporal")
        'Uso esta consulta para migrar Access To Sql Server
        If migracion = True Then
            ' There is no WHERE clause, so under migration every row in Descuentos_Realizados gets
            ' tiendaSel as its store, including rows from earlier runs.
            Dim id2 As Integer = bdInformes.GrabacionBD("update Descuentos_Realizados set tienda='" & Replace(tiendaSel, "'", "''") & "'")
        End If

    End Sub

    ''' <summary>
    ''' Fills the same Descuentos_Realizados table with daily expenses. It follows the clear, fill,
    ''' update and copy sequence of the discounts report but applies no ordering.
    ''' </summary>
    Public Sub CrearListadoGastos()
        Dim id As Integer = bdInformes.GrabacionBD("Delete from temporal")
        Dim dt As New DataTable, dtrDatos As DataTableReader
        Dim da As New OleDbDataAdapter("Select * from temporal", conexionInformes)

        Dim cbr As New OleDbCommandBuilder(da)

        da.InsertCommand = cbr.GetInsertCommand(True)
        da.Fill(dt)
        Dim sql = "select * From Gastos_Diarios where Fecha_Trab >= CTOD('" + Format(desde, _dateFormat) + "') AND Fecha_Trab <= CTOD('" + Format(hasta, _dateFormat) + "')"
        If tiendaSel <> "" Then
            sql &= " and (Tienda='" & Replace(tiendaSel, "'", "''") & "' or Tienda like '" & Replace(tiendaSel, "'", "''") & "%')"
        End If
        dtrDatos = bd_anterior.ConsultaBD_DataTableReader(sql)
        While dtrDatos.Read
            Dim dr As DataRow = dt.NewRow
            dr("FechaVenta") = dtrDatos("Fecha_Trab")
            ' The label is the expense row's EMP_NOMBRE followed by the first character of its
            ' Factura, e.g. "Ana - T".
            dr("Factura") = dtrDatos("EMP_NOMBRE") & " - " & Left(dtrDatos("Factura"), 1)
            dr("Tienda") = dtrDatos("Tienda")
            ' The expense amount goes in SubTotal, while the price, quantity, total and percentage
            ' columns stay null.
            dr("SubTotal") = dtrDatos("Cantidad")
            dt.Rows.Add(dr)
        End While
        Dim RegGrab As Integer = da.Update(dt)
        Dim id3 As Integer = bdInformes.GrabacionBD("Insert into Descuentos_Realizados Select Factura , FechaVenta, Tienda,PrecioVenta,Cantidad,PrecioCosteT,SubTotal,Total,PorcentajeDto,'" + Replace(Emp_Nombre, "'", "''") + "','" + Replace(espacio, "'", "''") + "',' Desde " + desde.ToShortDateString + " hasta " + hasta.ToShortDateString + "' from temporal")
        If migracion = True Then
            Dim id2 As Integer = bdInformes.GrabacionBD("update Descuentos_Realizados set tienda='" & Replace(tiendaSel, "'", "''") & "'")
        End If

    End Sub

End Class
