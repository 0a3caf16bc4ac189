Imports System.Data.OleDb
Imports System.IO.File
Imports System.Net.Mail
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms
Imports FacturaPyme.Elements
Imports System.Xml.Serialization
Imports FacturacionElectronicaPV
Imports App
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' La función no devuelve un valor en todas las rutas de acceso de código
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
Partial Public Class frmAbonoVenta
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Translates controls only when the operation mode is not basic sales; lanzarPrincipal covers
	''' the basic-sales case with the opposite test, so the two conditions never both apply to one
	''' mode.
	''' </summary>
	Private Sub ApplyLanguage()
		If AppGlobals.DocumentPrefix <> Constantes.K_NOMBRE_OPERACION_VENTAS_BASICAS Then
			' Replaces the shared AppGlobals.Languages instance, so any other code holding that
			' global sees the new object afterwards.
			AppGlobals.Languages = New Utilidades.Idiomas
			AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
		End If
	End Sub

	' El título de la ventana es el del formulario (lblTitulo), que después se traduce con los demás textos.
	Private Sub TraducirCaption()
		Me.Text = lblTitulo.Text
	End Sub

''' <summary>
''' Prepares the form before showing it: caption, colours, scaling to tamaño, placement at posicion,
''' then translation in basic-sales mode only.
''' </summary>
Public Sub lanzarPrincipal(ByVal tamaño As System.Drawing.Size, ByVal posicion As System.Drawing.Point)
        TraducirCaption()
        _colorizer.ColorearFormulario(Me)
        ' Me.Width and Me.Height are the form's current size, taken as the starting size to scale
        ' from toward tamaño.
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, Constantes.K_REDIMENCIONAR_ACTIVADO)
        ' The position is applied after scaling; posicion.Y sets Top and posicion.X sets Left.
        Me.Top = posicion.Y
        Me.Left = posicion.X
        ' Same translation step as ApplyLanguage, but only for basic sales, the mode ApplyLanguage
        ' skips.
        If AppGlobals.DocumentPrefix = Constantes.K_NOMBRE_OPERACION_VENTAS_BASICAS Then
            AppGlobals.Languages = New Utilidades.Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If

    End Sub
End Class
