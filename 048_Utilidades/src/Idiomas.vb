Partial Public Class Idiomas

    ''' <summary>Traduce los textos del formulario y de todos sus controles desde la tabla TRADUCIDO.</summary>
    Public Sub TraducirFormulario(ByVal Conexion As System.Data.OleDb.OleDbConnection, ByVal form As Windows.Forms.Control)
        Conex = New ConexionBD(Conexion)
        TraducirControles(form)
    End Sub

    ''' <summary>
    ''' Cada texto (el del control, el de las columnas de una rejilla y el de las opciones de un menú)
    ''' se busca como constante en TRADUCIDO; el que no está se queda como estaba.
    ''' </summary>
    Private Sub TraducirControles(ByVal ctl As Windows.Forms.Control)
        If ctl.Text <> "" Then ctl.Text = TraducirCampo(ctl.Text)
        If TypeOf ctl Is DataGridView Then
            For Each col As DataGridViewColumn In CType(ctl, DataGridView).Columns
                If col.HeaderText <> "" Then col.HeaderText = TraducirCampo(col.HeaderText)
            Next
        ElseIf TypeOf ctl Is ToolStrip Then
            For Each item As ToolStripItem In CType(ctl, ToolStrip).Items
                TraducirItem(item)
            Next
        End If
        For Each hijo As Windows.Forms.Control In ctl.Controls
            TraducirControles(hijo)
        Next
    End Sub

    Private Sub TraducirItem(ByVal item As ToolStripItem)
        If item.Text <> "" Then item.Text = TraducirCampo(item.Text)
        If TypeOf item Is ToolStripDropDownItem Then
            For Each hijo As ToolStripItem In CType(item, ToolStripDropDownItem).DropDownItems
                TraducirItem(hijo)
            Next
        End If
    End Sub

    ' Textos del diseñador de etiquetas (021): sus valores no están en este repositorio.
    Public NotInheritable Class Traducir
        Public Shared ReadOnly _sts As String = String.Empty, _diseno As String = String.Empty
    End Class

End Class
