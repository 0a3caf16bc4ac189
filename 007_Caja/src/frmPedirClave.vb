' A modal password prompt with two modes: a director mode that checks the typed password against
' the company table, and an employee mode where the user picks a person on a touch panel and types
' that person's password. The constructor colours, resizes, positions and translates the form, and
' Load then shows the frame for the chosen mode. Button1_Click, also reached by pressing Enter in
' either text box, closes with OK on a match. Three wrong tries close it with Abort, and cmd_Salir
' closes it with Cancel. In employee mode the chosen record is left in Valor for the caller.
Imports App

Public Class frmPedirClave
    Private EsDireccion As Boolean = False
    Private colores As Utilidades.Colorear
    ''' <summary>
    ''' Shared form reused by Instance, so only one visible prompt exists at a time.
    ''' </summary>
    Private Shared _Instance As frmPedirClave
    'CONTROL DE INTENTOS DE ENTRADA
    Private Intentos As Integer = 0

    Public Sub New(posicion As Point, tamaño As Size, Optional ClaveDireccion As Boolean = False)
        MyBase.New()
        InitializeComponent()
        colores = New Utilidades.Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode,
                                    Reflection.Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType.ToString)
        lanzarPrincipal(tamaño, posicion)
        Idioma()

        ' Set after construction but before Load, which reads it to choose the frame to show.
        EsDireccion = ClaveDireccion
    End Sub


    Public Shared ReadOnly Property Instance(posicion As Point, tamaño As Size, ClaveDireccion As Boolean) As frmPedirClave
        Get
            ' A new form is built only when none exists or the old one is disposed or hidden.
            ' Otherwise the visible one is activated and returned, and the new position, size and
            ' mode arguments are ignored.
            If (_Instance Is Nothing) OrElse _Instance.IsDisposed OrElse Not _Instance.Visible Then

                _Instance = New frmPedirClave(posicion, tamaño, ClaveDireccion)

            Else

                _Instance.Activate()

            End If

            Return _Instance
        End Get

    End Property

    Private Sub Idioma()
        ' Translation runs only when the current language differs from both LCID_Actual and
        ' LCID_Defecto, and a fresh Idiomas object replaces the global one before the form is
        ' translated.
        If AppGlobals.Languages.LCID <> LCID_Actual _
            AndAlso AppGlobals.Languages.LCID <> LCID_Defecto Then
            AppGlobals.Languages = New Utilidades.Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        colores.ColorearFormulario(Me)
        ' Scales the form from its current size to the requested one.
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtClave_GotFocus(sender As Object, e As EventArgs) Handles txtClave.GotFocus, txtClaveEmpleado.GotFocus
        ' Both password boxes share this handler, so sender is always one of the two TextBoxes.
        Dim cast As TextBox = sender
        'Expresiones de control
        cast.BackColor = colores.ObtenerColor_Foco
        cast.SelectAll()
    End Sub
    Private Sub frmPedirClave_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.TopMost = True
        If EsDireccion Then
            frDirector.Visible = True
        Else
            ' The employee frame is moved onto the director frame's spot, so either mode appears
            ' in the same place.
            frEmpleados.Location = frDirector.Location
            lblEmpSeleccionado.Text = ""
            CargarEmpleados()
            frEmpleados.Visible = True
        End If

    End Sub
    Private Sub CargarEmpleados()
        'Muestra Empleados
        AppGlobals.PendingItems = AppGlobals.LoadPanelItems(AppGlobals.Database)
        ' Each panel item shows its image only when the barcode scanner is enabled, and clicking
        ' it calls CogerEmpleado.
        For Each item As PanelTactil.ObjetoPanel In AppGlobals.PendingItems
            item.MostrarImagen = (AppGlobals.UseBarcodeScanner = True)
            AddHandler item.ClickBoton, AddressOf CogerEmpleado
        Next
        panelEmpleados.MostrarLista(AppGlobals.PendingItems)
    End Sub

    Private Sub frmPedirClave_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Dim v As Boolean = txtClave.Focus
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If EsDireccion Then
            'Clave Director
            If CompruebaClaveDirector(txtClave.Text) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                ' Intentos counts failures in both modes, so after two warnings the third failure
                ' closes with Abort.
                Intentos += 1
                If Intentos < 3 Then
                    MsgBox("Clave incorrecta para Director", MsgBoxStyle.Exclamation, "Clave Director")
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Me.Close()
                End If
            End If
        Else
            'Clave Empleado
            If lblEmpSeleccionado.Tag Is Nothing Then
                Dim r As MsgBoxResult = MsgBox("Debe seleccionar un Empleado de la lista", MsgBoxStyle.Exclamation, "Clave Empleado")
            Else
                ' The Tag holds the chosen employee's Note, set in CogerEmpleado, which serves as
                ' that person's password.
                If txtClaveEmpleado.Text = txtClaveEmpleado.Tag Then
                    Valor = lblEmpSeleccionado.Tag
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    Intentos += 1
                    If Intentos < 3 Then
                        MsgBox("Clave incorrecta para el Empleado", MsgBoxStyle.Exclamation, "Clave Empleado")
                    Else
                        Me.DialogResult = Windows.Forms.DialogResult.Abort
                        Me.Close()
                    End If
                End If
            End If
        End If

    End Sub

    Private Function CompruebaClaveDirector(Clave As String) As Boolean
        Dim resultado As Boolean = False
        Dim Dr As System.Data.DataTableReader
        ' Only the first row returned is checked, and an empty table leaves the result False.
        Dr = AppGlobals.Database.ConsultaBD_DataTableReader("SELECT clave FROM empresas")
        If Dr.Read Then
            If Dr("clave").ToString = Clave = True Then resultado = True
        End If
        Dr.Close()
        Return resultado
    End Function

    Private Sub CogerEmpleado(sender As Object, objeto As PanelTactil.ObjetoPanel)
        Dim obj As New PanelTactil.ObjetoPanel
        obj = objeto

        Dim Emp As AppGlobals.PersonRecord = obj.Valor
        ' Shows the name plus the first five characters of Unit, for example "Ana - Almac...".
        lblEmpSeleccionado.Text = Emp.Name & " - " & Strings.Left(Emp.Unit, 5) & "..."
        lblEmpSeleccionado.Tag = Emp
        txtClaveEmpleado.Tag = Emp.Note
        txtClaveEmpleado.Focus()
    End Sub

    Private Sub txtClaveEmpleado_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtClaveEmpleado.KeyPress, txtClave.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            ' Nothing is passed as the EventArgs, which is fine because Button1_Click reads
            ' neither argument.
            Button1_Click(sender, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Holds the selected PersonRecord after a successful employee check and stays Nothing in
    ''' director mode.
    ''' </summary>
    Public Overloads Property Valor As Object = Nothing

End Class
