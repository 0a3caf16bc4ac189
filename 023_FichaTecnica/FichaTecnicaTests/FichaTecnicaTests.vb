' Opens the technical-card form for a client over a test database seeded with Ejecutar, then reads
' its controls by name through Ctl. Abrir shows the form and keeps an exception raised from
' ObtenerTipoLic during Show, so the loaded form can still be inspected. Con wraps each test body
' so the form is closed even when an assertion fails. Several tests also insert rows for client 8,
' so the assertions check that only client 7's data is listed.
Imports System.Windows.Forms

Public Class FichaTecnicaTests
    Inherits PruebaConBaseDatos

    ' Lo que abre 009_Clientes: FichaTecnica.frmPrincipal.Instance(conexión, disco, proc, tamaño, idioma, cliente, empleado).
    ' Al mostrarse (Shown) lee la licencia con Utilidades1.ObtenerTipoLic, que hoy lanza: la carga (Load) ya está hecha.
    Private licencia As Exception

    ''' <summary>
    ''' Builds the form through the shared Instance factory with drive "D", processor "P", an empty
    ''' language and employee 3.
    ''' </summary>
    Private Function Abrir(cliente As Long) As FichaTecnica.frmPrincipal
        Dim f = FichaTecnica.frmPrincipal.Instance(cn, "D", "P", New Utilidades.Redimensionar(cn, "D", "P"), "", cliente, 3)
        Try
            f.Show()
        Catch ex As Exception When ex.StackTrace.Contains("ObtenerTipoLic")
            licencia = ex
        End Try
        Return f
    End Function

    ''' <summary>
    ''' The Finally block closes the form even when the assertion body throws, so no open form
    ''' carries over into the next test.
    ''' </summary>
    Private Sub Con(cliente As Long, prueba As Action(Of FichaTecnica.frmPrincipal))
        Dim f = Abrir(cliente)
        Try
            prueba(f)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Abrir_MuestraElClienteSusCaracteristicasYLasListasDeLosCombos()
        ' The row for client 8 must not appear. The combos take only Presupuestos_Lineas rows with
        ' pos=1, so 'Liso' at pos 2 is left out and each list holds one item.
        Ejecutar("INSERT INTO CLIENTES (id, Nombre, Apellidos) VALUES (7, 'Ana', 'Ruiz')",
                 "INSERT INTO OrdenesCaracteristicas (id, idCliente, Textura, Caracteristicas, Patologias, Color, FechaHora) VALUES (1, 7, 'Fino', 'Graso', 'Ninguna', 'Castaño', #2024-05-01#)",
                 "INSERT INTO OrdenesCaracteristicas (id, idCliente, Textura) VALUES (2, 8, 'Grueso')",
                 "INSERT INTO Presupuestos_Lineas (pos, Textura, Caracteristicas, Lesiones, Color) VALUES (1, 'Rizado', 'Seco', 'Caspa', 'Rubio')",
                 "INSERT INTO Presupuestos_Lineas (pos, Textura) VALUES (2, 'Liso')")
        Con(7, Sub(f)
                   ' The label joins Nombre and Apellidos with one space.
                   Assert.Equal("Ana Ruiz", Ctl(Of Label)(f, "lblNomCliente").Text)
                   Dim grid = Ctl(Of DataGridView)(f, "gridCaracteristicas")
                   Assert.Equal("Fino", grid.Rows(0).Cells("Textura").Value)
                   Assert.Equal({"Rizado"}, Ctl(Of ComboBox)(f, "cbTextura").Items.Cast(Of Object).Select(Function(x) CStr(x)).ToArray())
                   Assert.Equal({"Caspa"}, Ctl(Of ComboBox)(f, "cbPatologia").Items.Cast(Of Object).Select(Function(x) CStr(x)).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub Abrir_SeDetieneEnLaLecturaDeLaLicencia()
        ' This passes only if Show threw from ObtenerTipoLic. Otherwise licencia stays Nothing.
        Con(7, Sub(f) Assert.NotNull(licencia))
    End Sub

    <Fact>
    Public Sub TrabajosColor_ListaLosTrabajosDeColorDeLaFichaDelCliente()
        ' The second row belongs to card 8, so only 'Tinte 6.1' should be listed.
        Ejecutar("INSERT INTO FT_COLOR_DETALLE (FT_COD_COLOR_DETALLE, FT_COD_FICHA, FT_PROD, FT_CANT, FT_RAIZ, FT_FECHA) VALUES (4, 7, 'Tinte 6.1', '30', 'Sí', #2024-05-02#)",
                 "INSERT INTO FT_COLOR_DETALLE (FT_COD_COLOR_DETALLE, FT_COD_FICHA, FT_PROD) VALUES (5, 8, 'Otro')")
        Con(7, Sub(f)
                   Ctl(Of Button)(f, "cmdTrabajosColor").PerformClick()
                   Dim grid = Ctl(Of DataGridView)(f, "gridColor")
                   Assert.True(Ctl(Of Panel)(f, "frTrabajosColor").Visible)
                   ' IsNewRow rows are skipped so the grid's blank entry row is not counted.
                   Assert.Equal({"Tinte 6.1"}, grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Producto").Value)).ToArray())
                   Assert.Equal("4", CStr(grid.Rows(0).Cells("codigoCol").Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub TrabajosMoldeados_ListaLosMoldeadosConElNombreDeSuZona()
        ' The assertions expect zone code 'L' to show as the text of cmdZonaL and a heat value of
        ' -1 to show as "+".
        Ejecutar("INSERT INTO FT_MOLDEADOS (FT_COD_LINEA, FT_COD_FICHA, FT_TIPO_MOLDEADO, FT_TIPO_MOLDE, FT_CALOR, FT_FECHA) VALUES (2, 7, 'L', 'Rulo 12', -1, #2024-05-03#)")
        Con(7, Sub(f)
                   Ctl(Of Button)(f, "cmdTrabajosMoldeados").PerformClick()
                   Dim fila = Ctl(Of DataGridView)(f, "gridMoldeados").Rows(0)
                   Assert.Equal("Rulo 12", fila.Cells("TipoMolde").Value)
                   Assert.Equal(Ctl(Of Button)(f, "cmdZonaL").Text, fila.Cells("Zona").Value)
                   Assert.Equal("+", fila.Cells("Calor").Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub Observaciones_ListaLasObservacionesDelClienteConSuFecha()
        ' EMPLEADO holds the client code as text. The row for '8' must be excluded, which leaves a
        ' single group.
        Ejecutar("INSERT INTO Observaciones (CODIGO, EMPLEADO, SWNUEVAVISITA, FECHAREALIZACION, DESCRIPCION) VALUES (1, '7', 0, '01/05/2024', 'Alergia al amoniaco')",
                 "INSERT INTO Observaciones (CODIGO, EMPLEADO, SWNUEVAVISITA, FECHAREALIZACION, DESCRIPCION) VALUES (2, '8', 0, '02/05/2024', 'De otro cliente')")
        Con(7, Sub(f)
                   Ctl(Of Button)(f, "cmdObservaciones").PerformClick()
                   Dim filas = Ctl(Of DataGridView)(f, "lb_Observaciones").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
                   Assert.Single(filas)
                   ' Cell 1 holds the date only on a group's first row. Cell 2 carries the
                   ' employee label prefix, hence Contains.
                   Assert.Equal("01/05/2024", CStr(filas(0).Cells(1).Value))
                   Assert.Contains("Alergia al amoniaco", CStr(filas(0).Cells(2).Value))
               End Sub)
    End Sub

    <Fact>
    Public Sub Observaciones_SinFechaSeListanYCadaNuevaEmpiezaSuFila()
        ' Both rows have a null date and employee '7', so they merge into one group. Code 2 comes
        ' first under CODIGO DESC. Code 1 has SWNUEVAVISITA -1, which adds the marker. The
        ' wrapping cuts before "Observación: ", so the second grid row starts with it.
        Ejecutar("INSERT INTO Observaciones (CODIGO, EMPLEADO, SWNUEVAVISITA, DESCRIPCION) VALUES (2, '7', 0, 'Tinte suave')",
                 "INSERT INTO Observaciones (CODIGO, EMPLEADO, SWNUEVAVISITA, DESCRIPCION) VALUES (1, '7', -1, 'Alergia al amoniaco')")
        Con(7, Sub(f)
                   Dim filas = Ctl(Of DataGridView)(f, "lb_Observaciones").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToList()
                   Assert.Equal(2, filas.Count)
                   Assert.Equal("Observación: Alergia al amoniaco", CStr(filas(1).Cells(2).Value))
               End Sub)
    End Sub
End Class
