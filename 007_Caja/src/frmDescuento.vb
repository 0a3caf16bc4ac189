' A dialog that asks for a discount amount or percentage and returns it to the caller through
' Valor and DialogResult. The constructor builds the colouring helper, then colours, resizes and
' positions the form, translates it when needed, and stores the discount kind and caption. That
' kind later picks which label is shown on load and whether the box is capped at 100. Keystrokes
' are filtered to numbers, Enter acts like Accept, and both Accept and Cancel close the form.
Imports Utilidades
Imports App

Public Class frmDescuento

    Private objColores As Colorear

    Public Sub New(posicion As Point, tamaño As Size, titulo As String, tipo As String)

        objColores = New Colorear(AppGlobals.Connection, AppGlobals.BusinessName,
                                  AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        ' Must run before idioma and the caption assignment because it calls InitializeComponent,
        ' and it needs objColores already built to colour the form.
        lanzarPrincipal(tamaño, posicion)
        idioma()
        tipoDesc = tipo
        lblInfoDescuento.Text = titulo

    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)

        InitializeComponent()
        objColores.ColorearFormulario(Me)

        AppGlobals.FormResizer.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height, True)

        Top = posicion.Y
        Left = posicion.X

    End Sub


    ' Si el idioma del formulario es distinto a español se traduce
    Private Sub idioma()
        If AppGlobals.DocumentPrefix <> "ES" Then
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub

    ''' <summary>
    ''' Valor obtenido por el descuento
    ''' </summary>
    Public Property Valor As Double = 0

    ''' <summary>
    ''' Tipo del descueto: Importe o Porcentual
    ''' </summary>
    Private Property tipoDesc As String

    '*******************************************************************************************
    '* Descuento
    Private Sub cmdCancelarDescuento_Click(sender As Object, e As EventArgs) Handles cmdCancelarDescuento.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtDescuento_GotFocus(sender As Object, e As EventArgs) Handles txtDescuento.GotFocus
        txtDescuento.BackColor = objColores.ObtenerColor_Foco
    End Sub
    Private Sub txtDescuento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescuento.KeyPress

        ' Enter goes straight to Accept; any other key goes through textoNumerico, whose result
        ' replaces the typed character.
        If (e.KeyChar = Convert.ToChar(Keys.Enter)) Then
            cmdAceptarDescuento_Click(sender, EventArgs.Empty)
        Else
            Dim c = New Comprobaciones
            e.KeyChar = c.textoNumerico(e.KeyChar, sender, AppGlobals.DecimalPlaces)
        End If

    End Sub

    Private Sub txtDescuento_LostFocus(sender As Object, e As EventArgs) Handles txtDescuento.LostFocus
        txtDescuento.BackColor = objColores.ObtenercolorTextBox
    End Sub

    Private Sub cmdAceptarDescuento_Click(sender As Object, e As EventArgs) Handles cmdAceptarDescuento.Click
        Dim numero As Double
        If txtDescuento.Text.Length > 0 AndAlso Double.TryParse(txtDescuento.Text, numero) Then
            Valor = numero
            Me.DialogResult = DialogResult.OK
        Else
            ' An empty or non-numeric box returns No and leaves Valor at 0.
            Me.DialogResult = DialogResult.No
        End If
        Me.Close()
    End Sub

    Private Sub txtDescuento_TextChanged(sender As Object, e As EventArgs) Handles txtDescuento.TextChanged
        ' Any kind other than "Importe" is capped as a percentage: typing 150 clears the box,
        ' while 100 is kept.
        If tipoDesc <> "Importe" = True Then
            If txtDescuento.Text.Length > 0 Then
                Dim numero As Double
                If Double.TryParse(txtDescuento.Text, numero) AndAlso numero > 100 Then
                    txtDescuento.Text = ""
                End If
            End If
        End If
    End Sub

    Private Sub frmDescuento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the exact text "Porcentaje" shows the percentage label, so a kind such as
        ' "Porcentual" shows the amount label but is still capped at 100 while typing.
        If tipoDesc <> "Porcentaje" = True Then
            lblDescImporte.Visible = True
        Else
            lblDescPorcentaje.Visible = True
        End If
        ' Both labels share one spot, so whichever is visible appears in the same place.
        lblDescPorcentaje.Location = lblDescImporte.Location
    End Sub

    Private Sub frmDescuento_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Focus is set in Shown rather than Load because a control cannot take focus before the
        ' form is visible.
        txtDescuento.Focus()

    End Sub


End Class
