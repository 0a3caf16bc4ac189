' Maintains an Access database that sits in the application folder. On load, ObtenerNombreBD looks
' for a marker file to choose the database name and password. Every later method builds its own
' ACE OLE DB connection string from those two fields, so nothing can reach the database until a
' marker has been found. The buttons compact and back up the file, clear temporary tables, start
' repair or install batch files, read an Office registry value and repair invoice data. The main
' repair runs from a date-range dialog into ComprbarIntegridad, which calls
' RecalcularImpuestosDetalles for each line; that in turn uses ObtenerValorImpuesto and
' TruncarATresDecimales. Long jobs run on the UI thread and report their progress through Label3,
' Panel5 and pgbEliminando.
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.Win32
Public Class Form1
    ''' <summary>
    ''' Set while Button8_Click waits for the recovery batch; its polling loop keeps spinning until
    ''' this turns False.
    ''' </summary>
    Dim enEjecucion As Boolean
    ''' <summary>
    ''' Database file name, relative to Application.StartupPath and including ".mdb". It stays empty
    ''' when no marker file is found, and every connection string and every "select a client" check
    ''' depends on it.
    ''' </summary>
    Dim nombreEmpresaBD As String = ""
    ''' <summary>
    ''' Database password appended to every connection string. ObtenerNombreBD sets it together with
    ''' nombreEmpresaBD.
    ''' </summary>
    Dim nombreConjuntoBases As String = ""
    ''' <summary>
    ''' Filled by BorrarFacturacione from Empresa and then EmpresaF. It is never reset between
    ''' calls, so a missing row leaves the value from an earlier call.
    ''' </summary>
    Public claveCertificado As String = ""
    Public Nombrecertificado As String = ""
    ''' <summary>
    ''' Cached result of TieneActivadoTicketbai. It is returned unchanged when the query fails or
    ''' finds no row.
    ''' </summary>
    Dim TieneTicketbai As Boolean = False

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run first, because the name tests below and every database method read the fields
        ' it sets.
        ObtenerNombreBD()
        ' The tests are case-insensitive substring checks on the file name, so any name containing
        ' one of these fragments takes this branch.
        If nombreEmpresaBD.ToLower.Contains("pruebas_seltedex") Or nombreEmpresaBD.ToLower.Contains("rallano") Or nombreEmpresaBD.ToLower.Contains("gallano") Then
            MostrarBotonesIntegridadventas()
        ElseIf nombreEmpresaBD.ToLower.Contains("gallano_2022") Or nombreEmpresaBD.ToLower.Contains("gallano_prueba") Then
            'No hay que activar nada aqui
        Else
            ' Button10 and Button11 are moved to the positions of the two integrity buttons, so
            ' they appear in the same slots on screen.
            Button10.Location = cmdNumIntegridad.Location
            Button11.Location = cmdIntegridad.Location
            ' This opens the database, so when no database was found it returns False and both
            ' buttons stay hidden.
            If TieneActivadoTicketbai() Then
                Button10.Visible = True
                Button11.Visible = True
            End If
            lblDinDep.Visible = True 'BOTON PARA COMPROBAR ABONOS RESERVA DE SALDO
            btnDindep.Visible = True 'BOTON PARA COMPROBAR ABONOS RESERVA DE SALDO
        End If
    End Sub

    ''' <summary>
    ''' Reads the Ticketbai column of the first CElemental row. A value equal to the text "False"
    ''' gives False, and any other value gives True. Errors are swallowed and the cached field is
    ''' returned, so a failed open yields whatever the field held before (False at startup).
    ''' </summary>
    Public Function TieneActivadoTicketbai() As Boolean
        Dim conexion As OleDbConnection = Nothing
        Dim cadenaConexionConAcces As String
        ' With an empty nombreEmpresaBD the data source is the application folder itself, so Open
        ' throws and the empty Catch absorbs the exception.
        cadenaConexionConAcces = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
          "Data Source=" & Application.StartupPath & "\" & nombreEmpresaBD & ";Jet OLEDB:Database Password=" & nombreConjuntoBases & ";"
        Dim myCommand As New OleDbCommand
        Try
            conexion = New OleDbConnection(cadenaConexionConAcces)
            conexion.Open()
            If conexion.State = ConnectionState.Open Then
                Dim SQL As String
                Dim dr As OleDbDataReader
                SQL = "select Ticketbai from CElemental "
                myCommand = New OleDbCommand(SQL, conexion)
                dr = myCommand.ExecuteReader()
                If dr.Read Then
                    ' Late-bound comparison of the column value with the string "False".
                    If dr("Ticketbai") = "False" Then
                        TieneTicketbai = False
                    Else
                        TieneTicketbai = True
                    End If
                End If
                dr.Close()
            End If
            ' The connection is closed here and again in Finally; a second Close on an
            ' OleDbConnection has no effect.
            conexion.Close()
        Catch ex As Exception
        Finally
            If conexion IsNot Nothing Then conexion.Close()
        End Try
        Return TieneTicketbai
    End Function

    ''' <summary>
    ''' Chooses the database by checking the application folder for marker files in a fixed order.
    ''' The first marker found wins: a marker named X_clsDatosOtros.mdb selects X_clsDatos.mdb, so
    ''' the marker and the database are different files. The password comes in three groups that
    ''' depend on the branch taken. When no marker exists, both fields keep their earlier values
    ''' (empty at startup).
    ''' </summary>
    Public Sub ObtenerNombreBD()
        If File.Exists(Application.StartupPath & "\Prueba_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Prueba_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Prueba_seltedex_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Prueba_seltedex_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Rallano_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Rallano_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Regimen_especial_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Regimen_especial_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Cooperativa_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Cooperativa_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Bares_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Bares_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Venta_stock_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Venta_stock_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\De_Prueba_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "De_Prueba_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\De_copia_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "De_copia_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Fucsia_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Fucsia_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\DrareLix_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "DrareLix_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Clientes_Prueba_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Clientes_Prueba_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Hiper_Telsalor_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Hiper_Telsalor_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\PROSPECT_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "PROSPECT_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Torvalix_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Torvalix_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\D_Valnero_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "D_Valnero_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\CaltaRo_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "CaltaRo_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Quaveren_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Quaveren_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Quaveren_Pure_Sylabex_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Quaveren_Pure_Sylabex_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\NorvaDex_Consol_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "NorvaDex_Consol_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Beneficios_Maestros_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Beneficios_Maestros_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Gastos_Hotel_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Gastos_Hotel_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\AlroRio_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "AlroRio_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_Desarrollos_Pendientes_R.S_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_Desarrollos_Pendientes_R.S_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Bralerio_Hotel_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Bralerio_Hotel_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Gestión_de_ventas_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Gestión_de_ventas_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Ixrenix_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Ixrenix_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Dintel_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Dintel_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_Lorvirix_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_Lorvirix_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_1_IXNENO_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_1_IXNENO_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_1__TPV_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_1__TPV_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\RENTELIO_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "RENTELIO_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\GarviNex_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "GarviNex_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\ObroNor_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "ObroNor_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\3_Null_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "3_Null_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\SyvaDor_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "SyvaDor_clsDatos.mdb"
            nombreConjuntoBases = "valnero"
        ElseIf File.Exists(Application.StartupPath & "\Lorvazo_Mas_Especial_clsDatosOtros.mdb") Then
            ' From here on the password group changes, so each new branch must pair its marker
            ' with the password of its own database.
            nombreEmpresaBD = "Lorvazo_Mas_Especial_clsDatos.mdb"
            nombreConjuntoBases = "rallano"
        ElseIf File.Exists(Application.StartupPath & "\Comercial_Brivanix_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Comercial_Brivanix_clsDatos.mdb"
            nombreConjuntoBases = "rallano"
        ElseIf File.Exists(Application.StartupPath & "\Restaurante_Demo_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Restaurante_Demo_clsDatos.mdb"
            nombreConjuntoBases = "rallano"
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_Valdero_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_Valdero_clsDatos.mdb"
            nombreConjuntoBases = "rallano"
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_Rest_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_Rest_clsDatos.mdb"
            nombreConjuntoBases = "rallano"
        ElseIf File.Exists(Application.StartupPath & "\MileDex_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "MileDex_clsDatos.mdb"
            nombreConjuntoBases = "rallano"
        ElseIf File.Exists(Application.StartupPath & "\DormeVo_clsDatosOtros.mdb") Then
            ' These branches also show the integrity buttons directly, before Form1_Load applies
            ' its own name tests.
            nombreEmpresaBD = "DormeVo_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\Quarelio_co_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Quarelio_co_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_02_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_02_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\Otros_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Otros_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_Primera_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_Primera_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_Quaveren_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_Quaveren_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\Pruebas_Prueba_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "Pruebas_Prueba_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\GallaNo_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "GallaNo_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        ElseIf File.Exists(Application.StartupPath & "\GallaNo_2022_clsDatosOtros.mdb") Then
            nombreEmpresaBD = "GallaNo_2022_clsDatos.mdb"
            nombreConjuntoBases = "elratix"
            MostrarBotonesIntegridadventas()
        End If
    End Sub

    ''' <summary>
    ''' Only ever makes the two integrity buttons visible; nothing in this form hides them again.
    ''' </summary>
    Public Sub MostrarBotonesIntegridadventas()
        cmdIntegridad.Visible = True
        cmdNumIntegridad.Visible = True
    End Sub

    ''' <summary>
    ''' Compacts the database into a temporary copy and then swaps the files. The original becomes a
    ''' backup stamped with today's day, month and year, and the compacted copy takes the original
    ''' name. When Verifactu.mdb exists it goes through the same swap with an empty password. Two
    ''' buttons share this handler.
    ''' </summary>
    Private Sub btnCompactar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompactar.Click, Button3.Click
        ' The names below add ".mdb" themselves, and the field already ends in it.
        Dim nombreEmpresaBD As String = Path.GetFileNameWithoutExtension(Me.nombreEmpresaBD)
        Try
            ' The length is 0 when no marker was found at load time.
            If nombreEmpresaBD.Length > 0 Then
                Label3.Text = "Renombrando antes de compactar..."
                Label3.Refresh()
                Panel5.Visible = True

                ' "<name>_.mdb" is the destination passed to CopiarBasedeDatos for the compacted
                ' copy.
                Dim archivoeliminar As String = Application.StartupPath & "\" & nombreEmpresaBD & ".mdb"
                Dim archivoeliminar2 As String = Application.StartupPath & "\" & nombreEmpresaBD & "_.mdb"
                pgbEliminando.Value = 10

                'PARA HACERLO RAPIDO RENOMBRO EL ORIGINAL POR LOS TEMPORALES
                Call CopiarBasedeDatos(archivoeliminar, nombreConjuntoBases, archivoeliminar2, nombreConjuntoBases, TipoCopiaBaseDatos.CompactarBaseDatos, True)
                pgbEliminando.Value = 50
                ' Day and month are not zero-padded, so backups are named "<name>_D_M_YYYY.mdb".
                ' An existing backup with today's name is deleted first because RenameFile throws
                ' when the target name is taken. A second run on the same day therefore replaces
                ' the earlier backup.
                If File.Exists(Application.StartupPath & "\" & nombreEmpresaBD & "_" & DateTime.Now.Day & "_" & DateTime.Now.Month & "_" & DateTime.Now.Year & ".mdb") Then
                    My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\" & nombreEmpresaBD & "_" & DateTime.Now.Day & "_" & DateTime.Now.Month & "_" & DateTime.Now.Year & ".mdb")
                End If
                pgbEliminando.Value = 75
                ' RenameFile takes only the new file name, not a path, so the file stays in the
                ' application folder. The original must be moved aside before the compacted copy
                ' can take its name.
                My.Computer.FileSystem.RenameFile(archivoeliminar, nombreEmpresaBD & "_" & DateTime.Now.Day & "_" & DateTime.Now.Month & "_" & DateTime.Now.Year & ".mdb")
                My.Computer.FileSystem.RenameFile(archivoeliminar2, nombreEmpresaBD & ".mdb")
                Dim archivoV As String = Application.StartupPath & "\Verifactu.mdb"
                Dim archivoVe As String = Application.StartupPath & "\Verifactu_.mdb"

                If File.Exists(archivoV) Then
                    ' Empty password strings are passed for both the source and the destination of
                    ' the Verifactu copy.
                    Call CopiarBasedeDatos(archivoV, "", archivoVe, "", TipoCopiaBaseDatos.CompactarBaseDatos, True)
                    If File.Exists(Application.StartupPath & "\Verifactu_" & DateTime.Now.Day & "_" & DateTime.Now.Month & "_" & DateTime.Now.Year & ".mdb") Then
                        My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\Verifactu_" & DateTime.Now.Day & "_" & DateTime.Now.Month & "_" & DateTime.Now.Year & ".mdb")
                    End If
                    My.Computer.FileSystem.RenameFile(archivoV, "Verifactu_" & DateTime.Now.Day & "_" & DateTime.Now.Month & "_" & DateTime.Now.Year & ".mdb")
                    My.Computer.FileSystem.RenameFile(archivoVe, "Verifactu.mdb")
                End If

                pgbEliminando.Value = 100
                Label3.Text = "Trabajo finalizado."
                Label3.Refresh()
                Dim resul As DialogResult = MessageBox.Show("Se ha compactado la base de datos.")
            Else
                Dim resul As DialogResult = MessageBox.Show("Debe seleccionar un cliente")
            End If
        Catch ex As Exception
            ' Shows the inner exception's message when there is one, otherwise the exception's own
            ' message. Any files renamed before the failure stay renamed.
            If ex.InnerException Is Nothing Then
                Dim resul As DialogResult = MessageBox.Show(ex.Message)
            Else
                Dim resul As DialogResult = MessageBox.Show(ex.InnerException.Message)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, clears temporary data in the open database. It removes certificate
    ''' leftovers through BorrarFacturacione, empties two temporary tables chosen by the database
    ''' name, and deletes old tsubcta rows. Button2 shares this handler.
    ''' </summary>
    Private Sub btnLimpiarTemporales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiarTemporales.Click, Button2.Click
        If nombreEmpresaBD.Length > 0 Then
            Dim mensaje As String
            mensaje = "Se borraran los temporales de informes de facturacion, pedido y tickets.."
            ' Only a Yes answer does anything; No leaves everything as it was and shows no
            ' message.
            Select Case MsgBox(mensaje, vbYesNo, "Aviso")
                Case vbYes
                    Label3.Text = "Limpiando temporal..."
                    Label3.Refresh()
                    Panel5.Visible = True

                    Dim conexion As OleDbConnection
                    Dim cadenaConexionConAcces As String
                    cadenaConexionConAcces = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
                      "Data Source=" & Application.StartupPath & "\" & nombreEmpresaBD & ";Jet OLEDB:Database Password=" & nombreConjuntoBases & ";"
                    Try
                        conexion = New OleDbConnection(cadenaConexionConAcces)
                        conexion.Open()
                        If conexion.State = ConnectionState.Open Then
                            pgbEliminando.Value = 25
                            ' Runs on the same open connection, before the table deletes.
                            BorrarFacturacione(conexion)

                            Dim cmd As OleDbCommand
                            Dim cont As Integer
                            ' Uses the same substring tests as Form1_Load. Names that match empty
                            ' pedifact and facxsera; all other names empty temptfpi and ttemptpvd.
                            If nombreEmpresaBD.ToLower.Contains("pruebas_seltedex") Or nombreEmpresaBD.ToLower.Contains("rallano") Or nombreEmpresaBD.ToLower.Contains("gallano") Or nombreEmpresaBD.ToLower.Contains("gallano_2022") Or nombreEmpresaBD.ToLower.Contains("gallano_prueba") Then
                                cmd = New OleDbCommand("Delete FROM pedifact", conexion)
                                cont = cmd.ExecuteNonQuery
                                cmd.Dispose()
                                pgbEliminando.Value = 50
                                cmd = New OleDbCommand("delete from facxsera", conexion)
                                cont = cmd.ExecuteNonQuery
                                cmd.Dispose()
                            Else
                                cmd = New OleDbCommand("Delete FROM temptfpi", conexion)
                                cont = cmd.ExecuteNonQuery
                                cmd.Dispose()
                                pgbEliminando.Value = 50
                                cmd = New OleDbCommand("delete from ttemptpvd", conexion)
                                cont = cmd.ExecuteNonQuery
                                cmd.Dispose()
                            End If
                            pgbEliminando.Value = 75
                            Dim fmt As String
                            fmt = "yyyy-MM-dd"
                            ' Deletes tsubcta rows whose Uempresa1 is empty and whose Ufecha is
                            ' more than 60 days before today. The date is written as an Access
                            ' #yyyy-MM-dd# literal, which does not depend on the machine's
                            ' day/month order. Rows with a null Uempresa1 do not match ='' and are
                            ' kept.
                            cmd = New OleDbCommand("DELETE FROM tsubcta where Uempresa1='' and Ufecha<#" & Format((Date.Now.AddDays(-60)), fmt) & "#", conexion)
                            cont = cmd.ExecuteNonQuery
                            cmd.Dispose()
                            pgbEliminando.Value = 100
                        End If
                        conexion.Close()
                        conexion.Dispose()
                        Label3.Text = "Trabajo finalizado."
                        Label3.Refresh()
                        Dim resul As DialogResult = MessageBox.Show("Se han borrado los temporales.")
                    Catch ex As Exception
                        ' Shows the full exception text, including the stack trace; the progress
                        ' bar stays wherever it stopped.
                        MsgBox(ex.ToString)
                    End Try

            End Select
        Else
            Dim resul As DialogResult = MessageBox.Show("Debe seleccionar un cliente")
        End If
    End Sub

    ''' <summary>
    ''' Loads the certificate name and key from Empresa, then lets a row in EmpresaF override them.
    ''' When both end up empty, every EmpresaF row is deleted. For example, an EmpresaF row with
    ''' both columns null turns both values into "", and the table is emptied. If EmpresaF has no
    ''' row, the Empresa values decide. All errors are silently ignored, so the caller carries on
    ''' either way.
    ''' </summary>
    Public Sub BorrarFacturacione(ByVal _conexion As OleDbConnection)
        Dim myCommand As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim SelectSQL As String = "SELECT  claveCertificado, Nombrecertificado FROM Empresa"
        Try
            myCommand = New OleDbCommand(SelectSQL, _conexion)
            dr = myCommand.ExecuteReader()
            If dr.Read Then
                ' IIf evaluates both branches, so the column is read twice; a DBNull becomes an
                ' empty string.
                Nombrecertificado = IIf(IsDBNull(dr("Nombrecertificado")), "", dr("Nombrecertificado"))
                claveCertificado = IIf(IsDBNull(dr("claveCertificado")), "", dr("claveCertificado"))
            End If
            dr.Close()
            myCommand.Dispose()

            SelectSQL = "SELECT  claveCertificado, Nombrecertificado FROM EmpresaF"
            myCommand = New OleDbCommand(SelectSQL, _conexion)
            dr = myCommand.ExecuteReader()
            If dr.Read Then
                Nombrecertificado = IIf(IsDBNull(dr("Nombrecertificado")), "", dr("Nombrecertificado"))
                claveCertificado = IIf(IsDBNull(dr("claveCertificado")), "", dr("claveCertificado"))
            End If
            dr.Close()
            ' Both values must be empty; a name without a key, or a key without a name, keeps
            ' EmpresaF.
            If Nombrecertificado.Length = 0 And claveCertificado.Length = 0 Then
                myCommand = New OleDbCommand("delete from EmpresaF", _conexion)
                Dim cont As Integer = myCommand.ExecuteNonQuery
                myCommand.Dispose()
            End If


        Catch myerror As OleDbException
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Starts the repair batch without waiting for it and closes the form at once. If the batch
    ''' file is missing, only a message appears.
    ''' </summary>
    Private Sub cmdRecuperarBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecuperarBD.Click, Button4.Click
        If File.Exists(Application.StartupPath & "\reparar_base_de_datos.bat") Then
            Dim MiProcess As New Process
            MiProcess.StartInfo.FileName = Application.StartupPath & "\reparar_base_de_datos.bat"
            Dim iniciado As Boolean = MiProcess.Start()
            Me.Close()
        Else
            Dim result As MsgBoxResult = MsgBox("No se ha instalado el browser para modificar el motor de la base de datos en este ordenador, contacte con clsgestión.")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the repair handler, using the report viewer install batch; its missing-file
    ''' message is the same as in the other two handlers.
    ''' </summary>
    Private Sub cmdInstalarReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstalarReport.Click, Button5.Click
        If File.Exists(Application.StartupPath & "\instalar_report_viewer.bat") Then
            Dim MiProcess As New Process
            MiProcess.StartInfo.FileName = Application.StartupPath & "\instalar_report_viewer.bat"
            Dim iniciado As Boolean = MiProcess.Start()
            Me.Close()
        Else
            Dim result As MsgBoxResult = MsgBox("No se ha instalado el browser para modificar el motor de la base de datos en este ordenador, contacte con clsgestión.")
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the repair handler, using the connector install batch; the form closes as
    ''' soon as the batch has started.
    ''' </summary>
    Private Sub cmdInstalarMotor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstalarMotor.Click, Button6.Click
        If File.Exists(Application.StartupPath & "\instalar_conectores.bat") Then
            Dim MiProcess As New Process
            MiProcess.StartInfo.FileName = Application.StartupPath & "\instalar_conectores.bat"
            MiProcess.Start()
            Me.Close()
        Else
            MsgBox("No se ha instalado el browser para modificar el motor de la base de datos en este ordenador, contacte con clsgestión.")
        End If
    End Sub

    ''' <summary>
    ''' Turns ObtenerEscala's result into a message. The -1 returned on any registry error falls
    ''' into Case Else, so it reports a value above 2.
    ''' </summary>
    Private Sub cmdComprobarEscala_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdComprobarEscala.Click, Button7.Click
        'compruebo la escala
        Select Case ObtenerEscala()
            Case 0
                Dim result2 As MsgBoxResult = MsgBox("La cifra de redondeos se encuentra establecida en 0.", MsgBoxStyle.Information, "Aviso")
            Case 1
                Dim result2 As MsgBoxResult = MsgBox("La cifra de redondeos se encuentra establecida en 1.", MsgBoxStyle.Information, "Aviso")
            Case 2
                Dim result2 As MsgBoxResult = MsgBox("La cifra de redondeos se encuentra establecida en 2.", MsgBoxStyle.Information, "Aviso")
            Case Else
                Dim result2 As MsgBoxResult = MsgBox("La cifra de redondeos se encuentra establecida en más de 2, lo ideal es que fuera 2.", MsgBoxStyle.Information, "Aviso")
        End Select
    End Sub

    ''' <summary>
    ''' Reads LibraryEngineType for the current user under an Office version key. The version is the
    ''' first subkey name under HKLM\SOFTWARE\Microsoft\Office, in the order GetSubKeyNames returns
    ''' them. A missing HKLM key or an empty subkey list throws and yields -1. A missing user key or
    ''' value leaves the result at 0.
    ''' </summary>
    Public Function ObtenerEscala() As Integer
        Dim valor As Integer = 0
        Try
            Dim versionMotor As String = ""
            Using registry As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office")
                Dim items() As String = registry.GetSubKeyNames()
                versionMotor = items(0)
            End Using
            If versionMotor.Length > 0 Then
                Using registry1 As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office\" & versionMotor)
                    If registry1 IsNot Nothing Then
                        Dim value1 As Object = registry1.GetValue("LibraryEngineType")
                        If value1 IsNot Nothing Then
                            ' CInt throws on a non-numeric value, which also ends in -1.
                            Dim registryV As Integer = CInt(value1)
                            valor = registryV
                        End If
                    End If
                End Using
            End If
        Catch ex As Exception
            valor = -1
        End Try
        Return valor

    End Function

    ''' <summary>
    ''' Runs the recovery batch and waits for it to finish before starting valnero.bat, if that file
    ''' exists. The wait loop runs on the UI thread, so the form stops repainting until the batch
    ''' ends.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click, Button9.Click
        If File.Exists(Application.StartupPath & "\recuperar_base_de_datos.bat") Then
            Try
                Dim MiProcess As New Process
                MiProcess.StartInfo.FileName = Application.StartupPath & "\recuperar_base_de_datos.bat"
                ' The loop below checks HasExited itself every 10 ms, so it ends whether or not
                ' the Exited event is raised.
                AddHandler MiProcess.Exited, AddressOf MiProcess_Exited
                Dim iniciado As Boolean = MiProcess.Start()
                enEjecucion = True
                While enEjecucion = True
                    MiProcess.Refresh()
                    System.Threading.Thread.Sleep(10)
                    If MiProcess.HasExited Then
                        enEjecucion = False
                    End If
                End While
                ' The follow-up batch starts only after the recovery batch has ended. Errors
                ' anywhere in this handler are swallowed with no message.
                If File.Exists(Application.StartupPath & "\valnero.bat") Then
                    Dim fic = Process.Start(Application.StartupPath & "\valnero.bat")
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' When raised, this runs on a thread-pool thread and only clears the flag that the polling
    ''' loop reads.
    ''' </summary>
    Private Sub MiProcess_Exited(ByVal sender As Object, ByVal e As System.EventArgs)
        enEjecucion = False
    End Sub

    ''' <summary>
    ''' Asks for confirmation and then for a date range from frmFechas. Only an OK result runs the
    ''' repair, using dDesde and dHasta. Both integrity buttons share this handler.
    ''' </summary>
    Private Sub cmdNumIntegridad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIntegridad.Click, cmdNumIntegridad.Click
        Dim mensaje As String = "Se actualizarán las bases imponibles y por lineas de reflejar los descuentos. " + vbCrLf + "¿Desea realizar el proceso?"
        Dim result As MsgBoxResult = MsgBox(mensaje, MsgBoxStyle.YesNo, "Aviso")
        If result = MsgBoxResult.Yes Then
            Dim f As New frmFechas
            Dim resultado As DialogResult = f.ShowDialog
            If resultado = Windows.Forms.DialogResult.OK Then
                ComprbarIntegridad(f.dDesde, f.dHasta)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles each tdetallefra row dated between _desde and _hasta that has a NumFactAlbar, in
    ''' NumFactAlbar order. It recomputes the sale's line taxes through RecalcularImpuestosDetalles
    ''' and writes the sum into Dcoste when it differs from the stored value. It also copies
    ''' DffpImpo into tmeans.ImporCosteSiva when the two differ. contnumero counts the updates
    ''' issued and only decides the final label text.
    ''' </summary>
    Public Sub ComprbarIntegridad(ByVal _desde As Date, ByVal _hasta As Date)
        Label3.Text = "Comprobando las bases imponibles"
        Label3.Refresh()
        Panel5.Visible = True
        Dim contnumero As Integer = 0
        Dim conexion As OleDbConnection = Nothing
        Dim cadenaConexionConAcces As String
        cadenaConexionConAcces = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
          "Data Source=" & Application.StartupPath & "\" & nombreEmpresaBD & ";Jet OLEDB:Database Password=" & nombreConjuntoBases & ";"
        Dim myCommand As New OleDbCommand
        Dim SQL As String = ""
        Dim drr As OleDbDataReader = Nothing
        Try
            conexion = New OleDbConnection(cadenaConexionConAcces)
            conexion.Open()

            If conexion.State = ConnectionState.Open Then
                pgbEliminando.Value = 0
                ' Both bounds are inclusive and go in as #yyyy-MM-dd# literals, so a value stored
                ' with a time after midnight on _hasta falls outside the range.
                SQL = "select * from tdetallefra where Ffecha>=" + "#" + _desde.ToString("yyyy-MM-dd") + "#" + " and Ffecha<=" + "#" + _hasta.ToString("yyyy-MM-dd") + "#"
                SQL = SQL & " and NumFactAlbar is not null"
                SQL = SQL & " order by NumFactAlbar"
                myCommand = New OleDbCommand(SQL, conexion)
                drr = myCommand.ExecuteReader()
                While drr.Read
                    Dim numfactalbar As Long = drr("NumFactAlbar")
                    ' Dffpor is read here, but the recomputed sum below overwrites it.
                    Dim Dffpor As Double = IIf(IsDBNull(drr!Dffpor), 0, drr!Dffpor)
                    Dim DffpImpo As Double = IIf(IsDBNull(drr!DffpImpo), 0, drr!DffpImpo)
                    Dim DCoste As Double = IIf(IsDBNull(drr!DCoste), 0, drr!DCoste)
                    Dim ImporCosteSiva As Double = IIf(IsDBNull(drr!ImporCosteSiva), 0, drr!ImporCosteSiva)

                    ' Opens a second connection and updates tmeans while this reader is still
                    ' open. Any exception it raises ends the whole loop in the Catch below.
                    Dffpor = RecalcularImpuestosDetalles(numfactalbar, drr("ImpuestoIncluido"))
                    'CALCULO LA BASE IMPONIBLE
                    DCoste = TruncarATresDecimales(DCoste)
                    ' The stored values are truncated to three decimals before comparing, but the
                    ' recomputed Dffpor is not. For example, a sum of 18.9005 against a stored
                    ' 18.900 differs, so Dcoste is updated.
                    DffpImpo = TruncarATresDecimales(DffpImpo)
                    ImporCosteSiva = TruncarATresDecimales(ImporCosteSiva)
                    Dim costeTexto As String
                    Dim myCommand1 As OleDbCommand

                    'Cuando descuadra la base, actualizo tambien el Dcoste por si la linea no tiene descuento, ya que al aplicar a nivel de cabecera, cuadra, pero al listar precio_salida y total, descuadra
                    If Dffpor <> DCoste Then
                        ' Assigning a Double to a String uses the current culture, so a decimal
                        ' comma is replaced with a dot to make a valid SQL number: 18,9 becomes
                        ' 18.9.
                        costeTexto = Dffpor
                        costeTexto = costeTexto.Replace(",", ".")
                        myCommand1 = New OleDbCommand("update tdetallefra set Dcoste=" & costeTexto & " where Dnumfra=" & numfactalbar, conexion)
                        myCommand1.ExecuteNonQuery()
                        myCommand1.Dispose()
                        contnumero = contnumero + 1
                    End If

                    Dim costeSinIvaTexto As String
                    Dim myCommand2 As OleDbCommand
                    ' Both sides come from this tdetallefra row after truncation; the resulting
                    ' tmeans update is keyed on Dnumfra.
                    If DffpImpo <> ImporCosteSiva Then
                        costeSinIvaTexto = DffpImpo
                        costeSinIvaTexto = costeSinIvaTexto.Replace(",", ".")
                        myCommand2 = New OleDbCommand("update tmeans set ImporCosteSiva=" & costeSinIvaTexto & _
                                                " where Dnumfra=" & numfactalbar, conexion)
                        Dim cont As Integer = myCommand2.ExecuteNonQuery()
                        myCommand2.Dispose()
                        contnumero = contnumero + 1
                    End If
                    ' The bar advances 5 per row and wraps to 0 when it reaches 100, so it cycles
                    ' every 20 rows.
                    pgbEliminando.Value = pgbEliminando.Value + 5
                    If pgbEliminando.Value = 100 Then
                        pgbEliminando.Value = 0
                    End If
                End While
                drr.Close()
                myCommand.Dispose()
            End If
            conexion.Close()
            conexion.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Releases the reader and the connection even after an error, by which point the
            ' message has already been shown.
            If drr IsNot Nothing AndAlso Not drr.IsClosed Then drr.Close()
            If conexion IsNot Nothing Then conexion.Close()
        End Try
        ' contnumero counts UPDATE statements issued, not rows changed.
        pgbEliminando.Value = 100
        If contnumero > 0 Then
            Label3.Text = "Fin, se han corregido las bases imponibles."
        Else
            Label3.Text = "Fin, no se han corregido las bases imponibles."
        End If
        Label3.Refresh()
    End Sub

    ''' <summary>
    ''' Sums the tax of every tmeans line of sale numventa and writes each line's tax back into
    ''' ImporCosteSiva. The caller compares the sum with DCoste. Any error is passed on to the
    ''' caller.
    ''' </summary>
    Function RecalcularImpuestosDetalles(ByVal numventa As Long, ByVal impuestoIncluido As Boolean) As Double

        ' Despite its name, this accumulates the tax amounts of the lines, and it is what the
        ' function returns.
        Dim baseImponible As Double = 0
        Dim base, descuentoTotal, dFfpImpo2, dFfpImpo3, importeImpuesto, Dffpimp1, Coste2, importeDescuentoIncluido, impuesto, base_cargodescuentos As Double
        Dim contnumero As Integer = 0
        Dim conexion As OleDbConnection = Nothing
        Dim cadenaConexionConAcces As String
        cadenaConexionConAcces = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
          "Data Source=" & Application.StartupPath & "\" & nombreEmpresaBD & ";Jet OLEDB:Database Password=" & nombreConjuntoBases & ";"
        Dim myCommand As New OleDbCommand
        Try
            conexion = New OleDbConnection(cadenaConexionConAcces)
            conexion.Open()

            If conexion.State = ConnectionState.Open Then
                pgbEliminando.Value = 0
                ' A new connection is opened on every call, so ComprbarIntegridad opens one per
                ' detail row.
                Dim sql As String = "select * from tmeans where numfra=" & numventa
                myCommand = New OleDbCommand(sql, conexion)
                Dim dr As OleDbDataReader
                dr = myCommand.ExecuteReader()
                While dr.Read
                    Dim cantidad As Integer = IIf(IsDBNull(dr!Dffvend), 0, dr!Dffvend)
                    Dim unidadMedida As Integer = IIf(IsDBNull(dr!unidadMedida), 0, dr!unidadMedida)
                    base = dr!SuplidoFra
                    ' Fixed at 0, as is descuentoIncluidoGeneral. That makes Coste2,
                    ' importeDescuentoIncluido, dFfpImpo2 and dFfpImpo3 all 0, so the later
                    ' rounding leaves the truncated tax unchanged.
                    Dim descuentoGeneral As Integer = 0
                    Coste2 = base * (descuentoGeneral / 100) 'Obtiene el valor a restar a la base
                    ' descuentoTotal is Dfac65 rounded to three decimals, with null read as 0.
                    descuentoTotal = Math.Round(Coste2 + IIf(IsDBNull(dr!Dfac65), 0, dr!Dfac65), 3)
                    Dim descuentoIncluidoGeneral As Integer = 0
                    importeDescuentoIncluido = (base - descuentoTotal) * (descuentoIncluidoGeneral / 100)
                    Dffpimp1 = Math.Round(importeDescuentoIncluido, 3)
                    'obtengo el valor del impuesto
                    importeImpuesto = TruncarATresDecimales(ObtenerValorImpuesto(impuestoIncluido, base, dr!pdto))
                    dFfpImpo2 = importeImpuesto * (descuentoGeneral / 100)
                    dFfpImpo3 = importeImpuesto * (descuentoIncluidoGeneral / 100)
                    importeImpuesto = Math.Round(importeImpuesto - dFfpImpo2 + dFfpImpo3, 4)
                    Dim cuotaIvaTexto As String
                    Dim myCommand1 As OleDbCommand
                    ' Lines with tax included keep the value from ObtenerValorImpuesto.
                    If impuestoIncluido Then

                    Else
                        ' Lines without included tax are recomputed on the base minus Dfac65 when
                        ' Dfac65 is positive. For example, base 100, Dfac65 10 and pdto 21 give 90
                        ' × 0.21 = 18.9, rounded to four decimals. A zero or negative Dfac65
                        ' leaves the full base.
                        base_cargodescuentos = base - Coste2 + importeDescuentoIncluido
                        Dim Descabecera As Double = IIf(IsDBNull(dr!Dfac65), 0, dr!Dfac65)
                        If Descabecera > 0 Then
                            base_cargodescuentos = base - Coste2 + importeDescuentoIncluido - Descabecera
                        End If
                        importeImpuesto = (base_cargodescuentos * (dr!pdto / 100))
                        importeImpuesto = Math.Round(importeImpuesto, 4)
                    End If
                    baseImponible = baseImponible + importeImpuesto
                    'Actualizo el importe de la linea de tmeans
                    cuotaIvaTexto = importeImpuesto
                    ' Culture-formatted double with the comma replaced by a dot so the SQL literal
                    ' parses.
                    cuotaIvaTexto = cuotaIvaTexto.Replace(",", ".")
                    ' The line is matched by sale number plus civa and Ffac618, filled from
                    ' unidadMedida and Dffvend. Lines of the same sale that share both values each
                    ' get the tax of whichever one is processed last.
                    myCommand1 = New OleDbCommand("update tmeans set ImporCosteSiva=" & cuotaIvaTexto & _
                                                 " where NumFra=" & numventa & " and civa=" & unidadMedida & " and Ffac618=" & cantidad, conexion)
                    Dim cont As Integer = myCommand1.ExecuteNonQuery()
                    myCommand1.Dispose()
                End While
                dr.Close()
                myCommand.Dispose()
            End If
            conexion.Close()
            conexion.Dispose()
        Finally
            If conexion IsNot Nothing Then conexion.Close()
        End Try

        ' Reached only when no exception occurred; the result feeds the Dcoste comparison in
        ' ComprbarIntegridad.
        RecalcularImpuestosDetalles = baseImponible
    End Function

    ''' <summary>
    ''' Returns the tax portion of base at a rate of tipoImpuesto percent. With impuestoIncluido the
    ''' base is gross and the tax is extracted from it; otherwise the tax is added on top, so base
    ''' 100 at 21 gives 21. The result is truncated to three decimals, and truncating it again in
    ''' the caller changes nothing.
    ''' </summary>
    Public Function ObtenerValorImpuesto(ByVal impuestoIncluido As Boolean, ByVal base As Double, ByVal tipoImpuesto As Double) As Double
        Dim impuesto As Double = 0
        If impuestoIncluido Then
            impuesto = base - (base / (1 + (tipoImpuesto / 100)))
        Else
            impuesto = base * (tipoImpuesto / 100)
        End If
        impuesto = TruncarATresDecimales(impuesto)
        Return impuesto
    End Function

    'Funcion para truncar los decimales
    Public Function TruncarATresDecimales(ByVal numero As Double) As Double
        ' Math.Truncate cuts toward zero: 2.3459 gives 2.345 and −2.3459 gives −2.345. Binary
        ' doubles can land just below the written decimal: 1.005 × 1000 is 1004.999…, so the
        ' result is 1.004.
        TruncarATresDecimales = (Math.Truncate(numero * 1000)) / 1000
    End Function

    ''' <summary>
    ''' Asks for confirmation and then runs ComprobarAbonos; Button10 and Button11 share this
    ''' handler.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click, Button10.Click
        Dim mensaje As String = "Se actualizarán las bases imponibles de los abonos tpv. " + vbCrLf + "¿Desea realizar el proceso?"
        Dim result As MsgBoxResult = MsgBox(mensaje, MsgBoxStyle.YesNo, "Aviso")
        If result = MsgBoxResult.Yes Then
            ComprobarAbonos()
        End If
    End Sub

    ''' <summary>
    ''' Reads NumFraCabono from the first empresa row on its own connection. It returns 0 when there
    ''' is no row, or after showing the message when an error occurs.
    ''' </summary>
    Function ObtenerNumAbonoTpv() As Long
        Dim conexion As OleDbConnection
        Dim cadenaConexionConAcces As String
        cadenaConexionConAcces = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
          "Data Source=" & Application.StartupPath & "\" & nombreEmpresaBD & ";Jet OLEDB:Database Password=" & nombreConjuntoBases & ";"
        Dim myCommand As New OleDbCommand
        Dim dr As OleDbDataReader
        Dim numfracabono As Long = 0
        Try
            conexion = New OleDbConnection(cadenaConexionConAcces)
            conexion.Open()

            If conexion.State = ConnectionState.Open Then
                myCommand = New OleDbCommand("select NumFraCabono from empresa", conexion)
                dr = myCommand.ExecuteReader()
                If dr.Read Then
                    numfracabono = dr!NumFraCabono
                End If
                dr.Close()
                myCommand.Dispose()
                conexion.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return numfracabono
    End Function

    ''' <summary>
    ''' Works on tmeans rows whose numfra lies strictly between 2252468 and 2252475, that is,
    ''' integers 2252469 to 2252474. First it sets numfac on all of them to NumFraCabono. Then, for
    ''' each of those rows, it updates the rows whose NumFra equals that row's Referencia:
    ''' NumFactAlbar goes into iva2, civa2 and ArticuloRecargoIva1, and liquido goes into
    ''' ImporCosteSiva where liquido is not null.
    ''' </summary>
    Sub ComprobarAbonos()
        Label3.Text = "Comprobando las bases imponibles"
        Label3.Refresh()
        Panel5.Visible = True
        Dim contnumero As Integer = 0
        Dim conexion As OleDbConnection
        Dim cadenaConexionConAcces As String
        cadenaConexionConAcces = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
          "Data Source=" & Application.StartupPath & "\" & nombreEmpresaBD & ";Jet OLEDB:Database Password=" & nombreConjuntoBases & ";"
        Dim myCommand As New OleDbCommand
        Dim dr As OleDbDataReader
        Try
            conexion = New OleDbConnection(cadenaConexionConAcces)
            conexion.Open()

            If conexion.State = ConnectionState.Open Then
                Dim SQL As String = "numfra>2252468 and numfra<2252475"
                ' Opens a second connection while this one is open. A result of 0, from a missing
                ' row or an error, is still written to numfac.
                Dim numfracabonotpv As Long = ObtenerNumAbonoTpv()
                Dim myCommand1 As New OleDbCommand("update tmeans set numfac=" & numfracabonotpv & _
                                             " where (" & SQL & ")", conexion)
                Dim cont As Integer = myCommand1.ExecuteNonQuery
                myCommand1.Dispose()
                pgbEliminando.Value = 0
                SQL = "select * from tmeans where (numfra>2252468 and numfra<2252475)"
                myCommand = New OleDbCommand(SQL, conexion)
                dr = myCommand.ExecuteReader()
                While dr.Read
                    Dim numart As Long = dr!Referencia
                    Dim numfra As Long = dr!NumFactAlbar
                    Dim myCommand2 As New OleDbCommand("update tmeans set iva2=" & numfra & _
                                      " where NumFra=" & numart, conexion)
                    cont = myCommand2.ExecuteNonQuery
                    myCommand2.Dispose()
                    ' contnumero rises by 3 for every row read, whatever the updates affect, so
                    ' any row in the range produces the "corrected" label.
                    contnumero = contnumero + 1
                    myCommand2 = New OleDbCommand("update tmeans set civa2=" & numfra & _
                                      " where NumFra=" & numart, conexion)
                    cont = myCommand2.ExecuteNonQuery
                    myCommand2.Dispose()
                    contnumero = contnumero + 1
                    ' liquido is copied from column to column inside the database, so no number
                    ' formatting is involved.
                    myCommand2 = New OleDbCommand("update tmeans set ImporCosteSiva=liquido,ArticuloRecargoIva1=" & numfra & _
                                    " where Numfra=" & numart & " and liquido is not null", conexion)
                    myCommand2.ExecuteNonQuery()
                    myCommand2.Dispose()
                    contnumero = contnumero + 1
                    pgbEliminando.Value = pgbEliminando.Value + 5
                    If pgbEliminando.Value = 100 Then
                        pgbEliminando.Value = 0
                    End If
                End While
                dr.Close()
                myCommand.Dispose()
            End If
            conexion.Close()
            conexion.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        pgbEliminando.Value = 100
        If contnumero > 0 Then
            Label3.Text = "Fin, se han corregido las bases imponibles."
        Else
            Label3.Text = "Fin, no se han corregido las bases imponibles."
        End If
        Label3.Refresh()
    End Sub

    ''' <summary>
    ''' Asks for confirmation and then runs comprobarDindep; the label and its button share this
    ''' handler.
    ''' </summary>
    Private Sub lblDinDep_Click(sender As Object, e As EventArgs) Handles lblDinDep.Click, btnDindep.Click
        Dim mensaje As String = "Se actualizarán las bases imponibles de los Abonos de reserva de saldo. " + vbCrLf + "¿Desea realizar el proceso?"
        Dim result As MsgBoxResult = MsgBox(mensaje, MsgBoxStyle.YesNo, "Aviso")
        If result = MsgBoxResult.Yes Then
            comprobarDindep()
        End If
    End Sub

    ''' <summary>
    ''' Works within NumFra 3101103 to 3101112 (strict bounds 3101102 and 3101113). It sets
    ''' PRECIO_SALIDA to -1 where it is 0, then sets TOTAL to -1 where PRECIO_SALIDA is -1. The
    ''' select only checks whether at least one such row exists.
    ''' </summary>
    Sub comprobarDindep()
        Label3.Text = "Comprobando las bases imponibles"
        Label3.Refresh()
        Panel5.Visible = True
        Dim SQL As String = "select * from tmeans where (NumFra>3101102 And NumFra<3101113) and PRECIO_SALIDA =0"
        Dim conexion As OleDbConnection
        Dim cadenaConexionConAcces As String
        cadenaConexionConAcces = "Provider=Microsoft.ACE.OLEDB.12.0;" & _
          "Data Source=" & Application.StartupPath & "\" & nombreEmpresaBD & ";Jet OLEDB:Database Password=" & nombreConjuntoBases & ";"
        Dim myCommand As New OleDbCommand
        Dim dr As OleDbDataReader
        Try
            conexion = New OleDbConnection(cadenaConexionConAcces)
            conexion.Open()

            If conexion.State = ConnectionState.Open Then
                pgbEliminando.Value = 0
                myCommand = New OleDbCommand(SQL, conexion)
                dr = myCommand.ExecuteReader()
                If dr.Read Then
                    ' Must run before the TOTAL update, which finds its rows by the -1 written
                    ' here; rows that were already -1 before the run get TOTAL -1 as well.
                    Dim myCommand1 As New OleDbCommand("update tmeans set PRECIO_SALIDA =" & CStr(-1) & " where (NumFra>3101102 And NumFra<3101113) and PRECIO_SALIDA =0", conexion)
                    Dim cont As Integer = myCommand1.ExecuteNonQuery
                    myCommand1.Dispose()

                    Dim myCommand2 As New OleDbCommand("update tmeans set TOTAL =" & CStr(-1) & " where (NumFra>3101102 And NumFra<3101113) and PRECIO_SALIDA =" & CStr(-1), conexion)
                    myCommand2.ExecuteNonQuery()
                    myCommand2.Dispose()
                    ' Advances only once per call, because this is a single If rather than a loop.
                    pgbEliminando.Value = pgbEliminando.Value + 5
                    If pgbEliminando.Value = 100 Then
                        pgbEliminando.Value = 0
                    End If
                End If
                dr.Close()
                myCommand.Dispose()
            End If
            conexion.Close()
            conexion.Dispose()
            ' The finished label is set whenever no exception occurs, even when no row matched.
            pgbEliminando.Value = 100
            Label3.Text = "Fin, se han corregido las bases imponibles."
            Label3.Refresh()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
