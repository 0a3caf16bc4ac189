' The A4 sheet designer's fields: mostly those of its constructor, under the names the rest of the form
' reads them by.
Partial Public Class frmDiseñoFolio

    Private Consulta As ConexionBD
    Private Migración_Impresora As String
    Private Migracion_Imprimir As Boolean
    Private nombre_imp_analizada As String
    Private numerodiseno As Object
    Private impresora As Object
    Private tipofuente As Integer
    Private cImpresoraFormulario As String
    Private cnombre_formulario As String
    ' The user who saves the design: this screen is given none, so it is the one the single-label designer writes.
    Private UsuarioActual As String = "EXTERIOR"

    Private ReadOnly Property TG_NOMBRECONEXIONBD As OleDb.OleDbConnection
        Get
            Return conex
        End Get
    End Property

    Private ReadOnly Property colores As Colorear
        Get
            Return objColorear
        End Get
    End Property

    ' Disk and processor joined: the prefix of the company's own tables.
    Private ReadOnly Property tabla_empresa As String
        Get
            Return NombreBD
        End Get
    End Property

    Private ReadOnly Property codigo_etiqueta As Integer
        Get
            Return siCodigoLista
        End Get
    End Property

    Private ReadOnly Property DisenoElegido As String
        Get
            Return _disenoElegido
        End Get
    End Property

    ''' <summary>What a printer button carries: the design's printer setting and the printer's name.</summary>
    Private Class ValorPanel
        Public ReadOnly impresora As Object
        Public ReadOnly nombre As String

        Public Sub New(impresora As Object, nombre As String)
            Me.impresora = impresora
            Me.nombre = nombre
        End Sub
    End Class
End Class
