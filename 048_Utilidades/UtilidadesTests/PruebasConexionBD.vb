Imports Utilidades

''' <summary>
''' La ConexionBD que se compila (la copia de 016_ControlGastos): graba, modifica y borra con los campos
''' como se los pasan sus llamadores, y avisa de la consulta que falla.
''' </summary>
Public Class PruebasConexionBD
    Inherits PruebaConBaseDatos

    Private Function Paleta(id As Integer) As String
        Return CStr(Leer("SELECT padre_rgb & '|' & Hijo_RGB & '|' & fm_rgb FROM Paleta WHERE Id = " & id))
    End Function

    <Fact>
    Public Sub GrabaModificaYBorraConLosCamposComoLosEscribenSusLlamadores()
        Dim bd As New ConexionBD(cn)
        ' Como 045 y 019: campo = 'valor', separados por comas, sin coma al final.
        bd.Insert_BD_Local("Paleta", "Id = 1, padre_rgb = 'O''Neil', Hijo_RGB = '1;2;3'", "", False, "")
        ' Como 023 y 016: campo=valor, cada uno con su coma.
        bd.Insert_BD_Local("Paleta", "Id=2,padre_rgb=azul,Hijo_RGB=4;5,")
        Assert.Equal("O'Neil|1;2;3|", Paleta(1))
        Assert.Equal("azul|4;5|", Paleta(2))

        bd.Update_BD_Local("Paleta", "padre_rgb = 'rojo', fm_rgb = '7'", "", False, "Id = 2", True, "CAMBIO", "", "nota", 5)
        Assert.Equal("rojo|4;5|7", Paleta(2))
        Assert.Equal("O'Neil|1;2;3|", Paleta(1))
        Assert.Equal("CAMBIO|Paleta|Id = 2|nota|5", Leer("SELECT Codigo & '|' & Tabla & '|' & Condicion & '|' & LiteralNuevo & '|' & CodEmpleado FROM Incidencias"))

        bd.Delete_BD_Local("Paleta", "", False, "Id = 1")
        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM Paleta")))
        Assert.Equal("rojo|4;5|7", Paleta(2))
    End Sub

    <Fact>
    Public Sub UnCampoQueLaTablaNoTieneDejaLaTablaComoEstaba()
        Dim bd As New ConexionBD(cn)
        bd.Insert_BD_Local("Paleta", "Id = 1, padre_rgb = 'azul'")

        Assert.Throws(Of NullReferenceException)(Sub() bd.Insert_BD_Local("Paleta", "Id = 2, padre_rgb = 'rojo', Sombra = 'gris'"))
        Assert.Throws(Of NullReferenceException)(Sub() bd.Update_BD_Local("Paleta", "padre_rgb = 'rojo', Sombra = 'gris'", "", False, "Id = 1"))

        Assert.Equal(1L, CLng(Leer("SELECT COUNT(*) FROM Paleta")))
        Assert.Equal("azul||", Paleta(1))
    End Sub

    ' En una tienda migrada los llamadores pasan la tienda: la fila nueva la lleva en NumTienda y la modificación
    ' solo toca las filas de esa tienda.
    <Fact>
    Public Sub ConTiendaGrabaSuNumTiendaYModificaSoloSusFilas()
        Dim bd As New ConexionBD(cn)
        Ejecutar("INSERT INTO Secciones (Codigo, Nombre, NumTienda) VALUES (3, 'Bebidas', 'T2')")
        bd.Insert_BD_Local("Secciones", "Codigo = 3, Nombre = 'Postres'", "T1", False)
        bd.Update_BD_Local("Secciones", "Nombre = 'Cafés', fila = '2'", "T1", False, "Codigo = 3")
        Assert.Equal("Cafés|2|T1", Leer("SELECT Nombre & '|' & fila & '|' & NumTienda FROM Secciones WHERE NumTienda = 'T1'"))
        Assert.Equal("Bebidas||T2", Leer("SELECT Nombre & '|' & fila & '|' & NumTienda FROM Secciones WHERE NumTienda = 'T2'"))
    End Sub

    <Fact>
    Public Sub UnaConsultaQueFallaAvisaYDevuelveNothing()
        Dim bd As New ConexionBD(cn)
        Assert.Null(bd.ConsultaBD_DataTableReader("SELECT * FROM TablaQueNoExiste"))
        Assert.Equal(1, AvisosConsulta.Contestados)
    End Sub

    ' Como 008 y 004: la modificación con su sentencia entera y el borrado con su Where; con Migracion, la sentencia se
    ' guarda además en sqlextra.txt, junto al programa.
    <Fact>
    Public Sub LaSentenciaEnteraYElWhereDeSusLlamadoresConMigracionEnSqlextra()
        Dim bd As New ConexionBD(cn)
        Dim sqlextra As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ConexionBD).Assembly.Location), "sqlextra.txt")
        Dim antes As Integer = IO.File.ReadAllLines(sqlextra).Length
        bd.Insert_BD_Local("Paleta", "Id = 1, padre_rgb = 'azul'", "", True)
        bd.Update_BD_Local("Paleta", "Update Paleta set padre_rgb='verde'", "", True, "", True, "", "", "", 0)
        Assert.Equal("verde||", Paleta(1))
        bd.Delete_BD_Local("Paleta", "", True, "Where Id = 1")
        Assert.Equal(0L, CLng(Leer("SELECT COUNT(*) FROM Paleta")))
        Assert.Equal({"Paleta (Id , padre_rgb ) VALUES(1, 'azul')", "UPDATE Paleta SET padre_rgb='verde'", "DELETE FROM Paleta WHERE Id = 1"},
                     IO.File.ReadAllLines(sqlextra).Skip(antes))
    End Sub
End Class
