' Keeps the form's size in the shared fields x and y and restores it through CambiarTamaño, which
' receives both the saved size and the size just measured. SaveFormSize records the current width
' and height. The two restore handlers write those values back, then re-read the size, so after
' each restore x and y hold the size the form actually took. Other handlers pass the form to
' ReducirResolucion, run KeyTelefono.exe from the startup folder and wait for it, or advance
' objColorear's color index before recoloring. The remaining fields are the form's panels, labels
' and buttons.
Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button

    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Private Sub SaveFormSize(sender As Object, e As EventArgs)
        x = Me.Width
        y = Me.Height
    End Sub
    Private Sub RestoreFormSize(sender As Object, e As EventArgs)
        ' The size before the restore is kept so CambiarTamaño receives both the target size (x,
        ' y) and the size being replaced.
        Dim inicialancho As Double, inicialalto As Double
        inicialancho = Me.Width
        inicialalto = Me.Height
        Me.Width = x
        Me.Height = y
        Call CambiarTamaño(Me, x, y, inicialancho, inicialalto, modRedimensionamientoCalculos)
        ' Re-reading the size after the call keeps x and y equal to the size the form really ended
        ' with, which can differ from the values just assigned.
        x = Me.Width
        y = Me.Height
    End Sub
    Private Sub RestoreFormSizeWhenNormal(sender As Object, e As EventArgs)
        ' Acts only while the window is Normal; in any other state the size is left alone.
        If Me.WindowState = FormWindowState.Normal Then
            Dim inicialancho As Double, inicialalto As Double
            inicialancho = Me.Width
            inicialalto = Me.Height
            Me.Width = x
            Me.Height = y
            Call CambiarTamaño(Me, x, y, inicialancho, inicialalto, modRedimensionamientoCalculos)
            x = Me.Width
            y = Me.Height
        End If
    End Sub
    Private Sub ReduceResolution(sender As Object, e As EventArgs)
        Call ReducirResolucion(Me)
    End Sub
    Private Sub RunExternalProcess(sender As Object, e As EventArgs)
        ' WaitForExit makes this handler block the UI thread until the program closes, so the form
        ' does not respond in the meantime; Close then releases the process handle.
        Dim proceso As Process = Process.Start(Application.StartupPath & "\KeyTelefono.exe")
        proceso.WaitForExit()
        proceso.Close()
    End Sub

    Private Sub ColorizeForm(sender As Object, e As EventArgs)

        ' The index is advanced before ColorearFormulario runs, so each call colors the form with
        ' the updated index.
        objColorear.AumentarIndicecol()
        Call objColorear.ColorearFormulario(Me)

    End Sub


    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' These buttons are declared WithEvents, so handlers in the class can attach to them through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents bt_letra44 As System.Windows.Forms.Button
    Friend WithEvents bt_letra51 As System.Windows.Forms.Button
    Friend WithEvents bt_letra50 As System.Windows.Forms.Button
    Friend WithEvents bt_letra49 As System.Windows.Forms.Button
    Friend WithEvents bt_letra54 As System.Windows.Forms.Button
    Friend WithEvents bt_letra53 As System.Windows.Forms.Button
    Friend WithEvents bt_letra52 As System.Windows.Forms.Button
    Friend WithEvents bt_letra48 As System.Windows.Forms.Button
    Friend WithEvents bt_letra57 As System.Windows.Forms.Button
    Friend WithEvents bt_letra56 As System.Windows.Forms.Button
    Friend WithEvents bt_letra55 As System.Windows.Forms.Button
    Friend WithEvents bt_letra13 As System.Windows.Forms.Button
    Friend WithEvents bt_letra8 As System.Windows.Forms.Button
    Friend WithEvents bt_letra32 As System.Windows.Forms.Button
    Friend WithEvents bt_letra77 As System.Windows.Forms.Button
    Friend WithEvents bt_letra78 As System.Windows.Forms.Button
    Friend WithEvents bt_letra66 As System.Windows.Forms.Button
    Friend WithEvents bt_letra86 As System.Windows.Forms.Button
    Friend WithEvents bt_letra67 As System.Windows.Forms.Button
    Friend WithEvents bt_letra88 As System.Windows.Forms.Button
    Friend WithEvents bt_letra90 As System.Windows.Forms.Button
    Friend WithEvents bt_letra209 As System.Windows.Forms.Button
    Friend WithEvents bt_letra76 As System.Windows.Forms.Button
    Friend WithEvents bt_letra75 As System.Windows.Forms.Button
    Friend WithEvents bt_letra74 As System.Windows.Forms.Button
    Friend WithEvents bt_letra72 As System.Windows.Forms.Button
    Friend WithEvents bt_letra71 As System.Windows.Forms.Button
    Friend WithEvents bt_letra70 As System.Windows.Forms.Button


End Class
