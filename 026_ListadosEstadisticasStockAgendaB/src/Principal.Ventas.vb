Imports Utilidades

' Funciones de Principal que los listados de ventas y caja de 030 llaman y que ningún fichero compilado tiene:
' ObtenerIniciales, ObtenerNomClienteYNIFxCodigo y la ficha del cliente son las de 031 (Principal.vb, fuera de la
' compilación), sobre ConexionBD.
Partial Module Principal

    Public Function ObtenerIniciales(nombre As String) As String
        Dim iniciales As String
        iniciales = Trim(nombre)

        If iniciales.Length > 0 Then
            ' "aaa bbb ccc ddd" da "aaa b. c.".
            If iniciales.Contains(" ") Then
                Dim palabra() As String = Split(iniciales, " ")
                iniciales = palabra(0) & " "
                If palabra.Count > 1 Then
                    If palabra(1).Length > 0 Then
                        iniciales = iniciales & palabra(1).Substring(0, 1) & "."
                    End If
                End If
                If palabra.Count > 2 Then
                    If palabra(2).Length > 0 Then
                        iniciales = iniciales & " " & palabra(2).Substring(0, 1) & "."
                    End If
                End If
            End If
        End If
        ObtenerIniciales = iniciales
    End Function

    ''' <summary>Nombre y NIF del cliente; sin código, "Cliente Generico".</summary>
    Public Function ObtenerNomClienteYNIFxCodigo(bd As ConexionBD, cod As Long, ByRef nif As String) As String
        Dim nombre As String = "Cliente Generico"
        nif = ""
        If cod > 0 Then
            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader("Select Nombre,Apellidos, cif from clientes where codigo = " & cod)
            If tabla.Read Then
                nombre = tabla.Item("nombre") & " " & tabla.Item("apellidos")
                nif = IIf(IsDBNull(tabla.Item("cif")), "", tabla.Item("cif"))
            End If
            tabla.Close()
        End If
        Return nombre
    End Function

    ''' <summary>Nombre del cliente, con su teléfono, código postal y población.</summary>
    Public Function ObtenerNomTlfYPobxCodigo(bd As ConexionBD, cod As Long, ByRef tlf As String, ByRef cp As String, ByRef pob As String) As String
        Dim nombre As String = ""
        tlf = ""
        cp = ""
        pob = ""
        If cod > 0 Then
            Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader("Select Nombre, Apellidos, Telefono, cp, Poblacion from clientes where codigo = " & cod)
            If tabla.Read Then
                nombre = tabla.Item("nombre") & " " & tabla.Item("apellidos")
                tlf = IIf(IsDBNull(tabla.Item("telefono")), "", tabla.Item("telefono"))
                cp = IIf(IsDBNull(tabla.Item("cp")), "", tabla.Item("cp"))
                pob = IIf(IsDBNull(tabla.Item("Poblacion")), "", tabla.Item("Poblacion"))
            End If
            tabla.Close()
        End If
        Return nombre
    End Function

    ''' <summary>La fecha del último pago de la deuda, como texto.</summary>
    Public Function obtenerUltimoPagoxNumPago_texto(bd As ConexionBD, pago As Long) As String
        Return obtenerUltimoPagoxNumPago(bd, pago).ToShortDateString
    End Function

    ''' <summary>Lo pagado con dinero en depósito en el periodo (cobrosdinerodeposito), como los cobros con tarjetas regalo.</summary>
    Public Function ObtenerTotalConsumoDineroDeposito(bd As ConexionBD, desde As Date, hasta As Date, terminal As Integer, tiendaSel As String) As Double
        Return SumaPeriodo(bd, "cobrosdinerodeposito", "importe", desde, hasta)
    End Function

    ''' <summary>Talla y color del artículo textil codhijo del producto codpadre ("talla / color"), y sus códigos.</summary>
    Public Function ObtenerDescTallaColor(bd As ConexionBD, codpadre As Long, codhijo As String, ByRef talla As Integer, ByRef color As Integer) As String
        Dim descripcion As String = ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("Select productostextil.talla, productostextil.color, tallas.descripcioncorta, colorestextil.nombre " &
                                "  from (productostextil inner join tallas on productostextil.talla = tallas.codigo) " &
                                "      inner join colorestextil on productostextil.color = colorestextil.codigo" &
                                " where productostextil.codigopadre = " & codpadre &
                                "   and productostextil.codigohijo = '" & Replace(codhijo, "'", "''") & "'")
        If dr.Read Then
            descripcion = dr.Item("descripcioncorta") & " / " & dr.Item("nombre")
            talla = dr.Item("talla")
            color = dr.Item("color")
        End If
        dr.Close()
        Return descripcion
    End Function

    ''' <summary>Marca del producto de la línea (marcas, como los beneficios por marca).</summary>
    Public Function ObtenerMarcaxItem(bd As ConexionBD, codigo As Long, tipoLinea As String) As String
        Return NombreXProducto(bd, "marcas", "nombre", "codigo", "marca", codigo)
    End Function

    ''' <summary>Editorial del libro vendido (la tabla Editorial de las fichas de productos).</summary>
    Public Function ObtenerEditorialxItem(bd As ConexionBD, codigo As Long, tipoLinea As String) As String
        Return NombreXProducto(bd, "Editorial", "Editorial", "Id", "editorial", codigo)
    End Function

    ''' <summary>Temporada del artículo vendido: su código de temporada (articulos.Cod_Temporada, el que lee el listado
    ''' por temporadas) en la tabla Temporadas de las fichas de productos.</summary>
    Public Function ObtenerTemporadaxItem(bd As ConexionBD, item As Long, concepto As String) As String
        Dim res As String = ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("Select Temporadas.Temporada from Temporadas inner join articulos on articulos.Cod_Temporada = Temporadas.Codigo where articulos.IdArticulo = " & item)
        If dr.Read AndAlso Not IsDBNull(dr.Item("Temporada")) Then res = dr.Item("Temporada")
        dr.Close()
        Return res
    End Function

    ''' <summary>El nombre que la tabla de códigos da al valor de una columna del producto.</summary>
    Private Function NombreXProducto(bd As ConexionBD, tabla As String, nombre As String, clave As String, columna As String, codigo As Long) As String
        Dim res As String = ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("Select " & tabla & "." & nombre & " as nombre from " & tabla &
                                " inner join productos on productos." & columna & " = " & tabla & "." & clave & " where productos.codigo = " & codigo)
        If dr.Read AndAlso Not IsDBNull(dr.Item("nombre")) Then res = dr.Item("nombre")
        dr.Close()
        Return res
    End Function
End Module
