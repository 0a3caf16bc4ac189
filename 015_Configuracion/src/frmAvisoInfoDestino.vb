''' <summary>
''' Asks whether to delete or keep the records of a table, inserting the table name and record count
''' into its message, and returns Yes for delete, No for keep, or Cancel from the other button.
''' </summary>
Public Class frmAvisoInfoDestino
    Public Sub New(tabla As String, registros As String)

        Me.InitializeComponent()

        ' The label text must hold these placeholders; otherwise it stays unchanged.
        Me.Label1.Text = Me.Label1.Text.Replace("%tabla", tabla)
        Me.Label1.Text = Me.Label1.Text.Replace("%registros", registros)
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSalir.Click

        If Me.optEliminar.Checked Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        ElseIf Me.optConservar.Checked Then
            Me.DialogResult = System.Windows.Forms.DialogResult.No
        Else
            ' DialogResult stays unset, so a modally shown dialog remains open until an option is
            ' chosen.
            MsgBox("Debe seleccionar una opción", MsgBoxStyle.Information, Helpers.StringTable.GetString(1734))
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub
End Class
