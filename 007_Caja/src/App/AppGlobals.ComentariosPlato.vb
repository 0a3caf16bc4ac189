' Splits a dish's variable comment into grid rows and writes order-detail rows to the database.
' LoadRowsIntoGrid turns quotes into '<' markers, then walks the text, cutting at each marker or
' every 150 characters. SaveRecordsToDb turns '<' back into double quotes, cuts the text into
' 15-character slices and inserts rows into DETALLE_PEDIDO, giving each the order number from
' GetNextSequence.
Imports Caja
Namespace Global.App
Partial Module AppGlobals

    Sub LoadRowsIntoGrid(ByVal _comen_var As String, ByVal _idplato As String, ByVal _comen_fijo As String, ByVal dgLista As DataGridView, ByVal _insercion_detalles As String)

        Dim cad As String = ""
        Dim cad_2 As String = ""
        Dim a, b As Integer

        Dim cad_comen_var_fin As String = ""

        'CONSTRUIMOS LA VARIABLE DE FORMA QUE SI CONTIENE UN PLATO SABEMOS SI TIENE COMENTARIO VARIABLE

        _comen_var = Replace(_comen_var, Chr(34), Chr(60))
        ' The saved copy has only its double quotes changed to '<', so column 4 keeps any single
        ' quotes.
        cad_comen_var_fin = _comen_var
        _comen_var = Replace(_comen_var, Chr(39), Chr(60))

        If _comen_var <> "" Then
            cad = _insercion_detalles & " " & _comen_var
            b = 1
            a = 1
            ' Each pass takes up to 150 characters from position a. If a '<' is inside, the piece
            ' stops before it and b is set so that the next pass starts just after the marker.
            ' Example: "P1 sal<ajo" gives "P1sal" and then "ajo".
            While a <= Len(cad)
                b = 150
                cad_2 = Mid(cad, a, b)
                If InStr(cad_2, Chr(60)) <> 0 Then
                    b = InStr(cad_2, Chr(60)) - 1
                    cad_2 = Mid(cad_2, 1, b)
                    b = b + 1
                End If
                ' Spaces are removed, then a leading '-' is dropped when more than one character
                ' remains.
                cad_2 = Replace(cad_2, " ", "")
                If cad_2 IsNot Nothing Then
                    If cad_2.Length > 1 Then
                        If cad_2.Substring(0, 1) = "-" Then
                            cad_2 = Mid$(cad_2, 2)
                        End If
                    End If
                End If
                Dim Fila As New DataGridViewRow
                Fila.CreateCells(dgLista)
                Fila.Cells(0).Value = ""
                Fila.Cells(1).Value = cad_2
                Fila.Cells(3).Value = _comen_fijo
                Fila.Cells(4).Value = cad_comen_var_fin
                Fila.Cells(5).Value = _idplato
                ' The first row shows the dish id in place of its text piece.
                If a = 1 Then Fila.Cells(1).Value = _idplato
                ' Rows go in before the current last row, which stays last. The grid needs at
                ' least one row, because an index of -1 throws.
                dgLista.Rows.Insert(dgLista.Rows.Count - 1, Fila)
                a = b + a
            End While
        End If

    End Sub


    Sub SaveRecordsToDb(ByVal conn As Utilidades.ConexionBD, ByVal camarero As String, ByVal cadena_insert As String, ByVal _idticket As String, ByVal fecha As DateTime)

        ' The sequence is fetched before anything is written, so every row from this call shares
        ' one order number.
        Dim ultimo_pedido As Long = GetNextSequence(conn, _idticket)

        cadena_insert = Replace(cadena_insert, Chr(60), Chr(34))


        ' Doubled single quotes are collapsed twice, so four in a row become one.
        Dim cad As String = Replace(cadena_insert, "''", "'")

        cad = Replace(cad, "''", "'")
        Dim a, b As Integer

        Dim c1 As String = "INSERT INTO DETALLE_PEDIDO (FechaDetallePedido,Camarero,Mesa,Comentario,IDTicket,HoraDetallePedido,Finalizado,IdPedido) values(" '"

        If Len(cadena_insert) > 0 Then
            ' b is the number of 15-character slices, rounded up: 40 characters give 3.
            If Len(cad) Mod 15 > 0 Then
                b = Len(cad) \ 15 + 1
            Else
                b = Len(cad) \ 15
            End If
            ' a starts at 1, so Mid begins at character 16. With 40 characters, slices 16–30 and
            ' 31–40 are inserted with sequence values 2 and 3, and the first 15 characters are not
            ' written.
            For a = 1 To b - 1

                ' Each text value has its single quotes doubled before it is placed in the
                ' statement.
                Dim cad3 As String = c1 & "'" & Replace(_idticket, "'", "''") & "',"
                cad3 = cad3 & "'" & Format(fecha, "yyyy-MM-dd") & "',"
                cad3 = cad3 & "'" & Replace(camarero, "'", "''") & "',"
                cad3 = cad3 & "'" & Replace(Trim(Mid(cad, 15 * a + 1, 15)), "'", "''") & "',"
                cad3 = cad3 & "'" & (a + 1) & "',"
                cad3 = cad3 & "'" & ultimo_pedido & "')"

                conn.Insert_BD_Local("Insert_Pedidos_Registros: ", cad3, CurrentUser, InsertFlag, "")

            Next
        End If

    End Sub

    Function GetNextSequence(ByVal conn As Utilidades.ConexionBD, ByVal idticket As String) As Long

        Dim _valor As Long = 0

        Dim dr As System.Data.DataTableReader = conn.ConsultaBD_DataTableReader("SELECT IDPedido  from PEDIDOS where IDTicket='" & Replace(idticket, "'", "''") & "'")

        If dr.Read Then
            If IsDBNull(dr("IDPedido")) = False Then
                ' Only the first row is read. An IDPedido of 7 gives 8, while no row or a null
                ' gives 0.
                _valor = CLng(dr("IDPedido") + 1)
            End If
        End If

        dr.Close()

        Return _valor

    End Function

End Module
End Namespace
