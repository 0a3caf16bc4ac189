' Loads one patient's record into an Etiqueta and prints it on the printer that label names.
' LoadLabel reads the row and sets the form fields _cutOption, _printMode and _currentLabel, which
' PrintLabels then depends on. PrintLabels handles Button1 and takes one of two paths. When
' _printMode is "DYMO" it sends a single PrintLabelsGrid job. Otherwise it runs one
' PrintSingleLabel job per label counted in grid_seleccion, with an optional cut sequence after
' each. LoadSettings fills secuenciaCorte and puerto from the request row that _diskProcessor
' references.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Microsoft.Reporting.WinForms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports StringPool

Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends numpaciente to the query as an Integer, so the SQL gets only digits and an optional
    ''' minus sign. Only the first matching row is read. If no row matches, _cutOption, _printMode
    ''' and _currentLabel keep whatever they held before.
    ''' </summary>
    Private Sub LoadLabel(numpaciente As Integer)
        Dim Consulta As String = "Select * from T_PACIENTES where cod_paciente = " & numpaciente
        Dim datos As OleDbDataReader = _database.ConsultaBD(Consulta)
        If datos.Read Then
            ' A null cut option becomes an empty string, because PrintLabels reads its Length
            ' before comparing it with "990".
            _cutOption = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(22454))), "", datos(EncodedStrings.ReadEncodedString(22454))), String)
            Dim numhc As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(2159))), 0, datos(EncodedStrings.ReadEncodedString(5878))), Integer)
            Dim nombre As String = CType(IIf(IsDBNull(datos("nombre")), "", datos("nombre")), String)
            ' Every flag below follows the same rule: it is True only when its column holds "SI",
            ' and a null or any other value leaves it False.
            Dim LaborDelParto As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(7294))) Then
                If datos(EncodedStrings.ReadEncodedString(7294)) = "SI" Then
                    LaborDelParto = True
                End If
            End If
            Dim Lactancia As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12224))) Then
                If datos(EncodedStrings.ReadEncodedString(12224)) = "SI" Then
                    Lactancia = True
                End If
            End If
            Dim alergia As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(7294))) Then
                If datos(EncodedStrings.ReadEncodedString(7294)) = "SI" Then
                    alergia = True
                End If
            End If
            Dim diabetes As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(14096))) Then
                If datos(EncodedStrings.ReadEncodedString(14096)) = "SI" Then
                    diabetes = True
                End If
            End If
            Dim HIV As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12278))) Then
                If datos(EncodedStrings.ReadEncodedString(12278)) = "SI" Then
                    HIV = True
                End If
            End If
            Dim anticoagulante As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12721))) Then
                If datos(EncodedStrings.ReadEncodedString(12721)) = "SI" Then
                    anticoagulante = True
                End If
            End If
            Dim Lesiones As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(14130))) Then
                If datos(EncodedStrings.ReadEncodedString(14130)) = "SI" Then
                    Lesiones = True
                End If
            End If
            Dim enfermedades_oncologicas As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12316))) Then
                If datos(EncodedStrings.ReadEncodedString(12316)) = "SI" Then
                    enfermedades_oncologicas = True
                End If
            End If
            Dim hepatitisB As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12750))) Then
                If datos(EncodedStrings.ReadEncodedString(12750)) = "SI" Then
                    hepatitisB = True
                End If
            End If
            Dim HepatitisC As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(8552))) Then
                If datos(EncodedStrings.ReadEncodedString(8552)) = "SI" Then
                    HepatitisC = True
                End If
            End If
            Dim Gestante As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12343))) Then
                If datos(EncodedStrings.ReadEncodedString(12343)) = "SI" Then
                    Gestante = True
                End If
            End If
            Dim DIU As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12779))) Then
                If datos(EncodedStrings.ReadEncodedString(12779)) = "SI" Then
                    DIU = True
                End If
            End If
            Dim Implante As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12366))) Then
                If datos(EncodedStrings.ReadEncodedString(12366)) = "SI" Then
                    Implante = True
                End If
            End If
            ' _printMode changes only when this column is not null, and a null keeps its previous
            ' value. "SI" stays "SI" and any other text gives "DYMO". PrintLabels sends every mode
            ' other than "DYMO" down the per-label loop.
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12264))) Then
                If datos(EncodedStrings.ReadEncodedString(12264)) = "SI" Then
                    _printMode = "SI"
                Else
                    _printMode = "DYMO"
                End If
            End If
            Dim EPOC As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12391))) Then
                If datos(EncodedStrings.ReadEncodedString(12391)) = "SI" Then
                    EPOC = True
                End If
            End If
            Dim NecObstructiva As Boolean = False
            If Not IsDBNull(datos(EncodedStrings.ReadEncodedString(12804))) Then
                If datos(EncodedStrings.ReadEncodedString(12804)) = "SI" Then
                    NecObstructiva = True
                End If
            End If
            ' The twelve numeric columns become 0 when null. A non-null value that is not numeric
            ' makes CType throw before the label is built.
            Dim valor1 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12847))), 0, datos(EncodedStrings.ReadEncodedString(12847))), Integer)
            Dim valor2 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12850))), 0, datos(EncodedStrings.ReadEncodedString(12850))), Integer)
            Dim valor3 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12853))), 0, datos(EncodedStrings.ReadEncodedString(12853))), Integer)
            Dim valor4 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12856))), 0, datos(EncodedStrings.ReadEncodedString(12856))), Integer)
            Dim valor5 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12275))), 0, datos(EncodedStrings.ReadEncodedString(12275))), Integer)
            Dim valor6 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12859))), 0, datos(EncodedStrings.ReadEncodedString(12859))), Integer)
            Dim valor7 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12862))), 0, datos(EncodedStrings.ReadEncodedString(12862))), Integer)
            Dim valor8 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12873))), 0, datos(EncodedStrings.ReadEncodedString(12873))), Integer)
            Dim valor9 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12895))), 0, datos(EncodedStrings.ReadEncodedString(12895))), Integer)
            Dim valor10 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12920))), 0, datos(EncodedStrings.ReadEncodedString(12920))), Integer)
            Dim valor11 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12952))), 0, datos(EncodedStrings.ReadEncodedString(12952))), Integer)
            Dim valor12 As Integer = CType(IIf(IsDBNull(datos(EncodedStrings.ReadEncodedString(12971))), 0, datos(EncodedStrings.ReadEncodedString(12971))), Integer)
            ' For a null value, the 0 default goes through CType to String, so PartMunicipal
            ' becomes "0" and not an empty string.
            Dim PartMunicipal As String = CType(IIf(IsDBNull(datos("PartMunicipal")), 0, datos("PartMunicipal")), String)
            ' A null birth date is replaced by the current date and time, so the label always
            ' receives a Date.
            Dim FecNacimiento As Date = CType(IIf(IsDBNull(datos("FecNacimiento")), Date.Now, datos("FecNacimiento")), Date)
            ' Arguments are positional, so their order must match the Etiqueta constructor. The
            ' history number is passed as text, for example 1234 becomes "1234".
            _currentLabel = New Etiqueta(CStr(numhc), nombre, LaborDelParto, Lactancia, alergia, diabetes, HIV, anticoagulante, Lesiones, enfermedades_oncologicas, hepatitisB, HepatitisC, Gestante, DIU, Implante, EPOC, NecObstructiva, valor1, valor2, valor3, valor4, valor5, valor6, valor7, valor8, valor9, valor10, valor11, valor12, PartMunicipal, FecNacimiento)
        End If
        ' The reader is closed whether or not a row was found, so the connection is free for
        ' LoadSettings or a later call.
        datos.Close()
    End Sub

    ''' <summary>
    ''' Nothing prints unless LoadLabel has already produced _currentLabel and _modeloEtiqueta holds
    ''' a non-zero number.
    ''' </summary>
    Private Sub PrintLabels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not IsNothing(_currentLabel) Then
            ' Val yields 0 for empty or non-numeric text. For example, "" or "X" shows the message
            ' and "2" continues.
            If Val(_modeloEtiqueta) = 0 Then
                Dim result As MsgBoxResult = MsgBox("No ha seleccionado ningún nivel de etiquetas a imprimir", MsgBoxStyle.OkOnly)
            Else
                ' This path makes one Print call. Every page it produces is drawn by
                ' PrintLabelsGrid, so the label count from grid_seleccion is not used here.
                If _printMode = "DYMO" Then
                    If Not IsNothing(_currentLabel) Then
                        Dim objPrintDoc As New System.Drawing.Printing.PrintDocument
                        objPrintDoc.PrinterSettings.PrinterName = _currentLabel.Impresora
                        AddHandler objPrintDoc.PrintPage, AddressOf PrintLabelsGrid
                        objPrintDoc.Print()
                        ' _instance and _labelIndex are cleared before Me.Close, so the next
                        ' opening of the form does not reuse them.
                        _instance = Nothing
                        _labelIndex = 0
                        Me.Close()
                    Else
                        MsgBox("La impresora de etiquetas no tiene acceso de escritura por los usuarios. Debe solicitar al admiistrador de sistemas que le asigne los permisos oportunos para los puertos", MsgBoxStyle.Information, "SELECT")
                    End If
                Else
                    Dim objPrintDoc As New System.Drawing.Printing.PrintDocument
                    ' A new form starts with _sumaCantidades at 0, so rows of 2 and 3 give _totalLabels =
                    ' 5 and five single-label jobs.
                    For Each fila As DataGridViewRow In grid_seleccion.Rows
                        Dim cantidad As Integer = (fila.Cells("CANTIDAD_ETIQUETAS").Value)
                        _sumaCantidades += cantidad
                    Next
                    _totalLabels = _sumaCantidades
                    If _cutOption.Length > 0 Then
                        If _cutOption = "990" Then
                            ' Chr(27) is the ESC control character and Chr(7) is BEL. This
                            ' sequence overrides any secuenciaCorte that LoadSettings loaded, but
                            ' only when the cut option is "990".
                            secuenciaCorte = Chr(27) + "U" + Chr(7)
                        End If
                    End If
                    ' The handler is attached once, outside the loop. Each Print call then raises
                    ' PrintSingleLabel once per page; attaching it inside the loop would add one
                    ' more handler on every pass.
                    AddHandler objPrintDoc.PrintPage, AddressOf PrintSingleLabel
                    ' _pageIndex is a form field and is not reset here, so the loop continues from
                    ' its current value. With _totalLabels = 5 and _pageIndex = 0, five jobs run
                    ' for indexes 0 to 4. On index 4 the form closes, and the increment to 5 then
                    ' ends the loop.
                    While _pageIndex < _totalLabels
                        objPrintDoc.PrinterSettings.PrinterName = _currentLabel.Impresora
                        objPrintDoc.Print()
                        If _cutOption.Length > 0 Then
                            If _cutOption = "990" Then
                                If secuenciaCorte.Length > 0 Then
                                    ' After each job, CortarTicket receives the label's printer
                                    ' name and the cut sequence, along with an empty string. It is
                                    ' called only when the option is "990" and a sequence is
                                    ' present.
                                    Call CortarTicket(_currentLabel.Impresora, secuenciaCorte, "")
                                End If
                            End If
                        End If
                        ' Me.Close does not leave the loop. The increment below still runs, and
                        ' that is what ends the While.
                        If _pageIndex = _totalLabels - 1 Then
                            _instance = Nothing
                            _labelIndex = 0
                            Me.Close()
                        End If
                        _pageIndex = _pageIndex + 1
                    End While
                End If
            End If
        Else
            ' This message is shown whenever no label was loaded, for example when LoadLabel found
            ' no patient row.
            Dim result As MsgBoxResult = MsgBox("La impresora de etiquetas no tiene acceso de escritura por los usuarios. Debe solicitar al admiistrador de sistemas que le asigne los permisos oportunos para los puertos", MsgBoxStyle.Information, "SELECT")
        End If
    End Sub

    ''' <summary>
    ''' Single quotes in _diskProcessor are doubled before it is embedded in the SQL, so O'X is sent
    ''' as 'O''X'. Only the first matching row is read, and nulls become empty strings.
    ''' </summary>
    Private Sub LoadSettings()
        Dim datos As OleDbDataReader = _database.ConsultaBD("select *  from T_CABECERA_PETICIONES where REFERENCIA='" & Replace(_diskProcessor, "'", "''") & "'")
        If datos.Read Then
            secuenciaCorte = IIf(IsDBNull(datos("SecuenciaCorte")), "", datos("SecuenciaCorte"))
            ' puerto is stored on the form, and nothing in this code reads it afterwards.
            puerto = IIf(IsDBNull(datos("puerto")), "", datos("puerto"))
        End If
        datos.Close()
    End Sub
End Class
