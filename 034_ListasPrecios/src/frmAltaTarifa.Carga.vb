' Loads the tariff form: on load it wires a key handler where Up and Down move focus between two
' search boxes, then fills the form. mostrarEspera runs the same CargaElementos behind a wait
' window. CargaElementos sets the default date range, reads iva5, sets frame and grid-column
' visibility, then calls the filter, request-data and touch setup in that order.
Imports System.Data.SqlClient
Imports System.Threading
Imports Utilidades.General

Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

    Private Sub frmAltaTarifa_KeyDown(sender As Object, e As KeyEventArgs)
        ' Suppression follows the VK_TAB check only for Up and Down, which exit early; any other
        ' key has suppression cleared and reaches its control.
        e.SuppressKeyPress = (VK_TAB <> 0)
        Select Case e.KeyValue
            Case Keys.Down
                ct_buscar_n.Focus()
                Exit Sub
            Case Keys.Up
                ct_buscar_c.Focus()
                Exit Sub
        End Select
        e.SuppressKeyPress = False
    End Sub
    Private Sub frmProductosTarifas_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.KeyPreview = (VK_INICIO <> 0)
        AddHandler Me.KeyDown, AddressOf frmAltaTarifa_KeyDown

        CargaElementos()

    End Sub

    Private Sub mostrarEspera()

        Dim Posicion As New Point(0, CInt(frProductos.Height / PANEL_AJUSTES.CAPTION))
        Dim tamaño As New Size(frProductos.Width, PANEL_AJUSTES.MARGIN)

        ' The worker thread only marshals CargaElementos back to the UI thread through Invoke, so
        ' the loading itself runs on the UI thread, and the worker ends once it returns.
        mThreadCarga = New Threading.Thread(Sub() Me.Invoke(New MethodInvoker(AddressOf CargaElementos)))
        mThreadCarga.Start()

        Dim oAppThread As New frmEspera(FrmAppWeb.conn_inicio, Posicion, tamaño,
                   Colorear, FrmAppWeb.ObjCambiarTamaño, FrmAppWeb.str_IdiomaActual)
        oAppThread.Show()

        Dim hiloVivo As Boolean = True
        ' DoEvents is what lets the UI thread process the pending Invoke; without it this loop
        ' would wait forever on a thread that cannot finish.
        Do
            hiloVivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If hiloVivo = False Then 'cuando el hilo secundario termine...
                oAppThread.salir()
            End If
        Loop While hiloVivo

    End Sub


    Private Sub CargaElementos()
        Me.dtpDesde.Value = DateTime.Now
        Me.dtpHasta.Value = DateTime.Now.AddDays(dias_predeterminados)
        Me.dtpDesdeAux.Value = Me.dtpDesde.Value
        Me.dtpHastaAux.Value = Me.dtpHasta.Value

        Me.frNuevoProducto.Top = Me.Label14.Top
        Me.frNuevoProducto.Left = gridSeleccionados.Left

        Dim resultado As DataTableReader

        resultado = DB.ConsultaBD_DataTableReader(Sql.tipos_IVA)
        ' Only the first row is read; with no rows iva5 keeps its previous value, and a null falls
        ' back to DEFECTO.CAMPO_VACIO.
        If resultado.Read Then
            iva5 = CInt(IIf(IsDBNull(resultado.Item("iva5")), DEFECTO.CAMPO_VACIO, resultado.Item("iva5")))
        End If

        'CasoPadre o uno solo
        If g_csColumn > 0 Then
            CargarMasterLookups()
            Me.frHijo.Visible = DEFECTO.DECISION
            Me.frProductos.Visible = DEFECTO.DECISION
        End If


        ' Or evaluates all four checks; any one checkbox name found in g_q is enough to change
        ' these columns.
        If GLOBALES.g_q.Contains(CheckBox1.Name) Or GLOBALES.g_q.Contains(CheckBox2.Name) Or GLOBALES.g_q.Contains(CheckBox3.Name) Or GLOBALES.g_q.Contains(CheckBox4.Name) Then
            Me.gridProductos.Columns(cosColorTal).Visible = DEFECTO.DECISION
            Me.gridProductos.Columns(cosProveedor).Visible = DEFECTO.DECISION
            Me.gridSeleccionados.Columns(cosHijoTal).Visible = DEFECTO.DECISION
            Me.gridSeleccionados.Columns(cosProveedor2).Visible = DEFECTO.DECISION
        End If


        FiltrosColumnas()

        CargarDatosSolicitud()

        applyTouch(Frame4)

    End Sub

End Class
