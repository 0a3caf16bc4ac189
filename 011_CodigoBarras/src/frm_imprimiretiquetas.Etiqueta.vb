' Builds and prints product labels from a form that keeps two grids, grid_seleccion and
' grid_seleccion_2, whose rows are meant to match by position. The nested Etiqueta class carries
' one label layout, and objImprimir holds the one that Pr_Imprimir uses. Pr_Imprimir adds up the
' "cantidad" column of grid_seleccion, then calls Print on the printer named by
' objImprimir.Impresora. While a page prints, it attaches printDocument2_PrintPage. The click
' handlers remove rows, mostly from both grids at the same index, so that the grids stay aligned
' for printing.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports System.Drawing.Printing

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Integer row index for printing. Pr_Imprimir sets it back to 0 after every Print call.
    ''' </summary>
    Dim indiceFilaImp%
    ''' <summary>
    ''' Shared, so all instances of the form see the same value. Pr_Imprimir clears it to Nothing
    ''' after every Print call.
    ''' </summary>
    Shared img As frm_imprimiretiquetas

    ''' <summary>
    ''' One label layout. It holds a code and a name, a visibility flag plus _negrita and _centrado
    ''' flags for each of five printed items, six integers A to F, a grid of filas by columnas,
    ''' label and paper sizes, a printer name and a date.
    ''' </summary>
    Public Class Etiqueta
        Private _Codigo As String
        Private _Nombreetiqueta As String
        ''' <summary>
        ''' The five items (Nombre, Talla, Color, Pvp, Codigobarras) each follow the same pattern:
        ''' the plain flag, then _negrita, then _centrado.
        ''' </summary>
        Private _Nombre As Boolean
        Private _Nombre_negrita As Boolean
        Private _Nombre_centrado As Boolean
        Private _Talla As Boolean
        Private _Talla_negrita As Boolean
        Private _Talla_centrado As Boolean
        Private _Color As Boolean
        Private _Color_negrita As Boolean
        Private _Color_centrado As Boolean
        Private _Pvp As Boolean
        Private _Pvp_negrita As Boolean
        Private _Pvp_centrado As Boolean
        Private _Codigobarras As Boolean
        Private _Codigobarras_negrita As Boolean
        Private _Codigobarras_centrado As Boolean
        ''' <summary>
        ''' Stored exactly as passed; nothing in this class limits their range.
        ''' </summary>
        Private _A As Integer
        Private _B As Integer
        Private _C As Integer
        Private _D As Integer
        Private _E As Integer
        Private _F As Integer
        Private _Filas As Integer
        Private _Columnas As Integer
        Private _Altoetiqueta As Integer
        Private _Anchoetiqueta As Integer
        Private _Altopapel As Integer
        Private _Anchopapel As Integer
        ''' <summary>
        ''' Pr_Imprimir passes this string to PrinterSettings.PrinterName before each Print call.
        ''' </summary>
        Private _Impresora As String
        Private _Fecha As Date

        ''' <summary>
        ''' Takes 31 positional arguments and copies each into its field, with no checks. Fifteen of
        ''' them are Booleans in a row, so swapping two of them at a call site still compiles but
        ''' changes the layout. The order is name, negrita, centrado for each item.
        ''' </summary>
        Public Sub New(
           ByVal codigo$, ByVal nombreetiqueta$, ByVal nombre As Boolean, ByVal nombre_negrita As Boolean, ByVal nombre_centrado As Boolean,
           ByVal talla As Boolean, ByVal talla_negrita As Boolean, ByVal talla_centrado As Boolean, ByVal color As Boolean,
           ByVal color_negrita As Boolean, ByVal color_centrado As Boolean, ByVal pvp As Boolean, ByVal pvp_negrita As Boolean,
           ByVal pvp_centrado As Boolean, ByVal codigobarras As Boolean, ByVal codigobarras_negrita As Boolean,
           ByVal codigobarras_centrado As Boolean, ByVal a%, ByVal b%, ByVal c%, ByVal d%, ByVal e%, ByVal f%, ByVal filas%, ByVal columnas%,
           ByVal altoetiqueta%, ByVal anchoetiqueta%, ByVal altopapel%, ByVal anchopapel%, ByVal impresora As String, ByVal fecha As Date)
            _Codigo = codigo
            _Nombreetiqueta = nombreetiqueta
            _Nombre = nombre
            _Nombre_negrita = nombre_negrita
            _Nombre_centrado = nombre_centrado
            _Talla = talla
            _Talla_negrita = talla_negrita
            _Talla_centrado = talla_centrado
            _Color = color
            _Color_negrita = color_negrita
            _Color_centrado = color_centrado
            _Pvp = pvp
            _Pvp_negrita = pvp_negrita
            _Pvp_centrado = pvp_centrado
            _Codigobarras = codigobarras
            _Codigobarras_negrita = codigobarras_negrita
            _Codigobarras_centrado = codigobarras_centrado
            _A = a
            _B = b
            _C = c
            _D = d
            _E = e
            _F = f
            _Filas = filas
            _Columnas = columnas
            _Altoetiqueta = altoetiqueta
            _Anchoetiqueta = anchoetiqueta
            _Altopapel = altopapel
            _Anchopapel = anchopapel
            _Impresora = impresora
            _Fecha = fecha


        End Sub

        ''' <summary>
        ''' Each property below is a plain get/set over its backing field. A setter neither
        ''' validates nor reacts, so callers may change any value after construction.
        ''' </summary>
        Public Property Codigo$
            Get
                Return _Codigo
            End Get
            Set
                _Codigo = Value
            End Set
        End Property

        Public Property Nombreetiqueta$
            Get
                Return _Nombreetiqueta
            End Get
            Set
                _Nombreetiqueta = Value
            End Set
        End Property

        Public Property Nombre As Boolean
            Get
                Return _Nombre
            End Get
            Set
                _Nombre = Value
            End Set
        End Property

        Public Property Nombre_negrita As Boolean
            Get
                Return _Nombre_negrita
            End Get
            Set
                _Nombre_negrita = Value
            End Set
        End Property

        Public Property Nombre_centrado As Boolean
            Get
                Return _Nombre_centrado
            End Get
            Set
                _Nombre_centrado = Value
            End Set
        End Property

        Public Property Talla As Boolean
            Get
                Return _Talla
            End Get
            Set
                _Talla = Value
            End Set
        End Property

        Public Property Talla_negrita As Boolean
            Get
                Return _Talla_negrita
            End Get
            Set
                _Talla_negrita = Value
            End Set
        End Property

        Public Property Talla_centrado As Boolean
            Get
                Return _Talla_centrado
            End Get
            Set
                _Talla_centrado = Value
            End Set
        End Property

        Public Property Color As Boolean
            Get
                Return _Color
            End Get
            Set
                _Color = Value
            End Set
        End Property

        Public Property Color_negrita As Boolean
            Get
                Return _Color_negrita
            End Get
            Set
                _Color_negrita = Value
            End Set
        End Property

        Public Property Color_centrado As Boolean
            Get
                Return _Color_centrado
            End Get
            Set
                _Color_centrado = Value
            End Set
        End Property

        Public Property Pvp As Boolean
            Get
                Return _Pvp
            End Get
            Set
                _Pvp = Value
            End Set
        End Property

        Public Property Pvp_negrita As Boolean
            Get
                Return _Pvp_negrita
            End Get
            Set
                _Pvp_negrita = Value
            End Set
        End Property

        Public Property Pvp_centrado As Boolean
            Get
                Return _Pvp_centrado
            End Get
            Set
                _Pvp_centrado = Value
            End Set
        End Property

        Public Property Codigobarras As Boolean
            Get
                Return _Codigobarras
            End Get
            Set
                _Codigobarras = Value
            End Set
        End Property

        Public Property Codigobarras_negrita As Boolean
            Get
                Return _Codigobarras_negrita
            End Get
            Set
                _Codigobarras_negrita = Value
            End Set
        End Property

        Public Property Codigobarras_centrado As Boolean
            Get
                Return _Codigobarras_centrado
            End Get
            Set
                _Codigobarras_centrado = Value
            End Set
        End Property

        ''' <summary>
        ''' A to F are plain Integer pass-throughs. Nothing here gives them meaning or bounds.
        ''' </summary>
        Public Property A As Integer
            Get
                Return _A
            End Get
            Set
                _A = Value
            End Set
        End Property

        Public Property B As Integer
            Get
                Return _B
            End Get
            Set
                _B = Value
            End Set
        End Property

        Public Property C As Integer
            Get
                Return _C
            End Get
            Set
                _C = Value
            End Set
        End Property

        Public Property D As Integer
            Get
                Return _D
            End Get
            Set
                _D = Value
            End Set
        End Property

        Public Property E As Integer
            Get
                Return _E
            End Get
            Set
                _E = Value
            End Set
        End Property

        Public Property F As Integer
            Get
                Return _F
            End Get
            Set
                _F = Value
            End Set
        End Property

        ''' <summary>
        ''' Filas and Columnas are kept as given. Zero or negative values are not rejected here.
        ''' </summary>
        Public Property Filas As Integer
            Get
                Return _Filas
            End Get
            Set
                _Filas = Value
            End Set
        End Property

        Public Property Columnas As Integer
            Get
                Return _Columnas
            End Get
            Set
                _Columnas = Value
            End Set
        End Property

        Public Property Altoetiqueta As Integer
            Get
                Return _Altoetiqueta
            End Get
            Set
                _Altoetiqueta = Value
            End Set
        End Property

        Public Property Anchoetiqueta As Integer
            Get
                Return _Anchoetiqueta
            End Get
            Set
                _Anchoetiqueta = Value
            End Set
        End Property

        Public Property Altopapel As Integer
            Get
                Return _Altopapel
            End Get
            Set
                _Altopapel = Value
            End Set
        End Property

        Public Property Anchopapel As Integer
            Get
                Return _Anchopapel
            End Get
            Set
                _Anchopapel = Value
            End Set
        End Property

        ''' <summary>
        ''' Any printer name is accepted here. If no installed printer has that name, the
        ''' PrintDocument settings are invalid, and Print raises InvalidPrinterException.
        ''' </summary>
        Public Property Impresora As String
            Get
                Return _Impresora
            End Get
            Set
                _Impresora = Value
            End Set
        End Property

        ''' <summary>
        ''' Only stored and returned; no shown code reads it.
        ''' </summary>
        Public Property Fecha As Date
            Get
                Return _Fecha
            End Get
            Set
                _Fecha = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Must be assigned before Pr_Imprimir runs, because that method reads its Impresora property
    ''' on every pass.
    ''' </summary>
    Dim objImprimir As Etiqueta

    ''' <summary>
    ''' These are form-level counters, and Pr_Imprimir never resets them. A second run on the same
    ''' form instance adds to the totals left by the first run.
    ''' </summary>
    Dim filastotal%
    Dim contadortotal%
    Dim contadortotal2%

    ''' <summary>
    ''' The total number of labels is the sum of "cantidad" over the rows of grid_seleccion. One
    ''' PrintDocument is reused, and Print is called once per unit of that total.
    ''' </summary>
    Private Sub Pr_Imprimir(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim doc2 As New PrintDocument
        ' Example: rows with cantidad 3 and 2 on a fresh form give contadortotal = 5.
        For Each dl As DataGridViewRow In grid_seleccion.Rows
            ' CInt turns an empty cell (Nothing) into 0. A DBNull or non-numeric value raises
            ' InvalidCastException and stops the whole print.
            Dim filasimprimir% = CInt(dl.Cells("cantidad").Value)
            contadortotal += filasimprimir
        Next
        ' Fixes the loop limit before printing starts.
        filastotal = contadortotal
        ' With filastotal = 5 and contadortotal2 starting at 0, the body runs for contadortotal2 =
        ' 0, 1, 2, 3 and 4, so Print is called five times.
        While contadortotal2 < filastotal
            doc2.PrinterSettings.PrinterName = objImprimir.Impresora
            ' The handler is attached just before Print and removed right after. Print raises its
            ' page events before it returns, so only one copy of the handler is attached during
            ' each pass.
            AddHandler doc2.PrintPage, AddressOf printDocument2_PrintPage
            doc2.Print()
            RemoveHandler doc2.PrintPage, AddressOf printDocument2_PrintPage
            ' Clears the shared img and the row index after each Print call.
            img = Nothing
            indiceFilaImp = 0
            Me.Close()
            ' This counter is the loop variable. Because it is a field, its value is still there
            ' when the method is next called.
            contadortotal2 += 1
        End While
    End Sub

    Private Sub grid_seleccion_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_seleccion.CellContentClick

    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click

    End Sub

    ''' <summary>
    ''' Header clicks have RowIndex -1 and are ignored. A click in the "eliminar" column removes
    ''' that row from grid_seleccion_2 only.
    ''' </summary>
    Private Sub grid_seleccion_2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_seleccion_2.CellClick
        If (e.RowIndex > -1) Then
            If (e.ColumnIndex = grid_seleccion_2.Columns("eliminar").Index) Then
                grid_seleccion_2.Rows.RemoveAt(e.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click in the "eliminar" column removes the row at the same index from both grids. The
    ''' first grid is done first, then the second. Rows below shift up by one in each grid, so
    ''' positional matching still holds afterwards. If grid_seleccion_2 has no row at that index,
    ''' RemoveAt throws ArgumentOutOfRangeException.
    ''' </summary>
    Private Sub grid_seleccion_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_seleccion.CellClick
        If (e.RowIndex > -1) Then
            If (e.ColumnIndex = grid_seleccion.Columns("eliminar").Index) Then
                grid_seleccion.Rows.RemoveAt(e.RowIndex)
                grid_seleccion_2.Rows.RemoveAt(e.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the single click, a double click removes the row from both grids for any column except
    ''' the delete column, which the single click already handles.
    ''' </summary>
    Private Sub grid_seleccion_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_seleccion.CellDoubleClick
        ' The delete column is found by its Name here. The single-click handler compares the Index
        ' instead.
        If e.RowIndex > -1 AndAlso grid_seleccion.Columns(e.ColumnIndex).Name <> "eliminar" Then
            grid_seleccion.Rows.RemoveAt(e.RowIndex)
            grid_seleccion_2.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A content double-click anywhere in the second grid removes that index from both grids,
    ''' starting with grid_seleccion. Both grids need a row at that index, or RemoveAt throws.
    ''' </summary>
    Private Sub grid_seleccion_2_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_seleccion_2.CellContentDoubleClick
        If e.RowIndex > -1 Then
            grid_seleccion.Rows.RemoveAt(e.RowIndex)
            grid_seleccion_2.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub

End Class
