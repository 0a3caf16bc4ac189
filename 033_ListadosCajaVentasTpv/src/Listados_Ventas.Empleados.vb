' Builds the sales-by-employee listing as a sequence of bdInformes.GrabacionBD calls, driven
' entirely by fields of the partial class. codEmpleado chooses between looping over every row of
' an employee query and handling one employee. totalizado chooses the totalled or the detailed
' per-employee routine and the matching _Compartidas routine. After that come a summary row with
' Emp_Nombre and the Desde/Hasta dates, an optional store row when migracion is set, and a block
' of parameter rows when idiomaTrad differs from a pooled string. All literal text comes from
' StringPool.DecodeString by index.
Imports Resources

Partial Public Class Listados_Ventas

    'Variables generales

#Region "VENTAS X EMPLEADOS"

    ''' <summary>
    ''' Takes no parameters, so Desde, Hasta, List_Completo, tiendaSel, codEmpleado, nombreEmpleado,
    ''' totalizado, migracion and idiomaTrad must be set before calling. GrabacionBD receives its
    ''' strings in the order of the calls below.
    ''' </summary>
    Public Sub CrearListadoVentasxEmpleados()
        Dim indiceMsg As Integer
        ' This call is made before any employee routine runs, so its string reaches GrabacionBD
        ' ahead of all per-employee output.
        indiceMsg = bdInformes.GrabacionBD(StringPool.DecodeString(121))

        ' A codEmpleado of -1 selects the loop over every row of the employee query. Any other
        ' value runs only that employee, with nombreEmpleado as its name.
        If codEmpleado = -1 Then
            Dim dtrCodEmp As DataTableReader
            dtrCodEmp = SalesDatabase.ConsultaBD_DataTableReader(StringPool.DecodeString(173511))

            While dtrCodEmp.Read()
                If totalizado Then
                    ' Each row's code column is converted to Long and its name column to String.
                    ' Both branches get the same two values, so totalizado only picks which
                    ' routine receives them.
                    CrearListadoVentasxEmpleadoIndividualTotalizado(Desde, Hasta, List_Completo, tiendaSel, CType(dtrCodEmp(StringPool.DecodeString(15234)), Long), CStr(dtrCodEmp(StringPool.DecodeString(5935))))
                Else
                    CrearListadoVentasxEmpleadoIndividualDetallado(Desde, Hasta, List_Completo, tiendaSel, CType(dtrCodEmp(StringPool.DecodeString(15234)), Long), CStr(dtrCodEmp(StringPool.DecodeString(5935))))
                End If
            End While

            ' Runs once after the loop, not once per employee, and passes -1. For example, three
            ' query rows give three per-employee calls and then this single call. An empty result
            ' gives only this call.
            If totalizado Then
                CrearListadoVentasxEmpleadoIndividualTotalizado_Compartidas(-1)
            Else
                CrearListadoHistoricoXEmpleadosDetallado_Compartidas(-1)
            End If
        Else
            If totalizado Then
                CrearListadoVentasxEmpleadoIndividualTotalizado(Desde, Hasta, List_Completo, tiendaSel, codEmpleado, nombreEmpleado)
                ' For a single employee, the _Compartidas routine receives that employee's code
                ' instead of -1.
                CrearListadoVentasxEmpleadoIndividualTotalizado_Compartidas(codEmpleado)
            Else
                CrearListadoVentasxEmpleadoIndividualDetallado(Desde, Hasta, List_Completo, tiendaSel, codEmpleado, nombreEmpleado)
                CrearListadoHistoricoXEmpleadosDetallado_Compartidas(codEmpleado)
            End If
        End If

        Dim indice As Integer

        ' Built from Emp_Nombre, espacio and both dates in short-date form, so the date text
        ' follows the current culture's format.
        indice = bdInformes.GrabacionBD(StringPool.DecodeString(1970) & Emp_Nombre & StringPool.DecodeString(2031) & espacio & StringPool.DecodeString(22248) & Desde.ToShortDateString() & StringPool.DecodeString(22313) & Hasta.ToShortDateString() & StringPool.DecodeString(7637))

        ' The store row is added only when migracion is True, with tiendaSel placed between two
        ' pooled strings.
        If migracion Then
            bdInformes.GrabacionBD(StringPool.DecodeString(2282) & tiendaSel & StringPool.DecodeString(1098))
        End If

        'Parametros del usuario
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            ' Each parameter row joins a pooled prefix, a value that DbQueries.GetOrCreateValue
            ' returns from SalesDatabase for a pooled key, and a pooled suffix. The next two rows
            ' also append Desde and Hasta.
            bdInformes.GrabacionBD(StringPool.DecodeString(173681) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(173738)) & StringPool.DecodeString(1098))
            Dim descLiq As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(173795) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & Desde.ToShortDateString() & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(33340) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & Hasta.ToShortDateString() & StringPool.DecodeString(1098))
            Dim cliente As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(33242) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(7950)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(64723) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            Dim direc As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(33134) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(173852)) & StringPool.DecodeString(1098))
            Dim pob As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(33020) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32070)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(64858) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(173861)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32353)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(173874)) & StringPool.DecodeString(1098))
            Dim cat As Integer = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(119085)) & StringPool.DecodeString(1098))
            ' This is the last parameter row. When idiomaTrad equals the pooled string, the whole
            ' block is skipped and the method ends after the summary and optional store rows.
            bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32279)) & StringPool.DecodeString(1098))
        End If
    End Sub

#End Region

End Class
