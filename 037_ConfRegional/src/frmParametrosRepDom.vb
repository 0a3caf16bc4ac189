' Edits up to four rows of the rep_dom table, one per COD_FAC value from 1 to 4, each shown as
' three text boxes: start code, start number and quantity. The constructor stores the connection
' and keys, builds the form, colours it through Colorear and may translate it. Load then fills the
' twelve boxes from the table. Accept rewrites each slot by deleting its row and inserting the box
' values again, then reloads so the boxes show what was stored. The focus handlers recolour the
' box being edited.
Imports System.Data.OleDb
Imports Utilidades

Public Class frmParametrosRepDom
    Dim connection As OleDbConnection
    Private theme As Colorear
    Dim diskProcessorKey As String
    Dim diskName As String
    Dim processorName As String
    Dim FormScaler As Redimensionar
    Dim translationLanguage As String
    Dim languages As Idiomas
    Private database As ConexionBD
    ''' <summary>
    ''' The three fields are set before lanzarPrincipal because Redimensionar and Colorear are built
    ''' from the same connection, disk and processor values.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal _disco_num As String, ByVal _procesador As String)

        Me.diskName = _disco_num
        Me.processorName = _procesador
        Me.connection = conexion
        Me.database = New ConexionBD(Me.connection)
        Me.diskProcessorKey = Me.diskName & Me.processorName
        Me.FormScaler = New Redimensionar(Me.connection, Me.diskName, Me.processorName)
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()

        InitializeComponent()
        ' The colour key is the assembly name, a dash and the form's full type name, e.g. an
        ' assembly App gives App-Namespace.frmParametrosRepDom.
        Me.theme = New Colorear(Me.connection, Me.diskName, Me.processorName, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)
        theme.ColorearFormulario(Me)

        traducirIdioma()
    End Sub

    Private Sub traducirIdioma()

        ' translationLanguage is Nothing unless something assigns it, and VB compares Nothing as
        ' an empty string, so the form is translated unless the field equals ESPAÑOL.
        If Me.translationLanguage <> ("ESPAÑOL") Then

            Me.languages = New Utilidades.Idiomas
            Me.languages.TraducirFormulario(Me.connection, Me)
        End If

    End Sub

    Private Sub frmParametrosRepDom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Replaces the ConexionBD created in the constructor with a new one on the same
        ' connection.
        Me.database = New ConexionBD(Me.connection)
        ' theme was created in the constructor, so it is ready when Load runs.
        Me.BackColor = Me.theme.ObtenerColor_Barras
        cargarParams()

    End Sub

    Private Sub cargarParams()

        Dim rdr16 As OleDb.OleDbDataReader
        Dim cod As Long

        ' Blanking first means a slot with no matching row stays empty instead of keeping old
        ' text.
        cargarCeros()

        rdr16 = Me.database.ConsultaBD("SELECT * FROM rep_dom ORDER BY COD_FAC")
        While rdr16.Read

            ' A null cod_fac becomes -1, which matches no Case, so that row is skipped, as is any
            ' code outside 1 to 4. If two rows share a code, the later one read overwrites the
            ' boxes.
            cod = IIf(IsDBNull(rdr16("cod_fac")), -1, rdr16("cod_fac"))
            Select Case cod
                Case 1
                    Me.txtCodInicial.Text = rdr16("DESDE")
                    ' Pads the number to eight digits, e.g. 125 shows as 00000125.
                    Me.txtNroInicial.Text = Format(rdr16("NROFAC"), "00000000")
                    Me.txtCantidadFac.Text = rdr16("CANTIDADFAC")
                Case 2
                    Me.txtCodInicial2.Text = rdr16("DESDE")
                    Me.txtNroInicial2.Text = Format(rdr16("NROFAC"), "00000000")
                    Me.txtCantidadFac2.Text = rdr16("CANTIDADFAC")
                Case 3
                    Me.txtCodInicial3.Text = rdr16("DESDE")
                    Me.txtNroInicial3.Text = Format(rdr16("NROFAC"), "00000000")
                    Me.txtCantidadFac3.Text = rdr16("CANTIDADFAC")
                Case 4
                    Me.txtCodInicial4.Text = rdr16("DESDE")
                    Me.txtNroInicial4.Text = Format(rdr16("NROFAC"), "00000000")
                    Me.txtCantidadFac4.Text = rdr16("CANTIDADFAC")
            End Select

        End While
        rdr16.Close()

    End Sub

    Private Sub cargarCeros()
        Me.txtCodInicial.Text = ""
        Me.txtNroInicial.Text = ""
        Me.txtCantidadFac.Text = ""
        Me.txtCodInicial2.Text = ""
        Me.txtNroInicial2.Text = ""
        Me.txtCantidadFac2.Text = ""
        Me.txtCodInicial3.Text = ""
        Me.txtNroInicial3.Text = ""
        Me.txtCantidadFac3.Text = ""
        Me.txtCodInicial4.Text = ""
        Me.txtNroInicial4.Text = ""
        Me.txtCantidadFac4.Text = ""
    End Sub

    ''' <summary>
    ''' A non-numeric number stops the save and leaves the stored row as it is. Otherwise the old
    ''' row is deleted. It is re-inserted only when all three boxes hold text, so clearing any box
    ''' removes slot 1.
    ''' </summary>
    Private Sub grabarNueva1()

        Dim lar As Integer
        Dim graba As Integer
        If Len(Me.txtNroInicial.Text) > 0 And Not IsNumeric(Me.txtNroInicial.Text) Then Exit Sub
        lar = Me.database.GrabacionBD("DELETE FROM rep_dom WHERE COD_FAC = " & CStr(1))

        If Len(Me.txtCodInicial.Text) > 0 And Len(Me.txtNroInicial.Text) > 0 And Len(Me.txtCantidadFac.Text) > 0 Then
            ' CLng drops leading zeros and rounds decimals that IsNumeric accepts, e.g. 00000125
            ' is saved as 125 and 12.5 as 12. The same value goes into NROFAC and PRIMERFAC. Text
            ' fields double single quotes so they stay inside the SQL literal. FECHA is today's
            ' date in the current culture's short format.
            graba = Me.database.GrabacionBD("INSERT INTO rep_dom(DESDE, NROFAC, PRIMERFAC, CANTIDADFAC, COD_FAC, FECHA) " & _
               "VALUES('" & Replace(Me.txtCodInicial.Text, "'", "''") & _
               "','" & CLng(Me.txtNroInicial.Text) & _
               "','" & CLng(Me.txtNroInicial.Text) & _
               "','" & Replace(Me.txtCantidadFac.Text, "'", "''") & _
               "','" & CStr(1) & "','" & Date.Now.ToShortDateString & _
               "')")
        End If

    End Sub

    ''' <summary>
    ''' Same delete-then-insert rule as grabarNueva1, for COD_FAC 2. The row counts returned by
    ''' GrabacionBD are not kept.
    ''' </summary>
    Private Sub grabarNueva2()
        If Len(Me.txtNroInicial2.Text) > 0 And Not IsNumeric(Me.txtNroInicial2.Text) Then Exit Sub
        Me.database.GrabacionBD("DELETE FROM rep_dom WHERE COD_FAC = " & CStr(2))
        If Len(Me.txtCodInicial2.Text) > 0 And Len(Me.txtNroInicial2.Text) > 0 And Len(Me.txtCantidadFac2.Text) > 0 Then
            Me.database.GrabacionBD("INSERT INTO rep_dom(DESDE, NROFAC, PRIMERFAC, CANTIDADFAC, COD_FAC, FECHA) " & _
                   "VALUES('" & Replace(Me.txtCodInicial2.Text, "'", "''") & _
                   "','" & CLng(Me.txtNroInicial2.Text) & _
                   "','" & CLng(Me.txtNroInicial2.Text) & _
                   "','" & Replace(Me.txtCantidadFac2.Text, "'", "''") & _
                   "','" & CStr(2) & "','" & Date.Now.ToShortDateString & _
                   "')")
        End If
    End Sub

    ''' <summary>
    ''' Same rule for COD_FAC 3.
    ''' </summary>
    Private Sub grabarNueva3()
        Dim lar As Integer
        Dim graba As Integer
        If Len(Me.txtNroInicial3.Text) > 0 And Not IsNumeric(Me.txtNroInicial3.Text) Then Exit Sub
        lar = Me.database.GrabacionBD("DELETE FROM rep_dom WHERE COD_FAC = " & CStr(3))

        If Len(Me.txtCodInicial3.Text) > 0 And Len(Me.txtNroInicial3.Text) > 0 And Len(Me.txtCantidadFac3.Text) > 0 Then
            graba = Me.database.GrabacionBD("INSERT INTO rep_dom(DESDE, NROFAC, PRIMERFAC, CANTIDADFAC, COD_FAC, FECHA) " & _
               "VALUES('" & Replace(Me.txtCodInicial3.Text, "'", "''") & _
               "','" & CLng(Me.txtNroInicial3.Text) & _
               "','" & CLng(Me.txtNroInicial3.Text) & _
               "','" & Replace(Me.txtCantidadFac3.Text, "'", "''") & _
               "','" & CStr(3) & "','" & Date.Now.ToShortDateString & _
               "')")
        End If
    End Sub

    ''' <summary>
    ''' Same rule for COD_FAC 4.
    ''' </summary>
    Private Sub grabarNueva4()

        Dim lar As Integer
        Dim graba As Integer
        If Len(Me.txtNroInicial4.Text) > 0 And Not IsNumeric(Me.txtNroInicial4.Text) Then Exit Sub
        lar = Me.database.GrabacionBD("DELETE FROM rep_dom WHERE COD_FAC = " & CStr(4))

        If Len(Me.txtCodInicial4.Text) > 0 And Len(Me.txtNroInicial4.Text) > 0 And Len(Me.txtCantidadFac4.Text) > 0 Then
            graba = Me.database.GrabacionBD("INSERT INTO rep_dom(DESDE, NROFAC, PRIMERFAC, CANTIDADFAC, COD_FAC, FECHA) " & _
               "VALUES('" & Replace(Me.txtCodInicial4.Text, "'", "''") & _
               "','" & CLng(Me.txtNroInicial4.Text) & _
               "','" & CLng(Me.txtNroInicial4.Text) & _
               "','" & Replace(Me.txtCantidadFac4.Text, "'", "''") & _
               "','" & CStr(4) & "','" & Date.Now.ToShortDateString & _
               "')")
        End If

    End Sub

    ''' <summary>
    ''' Closes without saving, so edits not accepted are lost.
    ''' </summary>
    Private Sub bt_salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_salir.Click
        Me.Close()
    End Sub

    Private Sub bt_aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_aceptar.Click
        ' Each slot is saved on its own, so a non-numeric number in one slot skips only that slot.
        ' The reload afterwards shows numbers re-padded to eight digits and blanks any slot whose
        ' row was deleted.
        grabarNueva1()
        grabarNueva2()
        grabarNueva3()
        grabarNueva4()
        cargarParams()
    End Sub

    Private Sub txtfoco(sender As Object, e As EventArgs) Handles txtCodInicial.GotFocus, txtNroInicial.GotFocus, txtCantidadFac.GotFocus,
        txtCodInicial2.GotFocus, txtNroInicial2.GotFocus, txtCantidadFac2.GotFocus,
        txtCodInicial3.GotFocus, txtNroInicial3.GotFocus, txtCantidadFac3.GotFocus,
        txtCodInicial4.GotFocus, txtNroInicial4.GotFocus, txtCantidadFac4.GotFocus
        ' sender is typed Object, so these calls are late-bound. Selecting all the text lets
        ' typing replace the old value.
        sender.backcolor = Me.theme.ObtenerColor_Foco
        sender.Selectall()
    End Sub

    Private Sub txtsinfoco(sender As Object, e As EventArgs) Handles txtCodInicial.LostFocus, txtNroInicial.LostFocus, txtCantidadFac.LostFocus,
        txtCodInicial2.LostFocus, txtNroInicial2.LostFocus, txtCantidadFac2.LostFocus,
        txtCodInicial3.LostFocus, txtNroInicial3.LostFocus, txtCantidadFac3.LostFocus,
        txtCodInicial4.LostFocus, txtNroInicial4.LostFocus, txtCantidadFac4.LostFocus

        ' Restores the normal text box colour set when focus arrived.
        sender.backcolor = Me.theme.ObtenercolorTextBox
    End Sub
End Class
