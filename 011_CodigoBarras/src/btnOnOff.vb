''' <summary>
''' Two-button on/off switch that stores its state in Valor0 and paints the active button light
''' green and the other silver. Setting Valor from code only repaints, while clicks raise
''' CambiaValor only when the state flips. chkCentrado shows only while on, is cleared when off, and
''' its changes are forwarded as Centrado_CheckedChanged.
''' </summary>
Public Class btnOnOff
    Dim ColorActivo As Color = Color.FromArgb(192, 255, 192)
    Dim ColorInactivo As Color = Color.Silver


    Dim Valor0 As Boolean
    Public Property Valor As Boolean
        Get
            Return Valor0
        End Get
        Set(ByVal value As Boolean)
            Valor0 = value
            If value Then
                cmdOn.BackColor = ColorActivo
                cmdOff.BackColor = ColorInactivo
                chkCentrado.Visible = True
            Else
                cmdOn.BackColor = ColorInactivo
                cmdOff.BackColor = ColorActivo
                chkCentrado.Visible = False
                ' Clearing a checked box here still raises Centrado_CheckedChanged through
                ' chkCentrado_CheckedChanged, though CambiaValor is not raised.
                chkCentrado.Checked = False
            End If

        End Set
    End Property

    ''' <summary>
    ''' Starts at -1 and is only stored here.
    ''' </summary>
    Dim Linea0 As Integer = -1
    Public Property Linea As Integer
        Get
            Return Linea0
        End Get
        Set(value As Integer)
            Linea0 = value
        End Set
    End Property


    Public Event CambiaValor()

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub


    Private Sub cmdOn_Click(sender As Object, e As EventArgs) Handles cmdOn.Click
        ' A click on the already active side does nothing.
        If Valor0 = False Then
            cmdOn.BackColor = ColorActivo
            cmdOff.BackColor = ColorInactivo
            chkCentrado.Visible = True
            Valor0 = True
            RaiseEvent CambiaValor()
        End If

    End Sub

    Private Sub cmdOff_Click(sender As Object, e As EventArgs) Handles cmdOff.Click
        If Valor0 = True Then
            cmdOn.BackColor = ColorInactivo
            cmdOff.BackColor = ColorActivo
            chkCentrado.Visible = False
            Valor0 = False
            ' Valor0 is already False, so handlers run by this uncheck read Valor as False.
            chkCentrado.Checked = False
            RaiseEvent CambiaValor()
        End If

    End Sub

    Public Event Centrado_CheckedChanged()
    Private Sub chkCentrado_CheckedChanged(sender As Object, e As EventArgs) Handles chkCentrado.CheckedChanged
        RaiseEvent Centrado_CheckedChanged()
    End Sub
End Class
