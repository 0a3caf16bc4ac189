' Keeps one set of promotion rows per key, the disk number followed directly by the procAzure
' text, across promo_parametros_new, promo_pantallas_new and promo_clientes_new. EsDiaPromocion
' rewrites those rows on the 27th and 28th of a month. HayPromocionActiva reads them back to
' decide whether the window is open. BorrarPromocion clears them, and MostrarPromocion opens the
' promotion form. All work uses the one OleDb connection given to the constructor.
Imports RenbeDex
Namespace RenbeDex
Public Class ComprobarPromocion
    Private cnn As Utilidades.ConexionBD
    Private pDiscoNum As String
    Private pProcAzure As String
    ''' <summary>
    ''' Only HayPromocionActiva writes this field. EsDiaPromocion declares a local with the same
    ''' name, so its values never reach it. Starting at 0 means no open window until a row is read.
    ''' </summary>
    Private DuracionMinutosPromo As Long = 0
    Private pCodPromo As String
    Private cnnSQL As OleDb.OleDbConnection

    Public Sub New(con As OleDb.OleDbConnection, disco_num As String, procAzure As String, codPromo As String)
        cnnSQL = con
        cnn = New Utilidades.ConexionBD(con)
        pDiscoNum = disco_num
        pProcAzure = procAzure
        pCodPromo = codPromo
    End Sub
    ''' <summary>
    ''' Both arguments are overwritten, so the window is always 502 by 212, placed 15 pixels from
    ''' the right and 20 from the bottom of the working area. For example, 1920 by 1040 gives
    ''' position 1403, 808.
    ''' </summary>
    Public Sub MostrarPromocion(pos As Point, tamaño As Size)
        tamaño = New Size(502, 212)
        pos = New Point(Screen.PrimaryScreen.WorkingArea.Width - 502 - 15, Screen.PrimaryScreen.WorkingArea.Height - 212 - 20)
        Dim REDIMENSION As New RedimensionarNet(cnnSQL, pDiscoNum, pProcAzure)
        Dim Frm As frmPromocion = New frmPromocion(cnnSQL, pDiscoNum, pProcAzure, REDIMENSION, pos, tamaño, "", pCodPromo)
        Dim Answer As DialogResult = Frm.ShowDialog
    End Sub
    Public Sub BorrarPromocion()
        Dim Msg As Integer
        ' Every delete, insert and select here uses the same key: pDiscoNum followed directly by
        ' pProcAzure.
        Msg = cnn.GrabacionBD("delete from promo_clientes_new where DISCO_NUMERO='" + pDiscoNum + pProcAzure + "'")
        Msg = cnn.GrabacionBD("delete from promo_pantallas_new where DISCO_NUMERO='" + pDiscoNum + pProcAzure + "'")
        Msg = cnn.GrabacionBD("delete from promo_parametros_new where DISCO_NUMERO='" + pDiscoNum + pProcAzure + "'")
    End Sub
    Public Function EsDiaPromocion(Fecha As Date) As Boolean
        Dim Resul As Boolean = False
        ' Only the 27th and 28th qualify; any other day returns False without touching the
        ' database.
        If Fecha.Day = 27 Or Fecha.Day = 28 Then Resul = True
        If Resul = True Then
            Dim HoraInicioPromo, HoraFinPromo As String
            Dim FechaInicio As Date = Date.Now
            HoraInicioPromo = FechaInicio.ToString("yyyy-MM-dd HH:mm:ss")
            FechaInicio = Date.Now
            FechaInicio = FechaInicio.AddDays(1)
            HoraFinPromo = FechaInicio.ToString("yyyy-MM-dd HH:mm:ss")
            Dim IdPromocion As Long = 1
            Dim PorcenDescuento As Double = 20
            Dim DuracionMinutosPromo As Long = 48
            Dim Prioridad As Integer = 2
            ' With Monday as the first day, 7 is Sunday. The end time becomes now instead of
            ' tomorrow, and the duration drops from 48 to 24.
            If Weekday(Fecha, FirstDayOfWeek.Monday) = 7 Then
                FechaInicio = Date.Now
                HoraFinPromo = FechaInicio.ToString("yyyy-MM-dd HH:mm:ss")
                DuracionMinutosPromo = 24
            End If
            '----------------------------------------------------------------------------------
            '---------BORRAR PROMOCION-------------------------------------------------
            Dim Msg As Integer
            ' Clearing first leaves one row per key in each table, so the single Read in
            ' HayPromocionActiva finds the rows inserted below.
            Msg = cnn.GrabacionBD("delete from promo_clientes_new where DISCO_NUMERO='" + pDiscoNum +
                            pProcAzure + "'")
            Msg = cnn.GrabacionBD("delete from promo_pantallas_new where DISCO_NUMERO='" + pDiscoNum +
                            pProcAzure + "'")
            Msg = cnn.GrabacionBD("delete from promo_parametros_new where DISCO_NUMERO='" + pDiscoNum +
                                pProcAzure + "'")
            '--------------------------------------------------------------------------------
            '------INSERTAR PROMOCION-------------------------------------
            Msg = cnn.GrabacionBD("insert into promo_parametros_new (id_promo, MINIMO_2_SESIONES, " +
            "desactivar_art_nuevos, DESCRIPCION, DISCO_NUMERO) values (" +
            CStr(IdPromocion) + "," +
            CStr(Prioridad) + ",0,'" +
            HoraInicioPromo + "','" +
            pDiscoNum +
            pProcAzure + "'" +
            ")")
            ' Values go in by position: promo_parametros_new received the priority in
            ' MINIMO_2_SESIONES and the start timestamp in DESCRIPCION, and here PARAMETRO_NUM
            ' receives the discount.
            Msg = cnn.GrabacionBD("insert into promo_pantallas_new (ID_PROMO, PARAMETRO_NUM, " +
                   " DISCO_NUMERO) values ('" +
                   CStr(IdPromocion) + "','" +
                   CStr(PorcenDescuento) +
                   "','" +
                   pDiscoNum + pProcAzure +
                   "')")
            ' ID_CLIENTE holds the end timestamp and DESCRIPCION holds the duration, which
            ' HayPromocionActiva compares against elapsed hours.
            Msg = cnn.GrabacionBD("insert into promo_clientes_new (ID_PROMO, ID_CLIENTE, " +
                            "DISCO_NUMERO, DESCRIPCION) values ('" +
                            CStr(IdPromocion) + "','" +
                            HoraFinPromo +
                            "','" + pDiscoNum + pProcAzure +
                            "'," + CStr(DuracionMinutosPromo) + ")")
        End If
        Return Resul
    End Function
    Public Function HayPromocionActiva() As Boolean
        Dim Resultado As Boolean = False
        Dim Hay As Boolean = False
        Dim Valor As String = ""
        Dim FechaIni As Date
        Dim FechaFinPromo As Date
        Dim PorcenDescuento As Double = 0
        Dim HoraFinPromoNum As Long = -1
        Dim Tipo As Long = 0
        Dim Sql As String = "select * from promo_parametros_new where DISCO_NUMERO='" + pDiscoNum + pProcAzure + "'"
        Dim dtr As DataTableReader = cnn.ConsultaBD_DataTableReader(Sql)
        If dtr.Read = True Then
            Hay = True
            Valor = CStr(dtr.Item("id_promo"))
            FechaIni = CDate(dtr.Item("DESCRIPCION"))
            Dim Msg1 As String = CStr(dtr.Item("MINIMO_2_SESIONES"))
            Msg1 = Msg1.Replace(" ", "")
            Msg1 = Msg1.Replace(":", "")
            HoraFinPromoNum = CLng(Msg1)
        End If
        dtr.Close()
        If Hay = True Then
            ' The window always opens at 10:00 on the stored start date, whatever time was saved.
            Dim FechaIniPromo As Date = New Date(FechaIni.Year, FechaIni.Month, FechaIni.Day, 10, 0, 0)
            Sql = "select * from promo_pantallas_new where DISCO_NUMERO='" + pDiscoNum + pProcAzure + "'"
            dtr = cnn.ConsultaBD_DataTableReader(Sql)
            If dtr.Read = True Then PorcenDescuento = CDbl(dtr.Item("PARAMETRO_NUM"))
            dtr.Close()
            Sql = "select * from promo_clientes_new where DISCO_NUMERO='" + pDiscoNum + pProcAzure + "'"
            dtr = cnn.ConsultaBD_DataTableReader(Sql)
            If dtr.Read = True Then
                FechaFinPromo = CDate(dtr.Item("ID_CLIENTE"))
                ' This sets the class field; with no row, it keeps its earlier value, which is 0
                ' on a new instance.
                DuracionMinutosPromo = CLng(dtr.Item("DESCRIPCION"))
            End If
            dtr.Close()
            If PorcenDescuento > 0 And (FechaIniPromo <= Date.Now) Then
                ' DateDiff counts hour boundaries crossed. For example, a start at 10:00 on the
                ' 27th and now at 09:30 on the 28th gives 23, which is under 48, so the promotion
                ' is active.
                Dim Dif As Integer = CInt(DateDiff(DateInterval.Hour, FechaIniPromo, Date.Now, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1))
                If Dif < DuracionMinutosPromo Then
                    Resultado = True
                End If
            End If
        End If
        Return Resultado
    End Function
End Class
End Namespace
