' Looks up, checks and saves customer rows in the clientes table for the email search form. Each
' lookup queries by email, reads only the first matching row, closes its reader, and copies fields
' into form-level fields or into the name, email and phone text boxes. Saving either inserts a row
' under a code from ObtenerCodigoCliente or updates the row whose CodCliente equals the current
' CodCliente, taking values from the text boxes. Lookups also set _clientCode.
Imports App
Imports Utilidades

Partial Public Class frmBuscarEmail
	Inherits Form

	Dim _database As ConexionBD
	Dim _loadedIdentifier As String
	Dim _loadedDocument As String
	Dim _loadedCountry As String
	Dim _loadedState As String
	Dim _floor As String
	Dim _door As String
	Dim _address As String
	Dim _city As String
	Dim _loadedEmail As String
	Dim _clientCode As Long
	''' <summary>
	''' Set only when ValidateEmail accepts an address.
	''' </summary>
	Dim _originalEmail As String

	Friend WithEvents txtCorreo As TextBox
	Friend WithEvents txtNombre As TextBox
	Friend WithEvents txtTelefono As TextBox

	Private Function ValidateEmail(correo As String) As Boolean
		Dim regreso As Boolean = False
		' Este es el correo minimo @gmail.com
		If correo.Length > 10 Then
			If correo.Contains("@") Then
				Dim terminacion As String = Split(correo, "@")(0)
				Dim finalcorreo As String = Split(correo, "@")(1)
				If terminacion.Length > 0 And finalcorreo.Length > 0 Then
					If finalcorreo.Contains(".") Then
						' Only the first two dot segments are tested, so "correo.com.mx" passes on
						' "correo" and "com".
						If Split(finalcorreo, ".")(0).Length > 0 And Split(finalcorreo, ".")(1).Length > 0 Then
							regreso = True
							_originalEmail = correo
						End If
					End If
				End If
			End If
		End If
		' The Yes/No answer does not change the result, which stays False.
		If regreso = False Then
			Dim clickbtn As MsgBoxResult = MsgBox("No se ha validado, agregar correo manualmente", MsgBoxStyle.YesNo, "BotonMarcado")
		End If
		Return regreso
	End Function

	''' <summary>
	''' Fills the form-level fields from the first clientes row matching CodCliente and leaves them
	''' unchanged when there is no row.
	''' </summary>
	Private Sub LoadCustomerData()
		Dim dtr As DataTableReader
		dtr = _database.ConsultaBD_DataTableReader("SELECT * FROM clientes WHERE CodCliente = " & CodCliente & ";")
		If dtr.Read Then
			' IIf turns a DBNull column into an empty string.
			_loadedIdentifier = IIf(IsDBNull(dtr("RFC")) = True, "", dtr("RFC"))
			_loadedDocument = IIf(IsDBNull(dtr("Documento")) = True, "", dtr("Documento"))
			_door = IIf(IsDBNull(dtr("Puerta")) = True, "", dtr("Puerta"))
			_address = IIf(IsDBNull(dtr("Direccion")) = True, "", dtr("Direccion"))
			_loadedState = IIf(IsDBNull(dtr("Estado")) = True, "", dtr("Estado"))
			_floor = IIf(IsDBNull(dtr("Piso")) = True, "", dtr("Piso"))
			_loadedCountry = IIf(IsDBNull(dtr("Pais")) = True, "", dtr("Pais"))
			_city = IIf(IsDBNull(dtr("Ciudad")) = True, "", dtr("Ciudad"))
			_loadedEmail = IIf(IsDBNull(dtr("Mail")) = True, "", dtr("Mail"))
		End If
		dtr.Close()
	End Sub

	''' <summary>
	''' Builds a positional value list: new code, name, email, phone and two empty strings, with
	''' single quotes doubled so each value fits inside its quoted literal.
	''' </summary>
	Public Sub GuardarCliente()
		Dim consultar As String = ""
		_clientCode = ObtenerCodigoCliente()
		consultar = "('" & _clientCode & "',"
		consultar &= "'" & Replace(txtNombre.Text, "'", "''") & "',"
		consultar &= "'" & Replace(txtCorreo.Text, "'", "''") & "',"
		consultar &= "'" & Replace(txtTelefono.Text, "'", "''") & "',"
		consultar &= "'',"
		consultar &= "''"
		_database.Insert_BD_Local("clientes", consultar, "", True, "")
	End Sub

	''' <summary>
	''' Updates name, Mail and phone on the row matching CodCliente.
	''' </summary>
	Public Sub modificarcliente()
		Dim consultar As String = ""
		Dim model As Integer = CodCliente
		consultar &= "NombreT='" & Replace(txtNombre.Text, "'", "''") & "',"
		' Mail is written from txtCorreo.
		consultar &= "Mail='" & Replace(txtCorreo.Text, "'", "''") & "',"
		consultar &= "Telefono='" & Replace(txtTelefono.Text, "'", "''") & "'"
		model = CodCliente
		_database.Update_BD_Local("clientes", consultar, "", True, "CodCliente=" & model, False, "", "", "", 0)
	End Sub

	''' <summary>
	''' Returns True only when a row has this Mail and the address is at least 10 characters long.
	''' In that case it copies the name and email text boxes onto the row for CodCliente.
	''' </summary>
	Private Function CheckEmailAvailability(_Correo As String) As Boolean
		Dim resp As Boolean = False

		Dim consultar As String = "SELECT * FROM Clientes WHERE Mail='" & Replace(_Correo, "'", "''") & "';"
		Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(consultar)
		If dtr.Read Then
			_clientCode = IIf(IsDBNull(dtr("CodCliente")), 0, dtr("CodCliente"))
			resp = True
		End If
		dtr.Close()

		' The query and the _clientCode assignment run before this length check.
		If _Correo.Length < 10 Then
			resp = False
		End If
		If resp Then
			Dim dml As String = ""
			Dim codigo As Integer = CodCliente

			dml &= "NombreT='" & Replace(txtNombre.Text, "'", "''") & "',"
			dml &= "Mail='" & Replace(txtCorreo.Text, "'", "''") & "'"
			codigo = CodCliente
			_database.Update_BD_Local("clientes", dml, "", True, "CodCliente=" & codigo, False, "", "", "", 0)
		End If
		Return resp
	End Function

	''' <summary>
	''' Matches either the Mail or the Email column, then fills the text boxes, taking the email
	''' from Email.
	''' </summary>
	Private Function FindCustomerByEmail(correo As String) As Boolean
		Dim resp As Boolean = False
		Dim consultar As String = "SELECT * FROM Clientes WHERE Mail='" & Replace(correo, "'", "''") & "' OR Email='" & Replace(correo, "'", "''") & "';"
		Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(consultar)
		If dtr.Read Then
			_clientCode = IIf(IsDBNull(dtr("CodCliente")), 0, dtr("CodCliente"))
			txtTelefono.Text = IIf(IsDBNull(dtr("Telefono")), "", dtr("Telefono"))
			' An empty Telefono falls back to Telrefencia.
			If txtTelefono.Text = "" Then txtTelefono.Text = IIf(IsDBNull(dtr("Telrefencia")), "", dtr("Telrefencia"))
			txtCorreo.Text = IIf(IsDBNull(dtr("Email")), "", dtr("Email"))
			txtNombre.Text = IIf(IsDBNull(dtr("NombreT")), "", dtr("NombreT"))
			resp = True
		End If
		dtr.Close()
		Return resp
	End Function

	''' <summary>
	''' Same as FindCustomerByEmail, but matches and fills the email only from Mail.
	''' </summary>
	Private Function LoadCustomerByEmail(_Correo As String) As Boolean
		Dim resp As Boolean = False
		Dim consultar As String = "SELECT * FROM Clientes WHERE Mail='" & Replace(_Correo, "'", "''") & "';"
		Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(consultar)
		If dtr.Read Then
			_clientCode = IIf(IsDBNull(dtr("CodCliente")), 0, dtr("CodCliente"))
			txtTelefono.Text = IIf(IsDBNull(dtr("Telefono")), "", dtr("Telefono"))
			If txtTelefono.Text = "" Then txtTelefono.Text = IIf(IsDBNull(dtr("Telrefencia")), "", dtr("Telrefencia"))
			txtCorreo.Text = IIf(IsDBNull(dtr("Mail")), "", dtr("Mail"))
			txtNombre.Text = IIf(IsDBNull(dtr("NombreT")), "", dtr("NombreT"))
			resp = True
		End If
		dtr.Close()
		Return resp
	End Function

End Class
