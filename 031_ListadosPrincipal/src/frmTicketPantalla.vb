''' <summary>
''' Shows a ticket's text in a text box and, on request, sends that text raw to the printer passed
''' to the constructor, followed by an optional cut sequence. The constructor stores the printer
''' name and cut sequence, and the print button reads them, so the text printed is whatever the box
''' holds when the button is clicked.
''' </summary>
Public Class frmTicketPantalla
    Private impresora As String
    Private secuenciaCorte As String
    Public Sub New(ByVal texto As String, ByVal _impresora As String, ByVal _secuenciaCorte As String)


        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        impresora = _impresora
        secuenciaCorte = _secuenciaCorte
        txtTicket.Text = texto

    End Sub
    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A printer name is required; with an empty name nothing is sent.
        If (impresora.Length > 0) Then
            imprimirTexto(txtTicket.Text, impresora, secuenciaCorte)
        Else
            MsgBox("Tiene que seleccionar una impresora de tickets", MsgBoxStyle.Information)
            Exit Sub
        End If
    End Sub
    Private Sub imprimirTexto(texto As String, impresora As String, secuenciaCorte As String, Optional codbarras As Boolean = False, Optional numeroCodBarras As Long = -1)
        Dim cortar As String = ""

        ' Eight line breaks are added after the ticket text, then it is sent in one call.
        texto = texto + cortar + vbNewLine
        texto = texto + cortar + vbNewLine
        texto = texto + cortar + vbNewLine
        texto = texto + cortar + vbNewLine
        texto = texto + cortar + vbNewLine
        texto = texto + cortar + vbNewLine
        texto = texto + cortar + vbNewLine
        texto = texto + cortar + vbNewLine

        RawPrinterHelper.SendStringToPrinter(impresora, texto)


        ' The cut is a second, separate send, made only when a sequence was configured.
        If secuenciaCorte.Length > 0 Then

            CortarTicket(impresora, secuenciaCorte, "")

        End If
    End Sub
    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim Corte1 As String = ""

        Dim Corte2 As String = ""

        Dim Corte3 As String = ""

        Dim Corte4 As String = ""

        Dim Corte5 As String = ""
        ' The sequence is split on "|", and only its first five parts are used. Each part is read
        ' as a number and sent as one character. For example, "27|105" yields character codes 27
        ' and 105 first.
        If UBound(Split(secuencia, "|")) >= 0 Then
            Corte1 = Split(secuencia, "|")(0)

        End If
        If UBound(Split(secuencia, "|")) >= 1 Then
            Corte2 = Split(secuencia, "|")(1)

        End If
        If UBound(Split(secuencia, "|")) >= 2 Then
            Corte3 = Split(secuencia, "|")(2)

        End If
        If UBound(Split(secuencia, "|")) >= 3 Then
            Corte4 = Split(secuencia, "|")(3)

        End If
        If UBound(Split(secuencia, "|")) >= 4 Then
            Corte5 = Split(secuencia, "|")(4)

        End If
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(CInt(Val(Corte1))) & Chr(CInt(Val(Corte2))) & Chr(CInt(Val(Corte3))) & Chr(CInt(Val(Corte4))) & Chr(CInt(Val(Corte5))))
    End Sub
End Class
