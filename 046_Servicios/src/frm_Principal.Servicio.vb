' Moves one service between the grid and the edit fields: MostrarServicio copies the grid's
' current row into the controls, and guardar_datos builds a field list from those controls,
' inserts or updates the row, reloads the grid and shows the saved row again. Dato and Texto
' convert values on the way in and out. _currentAction chooses insert or update and is cleared
' after each display.
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ' La configuración del programa (appSettings), de la que se lee el idioma.
    Private ReadOnly _config As New Configuracion

    Private Class Configuracion
        Public ReadOnly Property Configuraciones As System.Collections.Specialized.NameValueCollection = System.Configuration.ConfigurationManager.AppSettings
    End Class

    ''' <summary>
    ''' Muestra en los campos el servicio de la fila actual de la rejilla. Mientras los llena no
    ''' entra en modo cambios, y deja sin acción pendiente.
    ''' </summary>
    Public Sub MostrarServicio()
        Dim editando As Boolean = _isEditing2
        _isEditing2 = False
        If grid_Servicios.CurrentRow IsNot Nothing Then
            Dim fila As DataRowView = grid_Servicios.CurrentRow.DataBoundItem
            ' Val reads only the leading number, so an empty id becomes 0.
            _lastRecordId = Val(Dato(fila, "idservicio"))
            txtcodigo.Text = Dato(fila, "codigoS")
            txtnombre.Text = Dato(fila, "cgcNombreServicio")
            txtPrecio.Text = Dato(fila, "Precio")
            txtImpuesto.Text = Dato(fila, "Impuesto")
            txtSegundoImpuesto.Text = Dato(fila, "SegundoImpuesto")
            txtDuracion.Text = Dato(fila, "Duracion")
            txtMargen.Text = Dato(fila, "Margen")
            lblPos.Text = Val(Dato(fila, "Posicion"))
            ' Any nonzero value checks the box, so the -1 written by guardar_datos counts as
            ' checked.
            chMostrarEnCaja.Checked = Val(Dato(fila, "MostrarEnCaja")) <> 0
            lblSeccionSeleccionada.Tag = Dato(fila, "CATEGORIA")
            lblSeccionSeleccionada.Text = ""
            picImagen.Tag = Dato(fila, "Color")
            ' Color holds signed ARGB integer text. For example, "-65536" gives opaque red, and an
            ' empty value gives Transparent.
            picImagen.BackColor = If(picImagen.Tag = "", Color.Transparent, Color.FromArgb(CInt(picImagen.Tag)))
            picImagenTPV.Tag = Dato(fila, "Foto")
            ' The image is cleared first, so a missing file leaves the box empty instead of
            ' showing the previous service's picture.
            picImagenTPV.Image = Nothing
            If IO.File.Exists(picImagenTPV.Tag) Then picImagenTPV.Load(picImagenTPV.Tag)
        End If
        ' The saved flag is restored even when there is no current row.
        _isEditing2 = editando
        _currentAction = ""
    End Sub

    Private Shared Function Dato(ByVal fila As DataRowView, ByVal campo As String) As String
        Return If(IsDBNull(fila(campo)), "", fila(campo).ToString)
    End Function

    ''' <summary>
    ''' Graba el servicio de los campos, nuevo o modificado, y lo vuelve a mostrar desde la tabla.
    ''' False si los campos no son válidos.
    ''' </summary>
    Private Function guardar_datos() As Boolean
        If Not ValidateFormFields() Then Return False
        ' MostrarEnCaja is written unquoted as -1 or 0. Every other value goes through Texto.
        Dim campos As String = "idservicio = " & _lastRecordId & ", codigoS = " & Texto(txtcodigo.Text) &
            ", cgcNombreServicio = " & Texto(txtnombre.Text) & ", Precio = " & Texto(txtPrecio.Text) &
            ", Impuesto = " & Texto(txtImpuesto.Text) & ", SegundoImpuesto = " & Texto(txtSegundoImpuesto.Text) &
            ", Duracion = " & Texto(txtDuracion.Text) & ", Margen = " & Texto(txtMargen.Text) &
            ", Posicion = " & Texto(lblPos.Text) & ", MostrarEnCaja = " & IIf(chMostrarEnCaja.Checked, -1, 0) &
            ", CATEGORIA = " & Texto(lblSeccionSeleccionada.Tag) & ", Color = " & Texto(picImagen.Tag) & ", Foto = " & Texto(picImagenTPV.Tag)
        If _currentAction = "nuevo" Then
            _dbConnection.Insert_BD_Local(TablaServicios, campos, _storeName, _migration)
        Else
            _dbConnection.Update_BD_Local(TablaServicios, campos, _storeName, _migration, "idservicio = " & _lastRecordId)
        End If
        cargarGridServicios()
        ' Selects the first reloaded row that matches the saved code and name, so MostrarServicio
        ' shows the stored record.
        BuscarEnGrid(txtcodigo.Text, txtnombre.Text, GribNumComprobantes, GribId, grid_Servicios)
        MostrarServicio()
        Return True
    End Function

    Private Shared Function Texto(ByVal valor As Object) As String
        ' Single quotes are doubled inside the quoted text. For example, D'Or becomes 'D''Or'.
        Return "'" & Replace(CStr(valor), "'", "''") & "'"
    End Function

End Class
