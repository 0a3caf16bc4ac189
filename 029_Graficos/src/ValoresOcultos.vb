' Los textos, consultas y nombres de columna con nombre que ningún fichero guardaba: cada uno lleva lo que dicen su nombre
' y quien lo lee, con las tablas y columnas del esquema (schema/*/029_Graficos.sql las que faltaban).
Friend Module ValoresOcultos
    ' El gráfico de la agenda: su histórico en la base de informes y el título que se guarda con él.
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda1 As String = "SELECT MIN(num_cita) AS idAgenda, COUNT(*) AS Ene FROM agenda WHERE anulado = 0 AND Format(fecha, 'yyyy/m/d') = '"
    ''' <summary>
    ''' Append a year and then CONSULTA_SeleccionFechaAgenda3 to get one row per month of that year,
    ''' holding Month(fecha) and its count of non-cancelled appointments. Months with no
    ''' appointments produce no row at all.
    ''' </summary>
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda2 As String = "SELECT Month(fecha) AS idAgenda, COUNT(*) AS NumCitas FROM agenda WHERE anulado = 0 AND Year(fecha) = "
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda3 As String = " GROUP BY Month(fecha)"
    ''' <summary>
    ''' This is the separator used when building the yyyy/m/d text compared in
    ''' CONSULTA_SeleccionFechaAgenda1. Access's Format gives m and d without leading zeros, so the
    ''' built text must not have them either: month 3 is written "3", not "03".
    ''' </summary>
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda4 As String = "/"
    ''' <summary>
    ''' This closes the quoted date opened at the end of CONSULTA_SeleccionFechaAgenda1. Being an
    ''' aggregate with no GROUP BY, that query always returns exactly one row: Ene is 0 on a day
    ''' with no appointments, and idAgenda is Null.
    ''' </summary>
    Friend ReadOnly CONSULTA_SeleccionFechaAgenda5 As String = "'"
    ''' <summary>
    ''' This and CONSULTA_LISTADO_AGENDA begin with ", " so they can follow the quoted title in
    ''' CONSULTA_AGENDAS_diario, supplying the second selected value, which goes into Listado.
    ''' </summary>
    Friend ReadOnly CONSULTA_ultimomes_Agenda As String = ", 'Último mes'"
    ''' <summary>
    ''' Its three columns are the ones named by CAMPO_LINEA_FACTURA_ID, CAMPO_ENERO and FEC_INICIO
    ''' below.
    ''' </summary>
    Friend ReadOnly CONSULTA_seleccionHistoricoUsu As String = "SELECT idAgenda, Enero, FechaInicio FROM HistoricoAgenda"
    Friend ReadOnly CONSULTA_nombreEmpresaCabecera As String = "SELECT nombre, direccion FROM opciones"
    Friend ReadOnly CONSULTA_borrartablaHisAgenda As String = "DELETE FROM HistoricoAgenda"
    Friend ReadOnly CONSULTA_LISTADO_AGENDA As String = ", 'Completo'"
    Friend ReadOnly CONSULTA_INSERCCION_ICONO_AÑO As String = "INSERT INTO FechasAgenda (Desde, Hasta) SELECT "
    ''' <summary>
    ''' The statement ends with an open quote. The title is appended, then QUOTE closes it, then one
    ''' of the Listado fragments follows, for example: INSERT INTO TitulosAgenda (Titulo, Listado)
    ''' SELECT '&lt;title&gt;', 'Completo'.
    ''' </summary>
    Friend ReadOnly CONSULTA_AGENDAS_diario As String = "INSERT INTO TitulosAgenda (Titulo, Listado) SELECT '"
    Friend ReadOnly SEPARADOR As String = "/"
    Friend ReadOnly QUOTE As String = "'"
    ''' <summary>
    ''' Separates the values that follow the SELECT in CONSULTA_INSERCCION_ICONO_AÑO, which must be
    ''' exactly two to match Desde and Hasta.
    ''' </summary>
    Friend ReadOnly COMA As String = ", "
    Friend ReadOnly SQL_UNO As String = "1"
    ''' <summary>
    ''' These field names match the query aliases: Ene from CONSULTA_SeleccionFechaAgenda1, and
    ''' idAgenda in both agenda queries. NumCitas, a few lines below, comes from
    ''' CONSULTA_SeleccionFechaAgenda2.
    ''' </summary>
    Friend ReadOnly ENE As String = "Ene"
    Friend ReadOnly CAMPO_ENERO As String = "Enero"
    Friend ReadOnly CAMPO_LINEA_FACTURA_ID As String = "idAgenda"
    Friend ReadOnly FEC_INICIO As String = "FechaInicio"
    Friend ReadOnly USUVIS_idAgenda As String = "idAgenda"
    Friend ReadOnly AGENDA_devuelveNumDiasMes As String = "NumCitas"
    ''' <summary>
    ''' A .NET custom numeric format: 1234.5 gives "1,234.50" under a culture with a dot for
    ''' decimals, and "1.234,50" under Spanish culture, because the comma and dot take the culture's
    ''' separators.
    ''' </summary>
    Friend ReadOnly FORMATO_NUMERO_DECIMALES As String = "#,##0.00"
    Friend ReadOnly CAD_CONSULTA_OpciCOn_Agenda As String = " (por días)"
    ' Los clientes que más compran (GraficosCaja.FillTopCustomersData), en la base de informes.
    Friend ReadOnly gIdLinea As String = "DELETE FROM "
    Friend ReadOnly WR_LISTADO_DIA As String = "ListadoDia"
    ' Las ventas por tipo (GraficosVentasXTipo): la firma es el nombre y el CIF de la empresa; las filas, de TotalesXTipoMes.
    Friend ReadOnly _TbFirma As String = "SELECT nombre, cif FROM opciones"
    Friend ReadOnly CmpFirmaEmpresa1 As String = "nombre"
    Friend ReadOnly CmpFirmaEmpresa2 As String = "cif"
    Friend ReadOnly _Todas As String = "TODAS"
    Friend ReadOnly _Ninguna As String = "NINGUNA"
    ' El idioma por defecto, el que el menú de estadísticas (031) pasa a sus selectores.
    Friend ReadOnly [DEFAULT] As String = "Castellano"
    Friend ReadOnly FIN As String = ")"
    Friend ReadOnly CadenaSQL As String = "'"
    ''' <summary>
    ''' Valor, Serie, Anio and Etiqueta are the columns of TotalesXTipoMes read by
    ''' Consulta.Vacio.TotalesXtipoMes. Total and Tipo are the aliases given by the three
    ''' Consulta.Select queries.
    ''' </summary>
    Friend ReadOnly TiposDiferentes As String = "Valor"
    Friend ReadOnly Tottal_ As String = "Total"
    Friend ReadOnly Etiqueta As String = "Etiqueta"
    Friend ReadOnly DescripcionTipo As String = "Tipo"
    Friend ReadOnly EtiquetaSerie As String = "Serie"
    Friend ReadOnly Año As String = "Anio"
    ' Separa el nombre del ensamblado y el del formulario en la clave de colores.
    Friend ReadOnly modNombreFormularios As String = "."
    Friend ReadOnly REDIM_FUENTES As Boolean = True
    ''' <summary>
    ''' AccesoBD.tipoAccesoBDD declares only Windows, so this is the only value it can hold.
    ''' </summary>
    Friend ReadOnly tipoBDD As AccesoBD.tipoAccesoBDD = AccesoBD.tipoAccesoBDD.Windows
End Module

' El gráfico de ventas de un empleado (GraficosVentasEmpleados.LoadSingleEmployeeSalesData): las filas de TablaGraficoEmpleado.
Friend NotInheritable Class DatosIniciales
    ''' <summary>
    ''' Fecha, Leyenda and Importe are the columns read by Recursos.sqlTablaAsTemporalLEEResultados
    ''' from TablaGraficoEmpleado.
    ''' </summary>
    Friend Shared ReadOnly campoFecha As String = "Fecha"
    Friend Shared ReadOnly campoLeyenda As String = "Leyenda"
    Friend Shared ReadOnly campoNumerico As String = "Importe"
    Friend Shared ReadOnly cierreTitulo As String = ")"
    Friend Shared ReadOnly espacio As String = " "
    Friend Shared ReadOnly formatoSeparadorDParaFechas As String = "/"
    Friend Shared ReadOnly inicioCaracter As String = "1"
    Friend Shared ReadOnly nombreCampoImportes As String = "Importe"
    Friend Shared ReadOnly primerDía As Integer = 1
    Friend Shared ReadOnly santa As String = "1"
    ''' <summary>
    ''' separadorTitulo and cierreTitulo wrap an extra part of a title, so "Ventas" plus "Enero"
    ''' gives "Ventas (Enero)".
    ''' </summary>
    Friend Shared ReadOnly separadorTitulo As String = " ("
    Friend Shared ReadOnly sinAnio As Integer = 0
    Friend Shared ReadOnly sinFiltro As String = "100"
    Friend Shared ReadOnly sinMes As Integer = 0
    Friend Shared ReadOnly sinValor As Integer = 0
End Class
' Las ventas de caja por meses (GraficosCaja.FillAverageTicketData), en VentasLinea; la base importada es una de Access.
Friend NotInheritable Class RecursosTexto
    ''' <summary>
    ''' These build the Jet connection string as ProveedorMDB &amp; folder &amp; Barra &amp;
    ''' NombreBDMDB &amp; FinConexionMDB, for example Provider=Microsoft.Jet.OLEDB.4.0;Data
    ''' Source=C:\Datos\VentasImportadas.mdb; when the folder is given without a trailing backslash.
    ''' </summary>
    Friend Shared ReadOnly Barra As String = "\"
    ''' <summary>
    ''' Importe, Mes and SfCajaId match the aliases in RecursosGraficos.GraficoCaja_Ventas. Note
    ''' that SfCajaId there holds COUNT(*), the number of invoices in the month, not an identifier.
    ''' </summary>
    Friend Shared ReadOnly CampoImporte As String = "Importe"
    Friend Shared ReadOnly CampoNombreCaja As String = "Mes"
    Friend Shared ReadOnly CampoSfCajaId As String = "SfCajaId"
    Friend Shared ReadOnly FinConexionMDB As String = ";"
    Friend Shared ReadOnly NombreBDMDB As String = "VentasImportadas.mdb"
    Friend Shared ReadOnly ProveedorMDB As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
    Friend Shared ReadOnly campoagrupador As String = "Anio"
    Friend Shared ReadOnly cierraparentesis As String = ")"
    Friend Shared ReadOnly coma As String = ","
    Friend Shared ReadOnly comillasimple As String = "'"
    Friend Shared ReadOnly tantoporciento As String = "%"
End Class
Friend NotInheritable Class LenguajeVentas
    ''' <summary>
    ''' In a .NET date format, "dd" gives the day with two digits, so day 5 becomes "05".
    ''' </summary>
    Friend Shared ReadOnly FormatoSimpleNumericoDía As String = "dd"
End Class
' El selector de empleados: el nivel de empleados (Opciones), la presentación de la migración (relaciones_fijas) y los
' empleados con su foto en Imagenes.
Friend NotInheritable Class cGvars
    Friend NotInheritable Class ConsultaConfCB
        ''' <summary>
        ''' The query renames Valor to NivelEmpleados, which is the column name UNIDAD_CONFIGURACION
        ''' gives to readers of the result.
        ''' </summary>
        Friend Shared ReadOnly UNIDAD_CONFIGURACION As String = "NivelEmpleados"
        Friend Shared ReadOnly select_empleado_file As String = "SELECT Valor AS NivelEmpleados FROM Opciones WHERE ValorCadena = 'NivelEmpleados'"
    End Class
    Friend NotInheritable Class Cte_GestionGarbelia
        ''' <summary>
        ''' Despite the names, Campo_valor2 reads datob and Descripcion reads datoa, the two columns
        ''' returned by select_Datos_Migracion.
        ''' </summary>
        Friend Shared ReadOnly Campo_valor2 As String = "datob"
        Friend Shared ReadOnly Descripcion As String = "datoa"
        Friend Shared ReadOnly select_Datos_Migracion As String = "SELECT datoa, datob FROM relaciones_fijas WHERE indice = 'PresentacionMigracion'"
    End Class
    ''' <summary>
    ''' It has backslashes on both sides so it fits between a base folder without a trailing
    ''' backslash and an image file name: folder &amp; "\Imagenes\" &amp; file.
    ''' </summary>
    Friend Shared ReadOnly PathImages As String = "\Imagenes\"
    Friend NotInheritable Class TorretraCamposConexion
        Friend Shared ReadOnly Empresa As String = "Empresa"
    End Class
    Friend NotInheritable Class TorretraMigraPresentacion
        Friend Shared ReadOnly ultimos_1a As String = "ULTIMO_AÑO"
        Friend Shared ReadOnly ultimos_2a As String = "ULTIMOS_2_AÑOS"
    End Class
    Friend Shared ReadOnly espacio As String = " "
End Class
Friend NotInheritable Class ConsultaModificacion
    Friend Shared ReadOnly Empleado_Apellido As String = "Apellidos"
    Friend Shared ReadOnly Empleado_ID As String = "Codigo"
    Friend Shared ReadOnly Empleado_Nombre As String = "Nombre"
    Friend Shared ReadOnly Empleados_Color As String = "Color"
    Friend Shared ReadOnly Empleados_Password As String = "Password"
    Friend Shared ReadOnly ImagenFile As String = "Foto"
    ''' <summary>
    ''' The column-name fields above match this query's columns. Rows come ordered by Nombre and
    ''' then Apellidos.
    ''' </summary>
    Friend Shared ReadOnly select_empleados As String = "SELECT Codigo, Nombre, Apellidos, Foto, Password, Empresa, Color FROM Empleados ORDER BY Nombre, Apellidos"
End Class
Friend NotInheritable Class RecursosCaja
    Friend Shared ReadOnly CajaNombres As String = "Mes"
    Friend Shared ReadOnly ImporteCaja As String = "Importe"
    Friend Shared ReadOnly sfCajaId As String = "SfCajaId"
    ''' <summary>
    ''' Ends after LIKE, so a quoted pattern must follow. Tipos.ImpresionGraficoxTipoVentaMensual
    ''' already carries its own single quotes.
    ''' </summary>
    Friend Shared ReadOnly sqlEstadoClidni_DelTodo As String = "DELETE FROM EstadoVentas WHERE Titulo LIKE "
    ''' <summary>
    ''' Opens a quoted first value for Tienda. The remaining four values must follow, and the list
    ''' must be closed with ")".
    ''' </summary>
    Friend Shared ReadOnly sqlEstadoVentasInsert As String = "INSERT INTO EstadoVentas (Tienda, Desde, Hasta, DesdeComparado, HastaComparado) VALUES ('"
End Class
' Las ventas por tipo de un año (y mes): facturas, tickets (la lista de caja) y abonos, por tipo de venta.
Friend NotInheritable Class Consulta
    Friend NotInheritable Class Condicion
        ''' <summary>
        ''' The month filters go by table, whatever their names suggest: ConFecha filters
        ''' cabecera_factura, ConFechaFactura filters cabecera_abono, and ConFechaListaCaja filters
        ''' cabecera_factura_1. Each must go with the Select query on the same table.
        ''' </summary>
        Friend Shared ReadOnly ConFecha As String = " AND Month(cabecera_factura.fechaventa) = "
        Friend Shared ReadOnly ConFechaFactura As String = " AND Month(cabecera_abono.fechaventa) = "
        Friend Shared ReadOnly ConFechaListaCaja As String = " AND Month(cabecera_factura_1.fechaventa) = "
    End Class
    Friend NotInheritable Class Insert
        Friend Shared ReadOnly LogOperacion_Cod As String = "INSERT INTO LogOperaciones (Codigo, Firma, Observaciones, Fecha, Usuario, Desde, Descripcion) VALUES ("
        ''' <summary>
        ''' Empties TotalesXTipoMes so that each run refills it from scratch before
        ''' Vacio.TotalesXtipoMes reads it.
        ''' </summary>
        Friend Shared ReadOnly TrancarTablaTotalesXMes As String = "DELETE FROM TotalesXTipoMes"
        Friend Shared ReadOnly inicioMovArticulos As String = "INSERT INTO MovimientosGraficos (Titulo) VALUES ("
    End Class
    Friend NotInheritable Class Order
        ''' <summary>
        ''' The endings also pair by table: SoloSalidasOrdenTipo goes with VentasMesXTipo,
        ''' SoloSalidasListaCajaOrdenTipo with VentasMesXTipoListaCaja, and
        ''' SoloSalidasListaCajaOrdenTipoDevol with FactuTotaVentas2Form.
        ''' </summary>
        Friend Shared ReadOnly SoloSalidasListaCajaOrdenTipo As String = " GROUP BY detalle_factura_1.tipo_venta ORDER BY detalle_factura_1.tipo_venta"
        Friend Shared ReadOnly SoloSalidasListaCajaOrdenTipoDevol As String = " GROUP BY detalle_abono.tipo_venta ORDER BY detalle_abono.tipo_venta"
        Friend Shared ReadOnly SoloSalidasOrdenTipo As String = " GROUP BY detalle_factura.tipo_venta ORDER BY detalle_factura.tipo_venta"
    End Class
    Friend NotInheritable Class [Select]
        ''' <summary>
        ''' Each query ends with "= " and is completed as query &amp; year &amp; optional month
        ''' condition &amp; its Order ending. For example: VentasMesXTipo &amp; year &amp; ConFecha
        ''' &amp; month &amp; SoloSalidasOrdenTipo gives one Total per tipo_venta for that month.
        ''' </summary>
        Friend Shared ReadOnly FactuTotaVentas2Form As String = "SELECT detalle_abono.tipo_venta AS Tipo, SUM(detalle_abono.precio) AS Total FROM cabecera_abono INNER JOIN detalle_abono ON detalle_abono.num_abono = cabecera_abono.numero WHERE Year(cabecera_abono.fechaventa) = "
        Friend Shared ReadOnly VentasMesXTipo As String = "SELECT detalle_factura.tipo_venta AS Tipo, SUM(detalle_factura.precio) AS Total FROM cabecera_factura INNER JOIN detalle_factura ON detalle_factura.num_factura = cabecera_factura.numero WHERE Year(cabecera_factura.fechaventa) = "
        Friend Shared ReadOnly VentasMesXTipoListaCaja As String = "SELECT detalle_factura_1.tipo_venta AS Tipo, SUM(detalle_factura_1.precio) AS Total FROM cabecera_factura_1 INNER JOIN detalle_factura_1 ON detalle_factura_1.num_factura = cabecera_factura_1.numero WHERE Year(cabecera_factura_1.fechaventa) = "
    End Class
    Friend NotInheritable Class Vacio
        Friend Shared ReadOnly TotalesXtipoMes As String = "SELECT Valor, Serie, Anio, Etiqueta FROM TotalesXTipoMes"
    End Class
End Class
Friend NotInheritable Class ConstantesBasesDeDatos
    Friend NotInheritable Class TablaResumenDiarioEmpleado
        ''' <summary>
        ''' Fecha is the alias that SQL.consultarMaxFechas gives to MAX(Fecha). If
        ''' ResumenDiarioEmpleado has no rows, that single row holds Null.
        ''' </summary>
        Friend Shared ReadOnly Columna_Fecha As String = "Fecha"
    End Class
    Friend NotInheritable Class TablaTiendas
        Friend Shared ReadOnly Columna_Cif As String = "cif"
        Friend Shared ReadOnly Columna_Empresa As String = "nombre"
    End Class
End Class
Friend NotInheritable Class Tipos
    Friend Shared ReadOnly Complementos As String = "COMPLEMENTOS"
    Friend Shared ReadOnly Confeccion As String = "CONFECCION"
    ''' <summary>
    ''' Unlike the other values in this class, this one includes its single quotes, so it can be
    ''' appended to SQL as a literal without adding QUOTE.
    ''' </summary>
    Friend Shared ReadOnly ImpresionGraficoxTipoVentaMensual As String = "'ImpresionGraficoTipoVentaMensual'"
    Friend Shared ReadOnly Patron As String = "PATRON"
    Friend Shared ReadOnly Senal As String = "SEÑAL"
End Class
Friend NotInheritable Class RecursosGraficos
    ''' <summary>
    ''' Ends after BETWEEN, so it is completed with a start literal, AND, and an end literal. HAVING
    ''' tests the earliest fechaventa of each month group against that range. The _Agrupadoras
    ''' variant reads cabecera_factura_1 instead of cabecera_factura.
    ''' </summary>
    Friend Shared ReadOnly GraficoCaja_Ventas As String = "SELECT COUNT(*) AS SfCajaId, SUM(total) AS Importe, Month(fechaventa) AS Mes FROM cabecera_factura GROUP BY Month(fechaventa) HAVING MIN(fechaventa) BETWEEN "
    Friend Shared ReadOnly GraficoCaja_Ventas_Agrupadoras As String = "SELECT COUNT(*) AS SfCajaId, SUM(total) AS Importe, Month(fechaventa) AS Mes FROM cabecera_factura_1 GROUP BY Month(fechaventa) HAVING MIN(fechaventa) BETWEEN "
    Friend Shared ReadOnly sqlVentasLinea_DelTodo As String = "DELETE FROM VentasLinea"
    ''' <summary>
    ''' Despite its name, this reads VentasLinea: SfCajaId, Importe and Mes as written from the caja
    ''' query, plus Anio, the column RecursosTexto.campoagrupador names.
    ''' </summary>
    Friend Shared ReadOnly sqlVentasLinea_Insert As String = "SELECT SfCajaId, Importe, Mes, Anio FROM VentasLinea"
End Class
Friend NotInheritable Class Tienda
    Friend Shared ReadOnly Complementos As String = "Complementos"
    Friend Shared ReadOnly Confeccion As String = "Confección"
    Friend Shared ReadOnly MobiliarioOficina As String = "Mobiliario de oficina"
End Class
' Los datos de la empresa y la fecha del último resumen diario de empleados; los formatos de gráfico del selector
' (barras "B", puntos "P").
Friend NotInheritable Class SQL
    Friend Shared ReadOnly consultarMaxFechas As String = "SELECT MAX(Fecha) AS Fecha FROM ResumenDiarioEmpleado"
    Friend Shared ReadOnly grafico_datosEmpresa As String = "SELECT nombre, cif FROM opciones"
    Friend Shared ReadOnly tipo_Grafico_CVMES As String = "P"
    Friend Shared ReadOnly tipo_grafico As String = "B"
End Class
Friend NotInheritable Class TConfGeneralEst
    Friend Shared ReadOnly NuevasVisitas As String = "NuevasVisitas"
    Friend Shared ReadOnly UsarFechasAlternativasVentas As String = "UsarFechasAlternativasVentas"
End Class
Friend NotInheritable Class Graficos_FC
    Friend NotInheritable Class Reporte
        ''' <summary>
        ''' These use the namespace.file.rdlc form of embedded report resource names; the
        ''' folder-style prefix must match the project's root namespace.
        ''' </summary>
        Friend Shared ReadOnly XTipoVenta As String = "Graficos.GraficoXTipoVentaComparado.rdlc"
        Friend Shared ReadOnly XTipoVentaBis As String = "Graficos.GraficoXTipoVenta.rdlc"
    End Class
End Class
Friend NotInheritable Class cGlobal
    Friend Shared ReadOnly frmDefault_fontName As String = "Microsoft Sans Serif"
End Class
Friend NotInheritable Class modIdioma
    Friend Shared ReadOnly ESP As String = "Castellano"
End Class
Friend NotInheritable Class TipoTienda
    Friend Shared ReadOnly Confeccion As String = "CONFECCION"
End Class
Friend NotInheritable Class Report
    Friend Shared ReadOnly AcumuladoVentas As String = "Acumulado de ventas"
End Class

' Los clientes que más compran de las facturas, los tickets y, en negativo, los abonos del periodo, en ListadoDia.
Friend NotInheritable Class Traduccion(Of T)
    ''' <summary>
    ''' All three sources are read through the alias c, so one Periodo and one Agrupar serve
    ''' invoices, tickets and credit notes alike. As Const values, their joins below are worked out
    ''' at compile time.
    ''' </summary>
    Private Const Clientes As String = "SELECT clientes.nombre & ' ' & clientes.apellidos AS NombreCliente, SUM(c.total) AS Total, Year(c.fechaventa) AS Anio FROM "
    Private Const Periodo As String = " AS c INNER JOIN clientes ON clientes.codigo = c.cliente WHERE c.fechaventa BETWEEN #"
    Private Const Agrupar As String = "# GROUP BY clientes.nombre, clientes.apellidos, Year(c.fechaventa)"
    Friend Shared ReadOnly BD_1 As String = "SELECT Importe, Cliente, Anio FROM ListadoDia"
    ''' <summary>
    ''' The full query is BD_2 &amp; from &amp; BD_3 &amp; to &amp; BD_4, for example …WHERE
    ''' c.fechaventa BETWEEN #&lt;from&gt;# AND #&lt;to&gt;# GROUP BY clientes.nombre,
    ''' clientes.apellidos, Year(c.fechaventa). Access reads # date literals as month/day/year.
    ''' </summary>
    Friend Shared ReadOnly BD_2 As String = Clientes & "cabecera_factura" & Periodo
    Friend Shared ReadOnly BD_3 As String = "# AND #"
    Friend Shared ReadOnly BD_4 As String = Agrupar
    Friend Shared ReadOnly BD_6 As String = "Anio"
    Friend Shared ReadOnly BD_7 As String = "Anio"
    Friend Shared ReadOnly BD_8 As String = Clientes & "cabecera_factura_1" & Periodo
    Friend Shared ReadOnly BD_9 As String = Agrupar
    ''' <summary>
    ''' Same shape over cabecera_abono. It still sums c.total as a positive amount, so any negative
    ''' sign for credit notes has to be applied after reading.
    ''' </summary>
    Friend Shared ReadOnly BD_10 As String = Clientes & "cabecera_abono" & Periodo
    Friend Shared ReadOnly BD_11 As String = Agrupar
    Friend Shared ReadOnly BD_13 As String = "INSERT INTO DatosListadoDia (Tienda, Desde, Hasta, DesdeComparado, HastaComparado) VALUES ("
    ''' <summary>
    ''' Completed as BD_14 &amp; title &amp; BD_15, which closes the quoted value.
    ''' </summary>
    Friend Shared ReadOnly BD_14 As String = "UPDATE DatosListadoDia SET Titulo = '"
    Friend Shared ReadOnly BD_15 As String = "'"
    ''' <summary>
    ''' These pair a query column with its ListadoDia column: Total from the queries goes into
    ''' Importe, and NombreCliente goes into Cliente. Anio keeps the same name on both sides.
    ''' </summary>
    Friend Shared ReadOnly campoBD_22 As String = "Importe"
    Friend Shared ReadOnly campoBD_23 As String = "Total"
    Friend Shared ReadOnly campoBD_25 As String = "Cliente"
    Friend Shared ReadOnly campoBD_26 As String = "NombreCliente"
    Friend Shared ReadOnly campoBD_27 As String = "Anio"
End Class

Friend NotInheritable Class GraficosR
End Class

Friend NotInheritable Class AccesoBD
    Friend Enum tipoAccesoBDD
        Windows
    End Enum
End Class

' Las búsquedas por número (traducir, StringTable, NumberTable): sus valores no están en este repositorio (se ocultaron
' al publicarlo); cada una devuelve el valor vacío de su tipo.
Friend Module TraduccionesOcultas
    Friend Function traducir(ByVal id As Integer) As String
        Return String.Empty
    End Function
End Module

Namespace Global.Reporting
    Friend NotInheritable Class StringTable
        Friend Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function [Get](ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function SeleccionaTextoCarpeta(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function DevuelveconD(ByVal id As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function Text(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class

    ''' <summary>
    ''' Every member returns 0, so a caller that divides by one of these results gets
    ''' DivideByZeroException for Integer, and Infinity or NaN for Single and Double.
    ''' </summary>
    Friend NotInheritable Class NumberTable
        Friend Shared Function GetInt32(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetNumber(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function [Get](ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetInteger(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetSingle(ByVal id As Integer) As Single
            Return 0
        End Function
        Friend Shared Function GetDouble(ByVal id As Integer) As Double
            Return 0
        End Function
        Friend Shared Function Value(ByVal id As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetValue(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace

Namespace My.Resources
    ' Los nombres de los informes de los gráficos de ventas por años y de los clientes que más compran.
    Friend Module Resources
        Friend ReadOnly GraficoMasVentas As String = "Graficos.GraficoMasVentas.rdlc"
        Friend ReadOnly GraficoVentasXAnyo As String = "Graficos.GraficoVentasXAnyo.rdlc"
    End Module

    ' Las piezas de las consultas del gráfico de ventas de un empleado: facturas, tickets (lista), abonos (devoluciones),
    ' pedidos y unidades (cantidades), por días de un mes o por meses de un año; la misma consulta lee la base y, si está,
    ' la plantilla de jornadas (Plantillas\VentasEmpleados.accdb).
    Friend NotInheritable Class Recursos
        ''' <summary>
        ''' The template connection string is built as AccesoBD_Windows_1 &amp; folder &amp;
        ''' carpetaPlantillas &amp; plantillaVentasEmpleados &amp; AccesoBD_Windows_2. The ACE 12.0
        ''' provider is the one that opens .accdb files.
        ''' </summary>
        Friend Shared ReadOnly AccesoBD_Windows_1 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
        Friend Shared ReadOnly AccesoBD_Windows_2 As String = ";Persist Security Info=False"
        ''' <summary>
        ''' This is the alias every sqlSelección… piece gives its date or month column.
        ''' </summary>
        Friend Shared ReadOnly cTfdocumentos As String = "FechaDocumento"
        Friend Shared ReadOnly carpetaPlantillas As String = "\Plantillas\"
        Friend Shared ReadOnly plantillaVentasEmpleados As String = "VentasEmpleados.accdb"
        ''' <summary>
        ''' Completed as Cabecera &amp; text &amp; sqlActualizaDesde &amp; from &amp;
        ''' sqlActualizaHasta &amp; to &amp; sqlActualizaFin. Each piece closes the quote opened by
        ''' the piece before it.
        ''' </summary>
        Friend Shared ReadOnly sqlActualizaCabecera As String = "UPDATE TablaGraficoEmpleado SET Cabecera = '"
        Friend Shared ReadOnly sqlActualizaDesde As String = "', Desde = '"
        Friend Shared ReadOnly sqlActualizaFin As String = "'"
        Friend Shared ReadOnly sqlActualizaHasta As String = "', Hasta = '"
        Friend Shared ReadOnly sqlActualizaTitulo As String = "UPDATE TablaGraficoEmpleado SET Titulo = '"
        Friend Shared ReadOnly sqlActualizaTituloFin As String = "'"
        Friend Shared ReadOnly sqlAño As String = " WHERE Year(cabecera_factura.fechaventa) = "
        Friend Shared ReadOnly sqlAñoCantidades As String = " WHERE Year(cabecera_factura.fechaventa) = "
        Friend Shared ReadOnly sqlAñoDevoluciones As String = " WHERE Year(cabecera_abono.fechaventa) = "
        Friend Shared ReadOnly sqlAñoLista As String = " WHERE Year(cabecera_factura_1.fechaventa) = "
        Friend Shared ReadOnly sqlAñoPedidos As String = " WHERE Year(fecha) = "
        Friend Shared ReadOnly sqlEmpleadoPedidos As String = " AND empleado = "
        ''' <summary>
        ''' Each sqlExtorno… piece opens a parenthesis that only the matching sqlParentesisCierre…
        ''' piece closes, so these two always go together, in the per-day form.
        ''' </summary>
        Friend Shared ReadOnly sqlExtorno As String = " AND (Month(cabecera_factura.fechaventa) = "
        Friend Shared ReadOnly sqlExtornoAno As String = " GROUP BY Month(cabecera_factura.fechaventa)"
        Friend Shared ReadOnly sqlExtornoAnoDevoluciones As String = " GROUP BY Month(cabecera_abono.fechaventa)"
        Friend Shared ReadOnly sqlExtornoAnoLista As String = " GROUP BY Month(cabecera_factura_1.fechaventa)"
        Friend Shared ReadOnly sqlExtornoAnoPedidos As String = " GROUP BY Month(fecha)"
        Friend Shared ReadOnly sqlExtornoDevoluciones As String = " AND (Month(cabecera_abono.fechaventa) = "
        Friend Shared ReadOnly sqlExtornoLista As String = " AND (Month(cabecera_factura_1.fechaventa) = "
        Friend Shared ReadOnly sqlExtornoPedidos As String = " AND (Month(fecha) = "
        Friend Shared ReadOnly sqlParentesisCierre As String = ") GROUP BY cabecera_factura.fechaventa"
        Friend Shared ReadOnly sqlParentesisCierreDevoluciones As String = ") GROUP BY cabecera_abono.fechaventa"
        Friend Shared ReadOnly sqlParentesisCierreLista As String = ") GROUP BY cabecera_factura_1.fechaventa"
        Friend Shared ReadOnly sqlParentesisCierrePedidos As String = ") GROUP BY fecha"
        Friend Shared ReadOnly sqlPedidos As String = " AND detalle_factura.codempleado = "
        Friend Shared ReadOnly sqlPedidosCantidades As String = " AND detalle_factura.codempleado = "
        Friend Shared ReadOnly sqlPedidosDevoluciones As String = " AND detalle_abono.codempleado = "
        Friend Shared ReadOnly sqlPedidosLista As String = " AND detalle_factura_1.codempleado = "
        ''' <summary>
        ''' A per-day query is built as sqlTotalVentasDía &amp; sqlSeleccionDías &amp; sqlAño &amp;
        ''' year &amp; sqlPedidos &amp; employee &amp; sqlExtorno &amp; month &amp;
        ''' sqlParentesisCierre, giving one Importe per fechaventa of that month. The per-month form
        ''' swaps in sqlSeleccionMeses and ends with sqlExtornoAno, with no parenthesis.
        ''' </summary>
        Friend Shared ReadOnly sqlSeleccionDías As String = "cabecera_factura.fechaventa AS FechaDocumento FROM cabecera_factura INNER JOIN detalle_factura ON detalle_factura.num_factura = cabecera_factura.numero"
        Friend Shared ReadOnly sqlSeleccionDíasDevoluciones As String = "cabecera_abono.fechaventa AS FechaDocumento FROM cabecera_abono INNER JOIN detalle_abono ON detalle_abono.num_abono = cabecera_abono.numero"
        Friend Shared ReadOnly sqlSeleccionDíasLista As String = "cabecera_factura_1.fechaventa AS FechaDocumento FROM cabecera_factura_1 INNER JOIN detalle_factura_1 ON detalle_factura_1.num_factura = cabecera_factura_1.numero"
        ''' <summary>
        ''' Orders read the pedidos table directly, with no join, and filter by its empleado column
        ''' through sqlEmpleadoPedidos rather than codempleado. They sum total via
        ''' sqlTotalPedidosDía.
        ''' </summary>
        Friend Shared ReadOnly sqlSeleccionDíasPedidos As String = "fecha AS FechaDocumento FROM pedidos"
        Friend Shared ReadOnly sqlSeleccionMeses As String = "Month(cabecera_factura.fechaventa) AS FechaDocumento FROM cabecera_factura INNER JOIN detalle_factura ON detalle_factura.num_factura = cabecera_factura.numero"
        Friend Shared ReadOnly sqlSeleccionMesesCantidades As String = "Month(cabecera_factura.fechaventa) AS FechaDocumento FROM cabecera_factura INNER JOIN detalle_factura ON detalle_factura.num_factura = cabecera_factura.numero"
        Friend Shared ReadOnly sqlSeleccionMesesDevoluciones As String = "Month(cabecera_abono.fechaventa) AS FechaDocumento FROM cabecera_abono INNER JOIN detalle_abono ON detalle_abono.num_abono = cabecera_abono.numero"
        Friend Shared ReadOnly sqlSeleccionMesesLista As String = "Month(cabecera_factura_1.fechaventa) AS FechaDocumento FROM cabecera_factura_1 INNER JOIN detalle_factura_1 ON detalle_factura_1.num_factura = cabecera_factura_1.numero"
        Friend Shared ReadOnly sqlSeleccionMesesPedidos As String = "Month(fecha) AS FechaDocumento FROM pedidos"
        Friend Shared ReadOnly sqlTablaAsTemporalLEEResultados As String = "SELECT Fecha, Leyenda, Importe FROM TablaGraficoEmpleado"
        Friend Shared ReadOnly sqlTablaAsTemporal_Vol As String = "DELETE FROM TablaGraficoEmpleado"
        Friend Shared ReadOnly sqlTotalDevolucionesDía As String = "SELECT SUM(detalle_abono.precio) AS Importe, "
        Friend Shared ReadOnly sqlTotalPedidosDía As String = "SELECT SUM(total) AS Importe, "
        ''' <summary>
        ''' Despite its name, this sums detalle_factura.unidades and belongs with the …Cantidades
        ''' pieces, which all read cabecera_factura and detalle_factura.
        ''' </summary>
        Friend Shared ReadOnly sqlTotalVentasDevolucionesCantidadesDía As String = "SELECT SUM(detalle_factura.unidades) AS Importe, "
        Friend Shared ReadOnly sqlTotalVentasDía As String = "SELECT SUM(detalle_factura.precio) AS Importe, "
        Friend Shared ReadOnly sqlTotalVentasListaDía As String = "SELECT SUM(detalle_factura_1.precio) AS Importe, "
    End Class
End Namespace
