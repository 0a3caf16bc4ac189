Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form


    Sub CargardatosBalanza()
        Dim cadena = "select ByteBalanza as valor from ConfiguracionBBDD"
        venderConBalanza = False
        'LEEMOS EL POSIBLE NUEVO VALOR DE LA BBDD PARA LA BALANZA
        Dim SqlBalanza As DataTableReader = _database.ConsultaBD_DataTableReader(cadena)
        ' Only the first row is read. With no row, or any value other than S, selling with the
        ' scale stays off.
        If SqlBalanza.Read Then
            If SqlBalanza("valor") = "S" Then
                venderConBalanza = True

            Else
                venderConBalanza = False
            End If
        End If
        SqlBalanza.Close()

        If venderConBalanza Then
            chkBalanza.Checked = True
        Else
            chkBalanza.Checked = False
        End If


        ''''''''''''''''''''''''''''''''''''''''''CARGAMOS los datos relacionados con el codigo de barras
        'tambien cargamos el valor de la tabla variables visual

        '1-cargamos primero los valores de la tabla

        'mediante esta tabla controlamos el comportamiento del formulario de ventas
        cadena = "select valor from variablesBota_visual where variable='codigo128'"
        codigocode128 = False

        cadena = "select valor from variablesBota_visual where variable='EAN13'"
        ' A missing EAN13 row, or any value other than S, leaves this flag False.
        codigoean13 = False
        SqlBalanza = _database.ConsultaBD_DataTableReader(cadena)
        If SqlBalanza.Read Then
            If SqlBalanza("valor") = "S" Then
                codigoean13_nuevo = False
                codigoean13 = True
                codigocode128 = False
            End If
        End If
        SqlBalanza.Close()

        ' Codigonuevo is read after EAN13 and clears the other flags, so when both are S the newer
        ' EAN-13 format wins.
        cadena = "select valor from variablesBota_visual where variable='Codigonuevo'"
        codigoean13_nuevo = False
        SqlBalanza = _database.ConsultaBD_DataTableReader(cadena)
        If SqlBalanza.Read Then
            If SqlBalanza("valor") = "S" Then
                codigoean13_nuevo = True
                codigoean13 = False
                codigocode128 = False
            End If
        End If
        SqlBalanza.Close()

        ' If neither flag is set, the three barcode checkboxes keep whatever state they already
        ' had; nothing is unticked here.
        If Me.codigoean13_nuevo Then
            check_code128.Checked = False
            check_ean13.Checked = False
            chk_ean13_nuevo.Checked = True
        ElseIf Me.codigoean13 Then
            check_code128.Checked = False
            check_ean13.Checked = True
            chk_ean13_nuevo.Checked = False
        End If

    End Sub



End Class
