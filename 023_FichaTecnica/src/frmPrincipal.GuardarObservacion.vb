' Part of the main form that stores client observations, lets an observation be edited in an
' overlay, drives the highlighting for mould entry, and runs the form's start-up setup. Saving
' asks ObtenerNumObservacion for the next FIJO number, then writes the text as one database row
' per 75-character chunk under that number. The form is a single instance reached through Instance
' and cleared again when it closes. lanzarPrincipal must run after construction because its
' colour, font, resizing and language steps rely on objects it creates in order.
Imports Utilidades
Imports PanelTactil
Imports System.Data.OleDb
Imports System.IO
Imports ConfRegional
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports Ticket
Imports Buscar
Imports Avisos
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects which zone buttons txtTipoMolde_TextChanged shows: 0, 1 or 2. Any other value shows
    ''' none, but the highlight timer still starts.
    ''' </summary>
    Private tipoMoldeado As Integer
    Private impresora As String
    Private c3e68d256603bc9aee2138251d6f75cb3 As String
    Private puerto As String
    Private copias As Integer
    Private conexionInformes As OleDbConnection
    ''' <summary>
    ''' Last applied width and height. lanzarPrincipal passes them to the resizer and then replaces
    ''' them with the current size.
    ''' </summary>
    Private AnchoAnterior As Double
    Private AltoAnterior As Double
    Private NombreBD As String
    Private idioma As Idiomas
    Private colorBorde As System.Drawing.Color
    Private colorLetra As System.Drawing.Color

    Public Sub GuardarObservacion(ByVal empleado As String, ByVal cadena As String, ByVal codCliente As String, FECHA As DateTime)
        Dim numVueltas As Integer
        ' Every chunk saved below shares this number in FIJO, so the chunks group back into one
        ' observation.
        Dim codObservacion As Long = Me.ObtenerNumObservacion(codCliente) 'obtenemos el numero de observacion nuevo
        ' Line breaks become "#¬#" and then "*", so each break costs one character of the 75 per
        ' row.
        cadena = Replace(cadena, Chr(13) & Chr(10), "#¬#")
        Dim str As String = Replace(cadena, "#¬#", "*")
        str = Replace(str, "#¬#", "*")
        Dim sSql As String
        Dim strCadena As String = "^"
        'ajustamos el numer de vueltas tambien se ajusta a la cadena de 75 
        If (Len(str) > 0) Then
            ' Chunk count rounds up. A 160-character text gives 160 \ 75 = 2 with remainder 10, so
            ' 3 rows: characters 1–75, 76–150 and 151–160. An empty text leaves numVueltas at 0,
            ' and nothing is inserted.
            If Len(str) Mod 75 > 0 Then
                numVueltas = Val((Len(str) \ 75) + 1)
            Else
                numVueltas = Val(Len(str) \ 75)
            End If
        End If
        For i As Integer = 0 To numVueltas - 1

            sSql = "insert into Observaciones (CodCliente,FechaObservacion,EMPLEADO,Observacion,Visible,FIJO) values ('" & Replace(codCliente, "'", "''") & "','"
            ' ToShortDateString follows the current culture, so the stored date text depends on
            ' the machine's regional settings.
            sSql = sSql + FECHA.ToShortDateString() & "','"
            sSql = sSql + Replace(empleado, "'", "''") & "','"
            ' Each chunk is trimmed, so spaces at a 75-character boundary are lost, and single
            ' quotes are doubled to keep the SQL literal intact.
            sSql = sSql + Replace(Trim(Mid(str, ((75) * i) + 1, 75)), "'", "''") & "',"
            ' Visible holds the 1-based position of the chunk within the observation.
            sSql = sSql + CStr(i + 1) & ","
            sSql = sSql + CStr(codObservacion) & ")"
            baseDeDatos.Insert_BD_Local("Observaciones", sSql, serial, bd_remota)

        Next i

    End Sub

    Function ObtenerNumObservacion(cod As String) As Long

        ' Numbering starts at 1 when the client code is not numeric or the client has no
        ' observations yet.
        Dim numObserv As Long = 1
        Dim consultasqlservidor As String
        Dim rs As DataTableReader
        Dim codNumerico As Long

        If Not Long.TryParse(cod, codNumerico) Then
            Return numObserv
        End If

        ' The parsed number is concatenated, not the raw text, so only digits reach the SQL.
        consultasqlservidor = "select MAX(FIJO) as cant  from Observaciones Where CodCliente = " & codNumerico

        rs = baseDeDatos.ConsultaBD_DataTableReader(consultasqlservidor)

        If rs.Read = True Then
            ' MAX over no rows returns NULL. In that case the default of 1 is kept instead of
            ' adding 1 to NULL.
            If IsDBNull(rs.Item("cant")) = False Then
                numObserv = rs.Item("cant") + 1
            End If
        End If
        Return numObserv
    End Function

    Private Sub cmdModificarObservacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModificarObservacion.Click
        Dim nom As String
        Dim cod As String
        Dim obs As String
        If lb_Observaciones.Rows.Count > 0 AndAlso lb_Observaciones.CurrentRow IsNot Nothing Then
            ' Values are read by the grid's column names. Note that cod takes the Fecha column and
            ' obs takes the Empleado column.
            nom = lb_Observaciones.CurrentRow.Cells("Observacion").Value.ToString
            cod = lb_Observaciones.CurrentRow.Cells("Fecha").Value.ToString
            obs = lb_Observaciones.CurrentRow.Cells("Empleado").Value.ToString
            If (lb_Observaciones.CurrentRow Is Nothing) = False Then
                If nom.Length > 0 Then
                    ' The Tag keeps the selected row's observation, date and employee joined by
                    ' "^". ModificarObservacion runs when the edit is accepted.
                    txtobs.Tag = nom & "^" & cod & "^" & obs
                    ' The edit panel is placed over the grid and shown only when the selected
                    ' observation has text.
                    frModObsCaja.Top = lb_Observaciones.Top
                    frModObsCaja.Left = lb_Observaciones.Left
                    frModObsCaja.BackColor = colores.ObtenerColor_Foco
                    frModObs.BackColor = colores.ObtenerColor_Foco
                    frModObsCaja.Visible = True
                    frModObs.Visible = True
                    txtobs.Text = nom
                End If
            End If
        End If
    End Sub

    Private Sub cmdAceptarMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptarMod.Click
        ModificarObservacion()
    End Sub

    Private Sub cmdCancelarMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelarMod.Click
        ' Hides the edit container without calling ModificarObservacion, so nothing is saved.
        frModObsCaja.Visible = False
    End Sub

    Private Sub lblNomCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNomCliente.Click

    End Sub

    ''' <summary>
    ''' One handler serves five text boxes. It reacts only to the box that changed, so clearing any
    ''' one of them hides the zone buttons even if the others still have text.
    ''' </summary>
    Private Sub txtTipoMolde_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTipoMolde.TextChanged, txtTiempoExposicion.TextChanged, txtTipoCalor.TextChanged, txtTiempoCalor.TextChanged, txtObservacionesMolde.TextChanged

        ' sender is an Object, so .Text is resolved late-bound at run time.
        If sender.Text.Length > 0 Then
            Select Case tipoMoldeado
                Case 0 'barrenado
                    cmdZonaL.Visible = True
                    cmdZonaP.Visible = True
                Case 1 'moldeado frio
                    cmdZonaMF.Visible = True
                    cmdZonaP.Visible = True
                Case 2 'leva
                    cmdZonaL.Visible = True
                    cmdZonaMF.Visible = True
            End Select
            tmrResaltoMoldeado.Enabled = True
        Else
            cmdZonaL.Visible = False
            cmdZonaP.Visible = False
            cmdZonaMF.Visible = False
            tmrResaltoMoldeado.Enabled = False
            'le dejamos el color original
            cmdAceptarMoldeados.BackColor = cmd_Salir.BackColor
        End If

    End Sub
    Private Sub tmrResaltoMoldeado_Tick(sender As Object, e As EventArgs) Handles tmrResaltoMoldeado.Tick
        ' Each tick swaps the accept button between cmd_Salir's colour and the focus colour,
        ' making it blink while the timer runs.
        If cmdAceptarMoldeados.BackColor = cmd_Salir.BackColor Then
            cmdAceptarMoldeados.BackColor() = colores.ObtenerColor_Foco
        Else
            cmdAceptarMoldeados.BackColor = cmd_Salir.BackColor
        End If
    End Sub

    Private Sub RecargarTrabajosMoldeados(sender As System.Object, e As System.EventArgs) Handles cmdNuevoMoldeado.Click
        ' The new-mould button reuses the jobs handler, passing cmdTrabajosMoldeados as sender so
        ' the handler sees its own button.
        Call cmdTrabajosMoldeados_Click(Me.cmdTrabajosMoldeados, e)
    End Sub
    Private Sub ImprimirFicha_Click(sender As System.Object, e As System.EventArgs)
        ' A configured printer name leads to printing the technical sheet. Otherwise the
        ' printer-warning form is shown instead.
        If impresora.Length > 0 Then
            Dim imp As New Imprimir(baseDeDatos, NombreBD)
            imp.ImprimirFichaTecnica(impresora, copias, codigoTrabajoColor, c3e68d256603bc9aee2138251d6f75cb3, puerto)
        Else
            Dim b As frmAvisoImpresora = frmAvisoImpresora.Instance(conn, disco_g, proc_g, redimens, idiomaTraduccion)
            b.Show()
        End If
    End Sub

    Private Sub txtTiempoCalorColor_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTiempoCalorColor.TextChanged
    End Sub

    Private Sub frHijo_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles frHijo.Paint

    End Sub

    Private Sub frmPrincipal_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared reference makes the next Instance call build a new form rather than
        ' activate a closed one.
        instanciaPrincipal = Nothing
    End Sub
    Private Sub ImagenTitulo_Click(sender As System.Object, e As System.EventArgs) Handles ImagenTitulo.Click

        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        lblDll.Visible = True

    End Sub

    ''' <summary>
    ''' When a form already exists, the arguments are ignored: the existing form is only activated
    ''' and returned.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String, ByVal codigocliente As Long, ByVal codigoEmpleado As Long) As frmPrincipal
        Get
            If instanciaPrincipal Is Nothing Then
                instanciaPrincipal = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad, codigocliente, codigoEmpleado)
            Else
                instanciaPrincipal.Activate()
            End If
            Return instanciaPrincipal
        End Get
    End Property
    ''' <summary>
    ''' Procedimiento que nos marcara el lanzamiento de las funciones de configuracion
    ''' </summary>
    Public Sub lanzarPrincipal()
        PasarParametrosArrancada()
        ' The colour settings key combines the assembly name, ".colores" and the form's type name.
        ' CoordinarFuente and later steps depend on colores existing first.
        colores = New Colorear(conn, disco_g, proc_g, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".colores" & Me.GetType.ToString)
        colores.ColorearFormulario(Me)
        CoordinarFuente()
        redimens.ObtenerDimensiones(AnchoAnterior, AltoAnterior)
        ' The form is scaled from the stored previous size to the current size, and the current
        ' size then becomes the new baseline.
        redimens.CambiarTamaño(Me, Width, Height, AnchoAnterior, AltoAnterior)
        AnchoAnterior = Width
        AltoAnterior = Height
        IdiomaPorDefecto()
        colorLetra = colores.Obtenercolorletra
        colorBorde = cmd_Salir.FlatAppearance.BorderColor

    End Sub
    Private Sub CoordinarFuente()
        'para que todos los elementos colgados del panel tengan el mismo color
        frMolde.BackColor() = colores.ObtenerColorPadre
        ' The panels copy frMolde's colour, so frMolde has to be coloured first.
        Panel2.BackColor() = frMolde.BackColor
        Panel3.BackColor() = frMolde.BackColor
        Panel4.BackColor() = frMolde.BackColor

    End Sub

    Private Sub IdiomaPorDefecto()
        ' Translation runs only when a translation language is set.
        If idiomaTraduccion <> "" Then
            idioma = New Idiomas
            idioma.TraducirFormulario(conn, Me)
        End If
    End Sub
    Public Sub AbroConexionInformes()
        Dim cadena As String
        cadena = "PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=informes.MDB"
        ' The connection is created but not opened. The relative file name resolves against the
        ' process's current directory.
        conexionInformes = New OleDb.OleDbConnection(cadena)
    End Sub
    Function obtenerNombreBD() As String
        obtenerNombreBD = ""
        Dim nombre As String = System.IO.Path.GetFileName(conex.DataSource)
        ' Keeps the text before the first "DB" in the file name. For example,
        ' "C:\datos\TallerDB.mdb" gives "Taller". A name without "DB" keeps the whole file name,
        ' including its extension.
        obtenerNombreBD = Split(nombre, ("DB"))(0)
        ' LCase makes the check for "origen" case-insensitive. When it matches, the connection's
        ' Database name is used instead of the file name.
        If LCase(conRibbontroll._conexion.ConnectionString).Contains("origen") Or LCase(conRibbontroll._conexion.ConnectionString).Contains("ORIGEN") Then
            obtenerNombreBD = conex.Database
        End If

        ' The result is always returned in upper case, e.g. "TALLER".
        obtenerNombreBD = UCase(obtenerNombreBD)
    End Function

End Class
