' Declares the controls of the main form's contact area as Friend WithEvents fields: a number text
' box, WhatsApp and email buttons, SMS and WA check boxes, a set of grid columns and a
' national/foreign radio pair. WithEvents lets Handles clauses in the form's other partial files
' bind their events.
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtNumero As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmdWhatsApp As System.Windows.Forms.Button
    Friend WithEvents cmdEmail As System.Windows.Forms.Button
    Friend WithEvents cmdCerrarCitas As System.Windows.Forms.Button
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents chkSMS As System.Windows.Forms.CheckBox
    Friend WithEvents chkWA As System.Windows.Forms.CheckBox
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    ''' <summary>
    ''' These text columns and the check box column below are only column objects, so they show
    ''' nothing until they are added to a DataGridView's Columns collection.
    ''' </summary>
    Friend WithEvents Fecha As DataGridViewTextBoxColumn
    Friend WithEvents Hora As DataGridViewTextBoxColumn
    Friend WithEvents Empleado As DataGridViewTextBoxColumn
    Friend WithEvents Servicio As DataGridViewTextBoxColumn
    Friend WithEvents Duracion As DataGridViewTextBoxColumn
    Friend WithEvents numcita As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Being a check box column, it gives each grid row its own tickable cell.
    ''' </summary>
    Friend WithEvents enviarsms As DataGridViewCheckBoxColumn
    Friend WithEvents rbExtranjero As RadioButton
    Friend WithEvents rbNacional As RadioButton
End Class
