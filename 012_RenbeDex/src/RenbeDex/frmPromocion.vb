' Shows a promotion form that slides up, with a discount percentage and a live countdown, driven
' by the promotion rows stored for the current entity in an OleDb database. The constructor stores
' the connection, colours and sizes the form, and works out the database name. Load collapses the
' form and calls Iniciar_Promoción, which reads the promotion, picks the discount and the start of
' the current window, flags the promotion as shown and starts tmr_Promo_1, whose ticks redraw the
' countdown until it runs out. The buy button opens a purchase page chosen from the database name
' and flags the promotion as clicked, while closing shrinks the form before Close.
Imports System.Data.OleDb
Imports System.IO

Namespace RenbeDex
Public Class frmPromocion

    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    Dim _Conexion As Utilidades.ConexionBD
    ''' <summary>
    ''' iHorasPromo is the length of the promotion window in hours: 72 for the weekly scheme,
    ''' otherwise read from FranjaHoraria; the tick handler reuses it.
    ''' </summary>
    Private cP_Entidad As String, cP_BD As String, iHorasPromo As Long = 0
    ''' <summary>
    ''' dFechaCidColab holds the window start that every countdown tick measures from;
    ''' PosicionInicial and PosicionArriba keep the resting Top and the full height for the slide
    ''' animations.
    ''' </summary>
    Private dFechaCidColab As DateTime, PosicionInicial As Integer, PosicionArriba As Integer
    Private cnConexion As OleDbConnection
    Private Mitam As RedimensionarNet
    Private MiColorear As ColorearNet
    Private cIdioma As String
    Private cIdiomaBD As IdiomasNet
    Private NombreBD As String, cNomPromo As String
#End Region

#Region "Constructores"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' disco and proc joined form the Entidad value used in every query; NombreBD is computed last
    ''' because it reads cnConexion.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String,
                   ByVal _tam As RedimensionarNet, ByVal posicion As Point, ByVal tamaño As Size,
                   ByVal _idioma As String, ByVal _promo As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cnConexion = conexion
        _Conexion = New Utilidades.ConexionBD(cnConexion)
        Mitam = _tam

        cNomPromo = _promo

        cP_Entidad = disco
        cP_BD = proc
        MiColorear = New ColorearNet(cnConexion, disco, proc, Reflection.Assembly.GetExecutingAssembly().GetName().Name +
            "." + Me.GetType.ToString)
        MiColorear.ColorearFormulario(Me)
        Mitam.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height, False)
        Me.Top = posicion.Y
        Me.Left = posicion.X
        NombreBD = obtenerNombreBD()
    End Sub
#End Region

#Region "Iniciar Promoción"
    ''' <summary>
    ''' Only the first matching Cod_Promocion row is used; with no row the method does nothing and
    ''' the labels keep their designer values.
    ''' </summary>
    Private Sub Iniciar_Promoción()
        Dim bActivar As Boolean = False
        Dim cTextoPromo As String = ""

        Dim dFechaIni As DateTime
        Dim dFechaControl As DateTime
        Dim iDto As Double = 0
        Dim iIdPromo As Long = -1
        Dim iId_ExPromo As Long = 0

        Dim sSQL As String
        Dim dtable_R As DataTableReader

        'Comprueba que exista alguna promoción y que esté en periodo para mostrarse

        sSQL = "SELECT * FROM Cod_Promocion WHERE Entidad = '" & SqlTexto(cP_Entidad & cP_BD) & "'"
        dtable_R = _Conexion.ConsultaBD_DataTableReader(sSQL)

        If dtable_R.Read = True Then
            bActivar = True
            cTextoPromo = dtable_R("FranjaHoraria")
            dFechaIni = CDate(dtable_R("FechaIni"))
            ' Id_Promo is read as text; removing "Id_Promo" and "[" must leave digits, e.g.
            ' "[Id_Promo12" gives 12, or CLng throws.
            Dim IdPromoTexto As String = dtable_R("Id_Promo")
            IdPromoTexto = IdPromoTexto.Replace("Id_Promo", "")
            IdPromoTexto = IdPromoTexto.Replace("[", "")
            iIdPromo = CLng(IdPromoTexto)
        End If

        dtable_R.Close()
        If bActivar = True Then
            'Obtenemos el descuento actual de la promo, que varía por semana
            dFechaControl = New Date(dFechaIni.Year, dFechaIni.Month, dFechaIni.Day, 10, 0, 0)
            If cTextoPromo = "FRANJA 5 HORAS" Then
                iHorasPromo = 72

                'Actualizamos los valores de Dto
                Select Case CInt(DateDiff(DateInterval.Day, dFechaControl, Date.Now))
                    Case Is <= 3
                        iDto = 15
                    Case Is <= 10
                        iDto = 10
                        dFechaControl = dFechaControl.AddDays(7)
                    Case Is <= 17
                        iDto = 5
                        dFechaControl = dFechaControl.AddDays(14)
                    Case Is <= 24
                        iDto = 10
                        dFechaControl = dFechaControl.AddDays(21)
                    Case Is <= 31
                        iDto = 20
                        dFechaControl = dFechaControl.AddDays(28)
                    Case Is <= 38
                        iDto = 30
                        dFechaControl = dFechaControl.AddDays(35)
                End Select

            Else
                'Buscamos el % de Dto y las horas de vigencia
                sSQL = "SELECT * FROM Cod_Franjas WHERE Entidad = '" & SqlTexto(cP_Entidad & cP_BD) & "'"
                dtable_R = _Conexion.ConsultaBD_DataTableReader(sSQL)

                If dtable_R.Read = True Then
                    iDto = CDbl(dtable_R("FechaIni"))
                End If
                dtable_R.Close()

                'Buscamos la fecha real de la promo
                sSQL = "SELECT FechaIni,FranjaHoraria FROM Cod_Promocion WHERE Entidad = '" & SqlTexto(cP_Entidad & cP_BD) & "'"
                dtable_R = _Conexion.ConsultaBD_DataTableReader(sSQL)

                If dtable_R.Read = True Then
                    dFechaIni = CDate(dtable_R("FechaIni"))
                    iHorasPromo = CLng(dtable_R("FranjaHoraria"))
                End If
                dtable_R.Close()
            End If

            ' The promotion shows only with a positive discount and once the anchor has passed, so
            ' days before a weekly anchor (e.g. day 12, anchor day 14) show nothing.
            If iDto > 0 And dFechaControl <= Date.Now Then
                'Comprobamos que el tiempo transcurrido desde que se recibió la última
                'actualización no supere las horas de caducidad
                Dim iHorasTranscurridas As Integer
                ' DateDiff by hour counts hour boundaries crossed, not full elapsed hours.
                iHorasTranscurridas = DateDiff(DateInterval.Hour, dFechaControl, Date.Now)

                If iHorasTranscurridas < iHorasPromo Then
                    ' MAX over no rows returns DBNull, which the check below turns into leaving
                    ' iId_ExPromo at 0.
                    sSQL = "SELECT MAX(Id_ExPromo) AS Id_Promocion FROM Cod_ExPromocion WHERE Entidad = '" & SqlTexto(cP_Entidad & cP_BD) & "'"
                    dtable_R = _Conexion.ConsultaBD_DataTableReader(sSQL)
                    If dtable_R.Read Then
                        If Not IsDBNull(dtable_R("Id_Promocion")) Then
                            iId_ExPromo = CLng(dtable_R("Id_Promocion"))
                        End If
                    End If
                    dtable_R.Close()

                    ' The promotion is flagged as shown before the panel is filled in.
                    MarkDiscountUsed(iIdPromo)

                    Dim Titulo As String = cNomPromo
                    lblDescuento.Text = iDto.ToString & " % "
                    ' The Tag carries the promotion id that the buy button sends to
                    ' MarkDiscountViewed.
                    lblDescuento.Tag = iIdPromo
                    Label13.Text = "DESCUENTO EN  " & Titulo

                    ' Stored in a field so each timer tick counts down from the same window start.
                    dFechaCidColab = dFechaControl
                    UpdateCountdown(dFechaCidColab, iHorasPromo, lblHoras, PromoPanel, tmr_Promo_1)
                    tmr_Promo_1.Enabled = True
                End If
            End If

        End If

    End Sub

    Private Sub tmr_Promo_1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr_Promo_1.Tick
        UpdateCountdown(dFechaCidColab, iHorasPromo, lblHoras, PromoPanel, tmr_Promo_1)
    End Sub
    ''' <summary>
    ''' The end is the start plus lHorasPromo hours; hours are total, minutes and seconds are taken
    ''' mod 60, then single digits are zero-padded, e.g. 50 h 3 min 7 s left gives "50:03:07".
    ''' </summary>
    Friend Sub UpdateCountdown(ByVal dFechaColab As DateTime, ByVal lHorasPromo As Long, ByVal lblHoras As Label,
                                  ByVal pnlPromocion As Panel, ByVal tmr_Promo_1 As Timer)
        Dim sSegundos As String = ""
        Dim sMinutos As String = ""
        Dim sHoras As String = ""
        Dim DtConsult As DateTime

        DtConsult = dFechaColab.AddHours(lHorasPromo)

        sHoras = DateDiff(DateInterval.Hour, Date.Now, DtConsult)
        sMinutos = DateDiff(DateInterval.Minute, Date.Now, DtConsult) Mod 60
        sSegundos = DateDiff(DateInterval.Second, Date.Now, DtConsult) Mod 60

        ' Cuando no quedan horas ni minutos...
        If DateDiff(DateInterval.Second, Date.Now, dFechaColab.AddHours(lHorasPromo)) <= 0 Then
            pnlPromocion.Visible = False
            tmr_Promo_1.Enabled = False
            Exit Sub
        End If

        If sHoras.Length = 1 Then sHoras = "0" + sHoras
        If sMinutos.Length = 1 Then sMinutos = "0" + sMinutos
        If sSegundos.Length = 1 Then sSegundos = "0" + sSegundos
        lblHoras.Text = sHoras + ":" + sMinutos + ":" + sSegundos
    End Sub
#End Region

#Region "Log Dorverel"
    ''' <summary>
    ''' Sets Imagen_Mostrada for this promotion and entity; the id is numeric, so it is placed in
    ''' the SQL unquoted.
    ''' </summary>
    Friend Sub MarkDiscountUsed(ByVal IdPromocion As Long)
        _Conexion.GrabacionBD("UPDATE Cod_PromocionColaborador SET Imagen_Mostrada = True WHERE Id_Promocion = " & IdPromocion & " AND Entidad = '" & SqlTexto(cP_Entidad & cP_BD) & "'")
    End Sub
    ''' <summary>
    ''' Sets Imagen_Pulsada; called when the buy button is clicked.
    ''' </summary>
    Friend Sub MarkDiscountViewed(ByVal IdPromocion As Long)
        _Conexion.GrabacionBD("UPDATE Cod_PromocionColaborador SET Imagen_Pulsada = True WHERE Id_Promocion = " & IdPromocion & " AND Entidad = '" & SqlTexto(cP_Entidad & cP_BD) & "'")
    End Sub
#End Region

#Region "Botones"

    Private Sub frmPromocion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The resting Top and full height are saved, then the form is made zero-height and moved
        ' down by that height so it can grow upward to its resting place.
        PosicionInicial = Me.Top
        PosicionArriba = Me.Height
        Me.Height = 0
        Me.Top = Me.Top + PosicionArriba

        Me.BackColor = MiColorear.ObtenerColor_MarcoBoton

        Iniciar_Promoción()

    End Sub
    Private Sub tmrEspera_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick
        cerrarFormulario(sender, Nothing)
    End Sub

#Region "Animaciones"
    ''' <summary>
    ''' Each tick grows the form 5 pixels and moves it up 5, then snaps to the exact stored height
    ''' and Top once full height is reached.
    ''' </summary>
    Private Sub tmrAbrir_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAbrir.Tick
        Me.Height = Me.Height + 5
        Me.Top = Me.Top - 5

        If Me.Height >= PosicionArriba Then
            tmrAbrir.Enabled = False
            Me.Height = PosicionArriba
            Me.Top = PosicionInicial
        End If

    End Sub
    ''' <summary>
    ''' Shrinks 5 pixels per tick and closes once the height is 5 or less.
    ''' </summary>
    Private Sub tmrCerrar_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCerrar.Tick
        Me.Height = Me.Height - 5
        Me.Top = Me.Top + 5

        If Me.Height <= 5 Then
            tmrCerrar.Enabled = False
            Me.Close()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Shared by the exit button and tmrEspera; it only starts the shrink timer, and the form
    ''' closes when that finishes.
    ''' </summary>
    Private Sub cerrarFormulario(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        tmrCerrar.Enabled = True
    End Sub
    Private Sub cmdComprarPromo_Click(sender As Object, e As EventArgs) Handles cmdComprarPromo.Click
        Dim ruta As String = "www.bravelor.com/comprar.php"
        ' The later check wins if the name contains both markers.
        If UCase(NombreBD).Contains("EVRETIX") Then ruta = "www.bravelor.com/evretix/comprar.php"
        If UCase(NombreBD).Contains("QUALERO") Then ruta = "www.bravelor.com/qualero/comprar.php"
        Dim proceso As Process = System.Diagnostics.Process.Start(ruta)
        MarkDiscountViewed(CLng(lblDescuento.Tag))
    End Sub
#End Region


    Public Function obtenerNombreBD() As String
        Dim nombreBase As String = ""
        ' The base name is the data source file name up to the first underscore, e.g. "ABC_2.mdb"
        ' gives "ABC".
        nombreBase = Split(Path.GetFileName(cnConexion.DataSource), "_")(0)

        ' When the connection string contains either marker, the connection's Database name is
        ' used instead.
        If LCase(cnConexion.ConnectionString).Contains("fenvabex") Or LCase(cnConexion.ConnectionString).Contains("h_") Then
            nombreBase = cnConexion.Database
        End If
        Return UCase(nombreBase)
    End Function

    ''' <summary>
    ''' Doubles single quotes so the entity text stays inside the quoted SQL literal.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As String) As String
        Return Replace(valor, "'", "''")
    End Function
End Class
End Namespace
