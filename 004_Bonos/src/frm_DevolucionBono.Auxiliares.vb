' What frm_DevolucionBono calls and no file holds: the start of its objects, the employee tiles, the keypad, the
' corrective invoice number, the TicketBAI flag and the company-logo option of the refund ticket.
Partial Public Class frm_DevolucionBono

    ''' <summary>The TicketBAI switch the refund hands to the invoice and the ticket (1: on).</summary>
    Private Class DatosTicketBai
        Friend activarTicketBai As Integer
    End Class

    Private NUMRECTIFICATIVA As Long
    ' Whether the refund ticket shows the company logo: no setting for it is in this repository.
    Private ReadOnly visualizarLogoEmpresa As Boolean = False

    Private ReadOnly Property ticketBai As DatosTicketBai
        Get
            Return New DatosTicketBai With {.activarTicketBai = If(App.AppServices.TicketBaiActivo, 1, 0)}
        End Get
    End Property

    ''' <summary>No payment chosen yet: the payment, print and employees panels wait for it (OnPaymentOptionClick).</summary>
    Private Sub InicializarObjetos()
        lblNomFPago.Tag = Nothing
        Panel4.Visible = False
        cmdAceptar.Visible = False
        frEmpleados.Visible = False
    End Sub

    ''' <summary>Loads the active employees' tiles, then the panel shows them.</summary>
    Private Function CargarEmpleadosActivos() As Boolean
        LoadEmployeePanels()
        Return True
    End Function

    ''' <summary>The keypad writes into the price box last entered.</summary>
    Private Sub EscribirTeclado(boton As Object)
        If _inputText Is Nothing Then Exit Sub
        _inputText.SelectedText = CType(boton, Control).Text
    End Sub
End Class
