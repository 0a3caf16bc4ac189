' Lets the user pick the client for an invoice, either through the client search or by adding a
' new client. Both paths end in AsignarCliente, which loads the client row, attaches it to the
' current sale header when needed, stores it in _selectedClient and resultado, and then the form
' closes with OK. The constructor must store the employee before building the form, and must
' translate only after InitializeComponent has created the controls.
Option Compare Text

Imports App

Public Class frmSelClienteFactura
    ''' <summary>
    ''' The coloring helper is keyed by the assembly name joined to this form's type name, so colors
    ''' are resolved for this specific form.
    ''' </summary>
    Dim c_Colores As New Utilidades.Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
    Private c_Empleado As AppGlobals.PersonRecord
    Friend _selectedClient As AppGlobals.CustomerRecord
    ''' <summary>
    ''' Holds the code of the chosen client; it is set only when AsignarCliente finds a matching
    ''' row.
    ''' </summary>
    Public resultado As Long
    ' Separador de los campos del resultado del buscador de clientes (005).
    Private Const c_Separador As String = "_"

    Public Sub New(posicion As Drawing.Point, tamaño As Drawing.Size, _empleado As Object)
        ' Stored first because cmdAltaCliente_Click later reads Code, Name and Unit from it.
        c_Empleado = _empleado
        lanzarPrincipal(tamaño, posicion)
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        TraducirDialogo()


    End Sub
    Private Sub TraducirDialogo()
        ' Translation runs only when the document prefix is not "Español"; Spanish is the form's
        ' design language.
        If AppGlobals.DocumentPrefix <> "Español" Then
            AppGlobals.Languages = New Utilidades.Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub
    Public Sub lanzarPrincipal(tamaño As Drawing.Size, posicion As Drawing.Point)
        InitializeComponent()
        c_Colores.ColorearFormulario(Me)
        ' Rescales the controls from the designer size to the requested size before the form is
        ' positioned.
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub
    Private Sub frSelCliente_Paint(sender As Object, e As PaintEventArgs) Handles frSelCliente.Paint
        Dim desde As Integer = 2
        Dim xInicial As Integer = 2
        Dim ancho_linea As Integer = sender.Width
        Dim alto_linea As Integer = sender.Height
        Dim col1 As Color = Color.White
        Dim col2 As Color = c_Colores.ObtenercolorHijo

        ' Paints a vertical gradient from white at the top to the child color at the bottom,
        ' spanning the panel's full height.
        Using g As New Drawing2D.LinearGradientBrush(New Point(xInicial, desde), New Point(xInicial, desde + alto_linea), col1, col2)
            e.Graphics.FillRectangle(g, xInicial, desde, ancho_linea, alto_linea)
        End Using
        desde = desde + (alto_linea + 5)
    End Sub

    Private Sub Label11_Paint(sender As Object, e As PaintEventArgs) Handles Label11.Paint, Label17.Paint
        ' Reapplied on every paint so these two labels stay transparent with black text over the
        ' gradient panel.
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub

    Private Sub cmdCancelarSelCliente_Click(sender As Object, e As EventArgs) Handles cmdCancelarSelCliente.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdBuscarCliente_Click(sender As Object, e As EventArgs) Handles cmdBuscarCliente.Click
        Dim Resp As String
        Dim bus As New Buscar.Clientes()
        Resp = bus.Buscar(AppGlobals.Connection)
        ' "NINGUNO" means the search chose nothing; otherwise the first field before c_Separador is the
        ' client code.
        If Resp <> "NINGUNO" Then
            ' For example, "125_X" gives the code "125". The result needs at least two fields for
            ' the next line, and the code must be numeric for CLng.
            Dim cod As String = Split(Resp, c_Separador)(0)
            Dim cla As String = Split(Resp, c_Separador)(1)
            AsignarCliente(CLng(cod))
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    Private Sub AsignarCliente(codigo As Long)
        Dim tr As DataTableReader
        ' The code is concatenated into the query, so it is taken as a number. If no row matches,
        ' the stored values stay as before, yet both callers still close with OK.
        tr = AppGlobals.Database.ConsultaBD_DataTableReader("select * from clientes where codigo=" & codigo)
        If tr.Read Then
            ' A null discount or tariff code becomes 0, while the other columns are passed as
            ' read.
            Dim Cliente_aux As New AppGlobals.CustomerRecord(AppGlobals.Connection, AppGlobals.Database, tr("codigo"), tr("razoon_social"), tr("domicilio"), tr("deuda"), tr("fecha_alta"), IIf(IsDBNull(tr("dto")), 0, tr("dto")), IIf(IsDBNull(tr("codigo_tarifa")), 0, tr("codigo_tarifa")))
            If AppGlobals.CurrentSaleNumber = True Then
                AppGlobals.CurrentSale.AsignarClienteCabeceraFactura(AppGlobals.Database, AppGlobals.CurrentSaleNumber, Cliente_aux.Id)
            End If
            _selectedClient = Cliente_aux
            resultado = tr("codigo")
        End If
        tr.Close()
    End Sub
#Region "Alta de cliente"
    Private Sub cmdAltaCliente_Click(sender As Object, e As EventArgs) Handles cmdAltaCliente.Click
        'validar que no pase el limite de la licencia
        Dim val As New Utilidades.Utilidades1(AppGlobals.Database, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.LanguageCode, System.Windows.Forms.Application.StartupPath)
        ' A False result lets the add go ahead; any other result shows the limit warning instead.
        If val.ComprobarLimiteItems("CLIENTES") = False Then
            Dim posi_form As Drawing.Point = Me.Location
            Dim tam_form As Drawing.Size = Me.Size
            ' The employee code must convert with CLng, and the name and unit are joined with "_".
            Dim alta As Clientes.frmAltaClientesCaja = New Clientes.frmAltaClientesCaja(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, tam_form, AppGlobals.DocumentPrefix, CLng(c_Empleado.Code), c_Empleado.Name & "_" & c_Empleado.Unit, posi_form)
            Dim r As DialogResult = alta.ShowDialog()
            If r = Windows.Forms.DialogResult.OK Then
                ' The value returned by the add form is treated as the new client's code.
                AsignarCliente(alta.Valor)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            Dim aviso As New Avisos.frmAvisoLimite(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix, "CLIENTES")
            Dim respAviso As DialogResult = aviso.ShowDialog
        End If

    End Sub
#End Region

End Class
