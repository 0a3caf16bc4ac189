' Applies a daily ticket limit under DEMO licences, stamps generated values into invoice or
' delivery-note rows, and looks up Castellano texts for translation. ComprobarLimiteItems counts
' one day's TICKETS_HOTEL rows against a per-product ceiling. ModificarCad builds an update
' filtered by two values decoded for the table. Idiomas wraps a supplied OleDb connection before
' translating a form's controls. Option Compare Text makes every = string comparison here
' case-insensitive, so product names match regardless of case.
Option Compare Text
Imports System.Data.OleDb

Partial Public Class Utilidades1
    Private _database As ConexionBD

    Function ComprobarLimiteItems(tabla As String, fechaventa As Date) As Boolean
        Dim resultado As Boolean = True

        ' The limit is checked only for DEMO licences whose product name contains TPV or GESTCOB,
        ' and only for TICKETS_HOTEL; every other case returns True.
        If (tipo_programa.Contains("TPV") Or tipo_programa.Contains("GESTCOB")) And ObtenerTipoLic() = "DEMO" Then
            If tabla = "TICKETS_HOTEL" Then
                ' #1/1/1900# serves as the empty date and is replaced by the current moment.
                If fechaventa = #1/1/1900# Then fechaventa = Now
                ' Only tickets whose FECHA equals that day, embedded as a #MM/dd/yyyy# literal,
                ' are counted.
                Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader("select Count(*) from TICKETS_HOTEL where FECHA=#" + Format(fechaventa, "MM/dd/yyyy") + "#")
                If dtr.Read = True Then
                    ' maximo stays 0 when the product name matches neither list, so any count,
                    ' even 0, makes the result False.
                    Dim maximo As Integer = 0
                    If tipo_programa = "TPV" Or
                        tipo_programa = "TPV MAX (5 TERMINALES)" Or
                        tipo_programa = "TPV HOTEL (5 TERMINALES)" Or
                        tipo_programa = "TPV BAR (5 TERMINALES)" Or
                        tipo_programa = "TPV + GESTCOB" Or
                        tipo_programa = "TPV MINIMARKET" Or
                        tipo_programa = "TPV CLASICO + GESTCOB" Or
                        tipo_programa = "TPV CAJA REGISTRADORA" Or
                        tipo_programa = "TPV CAJA REGISTRADORA + GESTCOB" Or
                        tipo_programa = "TPV OPTICA-AUDITIVO" Or
                        tipo_programa = "TPV AUDITIVO" Or
                        tipo_programa = "TPV HIPERTIENDAS" Or
                        tipo_programa = "TPV CLASICO" Or
                        tipo_programa = "TPV GASOLINERAS" Or
                        tipo_programa = "TPV BANCARIO" Or
                        tipo_programa = "TPV RETAIL" Or
                        tipo_programa = "TPV CUADROS" Or
                        tipo_programa = "TPV MUEBLES" Or
                        tipo_programa = "TPV ONLINE" Or
                        tipo_programa = "TPV RESTAURANTE" Or
                        tipo_programa = "TPV CARNICERIA" Or
                        tipo_programa = "TPV FRUTERIA" Or
                        tipo_programa = "TPV BICICLETAS" Or
                        tipo_programa = "TPV MIDE Y CORTA" Then maximo = 400
                    ' Names in both lists, such as TPV + GESTCOB, get 400 either way.
                    If tipo_programa = "GESTCOB + TPV" Or
                         tipo_programa = "GESTCOB + TPV MAX" Or
                         tipo_programa = "TPV + GESTCOB" Or
                         tipo_programa = "TPV CLASICO + GESTCOB" Or
                         tipo_programa = "TPV CAJA REGISTRADORA + GESTCOB" Or
                         tipo_programa = "GESTCOB" Or
                         tipo_programa = "GESTCOB + TPV HOTEL" Then maximo = 400
                    ' Example: a TPV demo with 399 tickets that day returns True, while 400
                    ' returns False.
                    If dtr.Item(0) >= maximo Then
                        resultado = False
                    End If
                End If
                dtr.Close()
            End If
        End If
        Return resultado
    End Function
    Sub ModificarCad(tabla As String, fCad As Date)
        Dim campoID As String = ""
        Dim campoNum As String = ""
        Dim campoProc As String = ""
        Dim ftabla As String = DecodeChunks(disco_num, tabla)
        Dim fproc As String = DecodeChunks(ProcessCode, tabla)
        ' UCase makes the match case-insensitive; only FACTURAS and ALBARANES set the field names,
        ' and other tables leave all three empty.
        Select Case UCase(tabla)
            Case "FACTURAS"
                campoID = "FACTURA"
                campoNum = "SERIE"
                campoProc = "PROCEDENCIA"
            Case "ALBARANES"
                campoID = "ALBARAN"
                campoNum = "SERIE"
                campoProc = "PROCEDENCIA"
        End Select
        Dim campo As String = BuildSecuredToken("CAD", tabla)
        Dim values As String = ""
        ' Single quotes are doubled before each value is embedded in the SQL text.
        values = values + campoID + "='" + Replace(campo, "'", "''") + "'"
        values = values + campoID + "='" + Replace(DecodeChunks(FormatDateCode(fCad), tabla), "'", "''") + "'"
        ' Rows are selected where the series field equals the decoded disco_num value and the
        ' procedencia field equals the decoded ProcessCode value.
        _database.Update_BD_Local(tabla, values, " ", False, campoNum + "='" + Replace(ftabla, "'", "''") + "' AND " + campoProc + "='" + Replace(fproc, "'", "''") + "'", False, "", "", "", 0)
    End Sub

End Class
Partial Public Class Idiomas
    Dim Conex As ConexionBD
    Dim _conexion As OleDbConnection
    ''' <summary>
    ''' Conex must be set here because TraducirCampo queries through it.
    ''' </summary>
    Public Sub TraducirPrincipalWindows8(ByVal Conexion As System.Data.OleDb.OleDbConnection, ByRef form As Windows.Forms.Control)
        Conex = New ConexionBD(Conexion)
        TraducirControles(form)
    End Sub
    Private Function TraducirCampo(constante As String) As String
        ' Falls back to the constant itself when TRADUCIDO has no Castellano row for it.
        Dim textoCastellano As String = constante

        Dim dtr As DataTableReader = Conex.ConsultaBD_DataTableReader("select Castellano from TRADUCIDO where Constante='" + Replace(constante, "'", "''") + "' and Idioma='Castellano'")
        If dtr.Read Then
            textoCastellano = dtr.Item("Castellano")
        End If
        dtr.Close()
        Return textoCastellano
    End Function

End Class
