' Partial Windows Forms form class holding cash-box options buttons and voice-locution controls.
' The constructor builds the controls, creates the colorer, then colors, resizes and positions the
' form, translates it, stores the employee and sets the caption. The colorer must exist before
' lanzarPrincipal runs, and translation must finish before the caption is copied.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    Private _currentEmployee As App.AppGlobals.PersonRecord
    Private _colorer As Utilidades.Colorear
    Private _components As System.ComponentModel.IContainer

    Friend WithEvents LocucionVozMini3 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini2 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini1 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini11 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini10 As LocucionVoz.LocucionVozMini
    Friend WithEvents LocucionVozMini9 As LocucionVoz.LocucionVozMini
    Friend WithEvents cmdValeDescuento As System.Windows.Forms.Button
    Friend WithEvents cmdTarjetasRegalo As System.Windows.Forms.Button

    Private _cashSessionCode As Integer
    Private _cashBoxNumber As Integer
    Private _incidentCodeQuote As Integer
    Private _utilities As Utilidades.Utilidades1
    Private _initialized As Boolean

    Dim _action As String = ""
    ''' <summary>
    ''' These limits are read as field initializers, so they are set before the constructor body
    ''' runs.
    ''' </summary>
    Dim _maxCashAmount As Long = App.EmbeddedData.ReadInt32(34116)
    Dim _minCashAmount As Long = App.EmbeddedData.ReadInt32(34120)
    Dim _clientToShow As Long = App.EmbeddedData.ReadInt32(34124)

    Sub New(posicion As Point, tamaño As Size, emp As Object)

        ' La llamada es necesaria para el diseñador.
        InitializeComponent()
        ' The key joins the assembly name, a table string and this form's type name, so each form
        ' type gets its own key.
        _colorer = New Utilidades.Colorear(App.AppGlobals.Connection, App.AppGlobals.BusinessName, App.AppGlobals.BusinessCode, Reflection.Assembly.GetExecutingAssembly.GetName.Name & App.StringTable.GetString(7617) & Me.GetType.ToString)
        lanzarPrincipal(tamaño, posicion)
        ApplyTranslation()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _currentEmployee = emp
        ' The caption is copied after translation, so it shows the translated title.
        Me.Text = lblTitulo.Text
    End Sub

    Private Sub ApplyTranslation()
        'utilidades para traducir.
        If App.AppGlobals.DocumentPrefix <> App.StringTable.GetString(183) Then
            App.AppGlobals.Languages = New Utilidades.Idiomas()
            App.AppGlobals.Languages.TraducirFormulario(App.AppGlobals.Connection, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As System.Drawing.Size, ByVal posicion As Point)

        _colorer.ColorearFormulario(Me)
        ' Scales the form from its current size to the requested one; the final flag is true when
        ' the embedded value is nonzero.
        App.AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, App.EmbeddedData.ReadInt32(30728) <> 0)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub
End Class
