' Sets up the form's database connection and bar color when it loads, and clears its state when
' the user exits. CargarDatosMigracion reads the single printer row marked as the unique default
' and turns label printing on only when its ETIQUETAS value is "S" or "Y".
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq


Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

#Region "carga e instrucciones formulario"


    Sub CargarDatosMigracion()
        ' Reset first, so that with no default printer row, or a null or empty ETIQUETAS, printing
        ' stays off and no printer name is kept.
        Migración_Impresora = ""
        Migracion_Imprimir = False

        Dim DT As DataTableReader

        DT = Consulta.ConsultaBD_DataTableReader("Select NOMBRE_EQUIPO_BARRA,ETIQUETAS FROM CFG_IMPRESORAS WHERE predeterminada_UNICA = TRUE LIMIT 1")

        If DT.Read = True Then

            If IsDBNull(DT.Item("ETIQUETAS")) = True Then

                Migracion_Imprimir = False
                Migración_Impresora = ""

            Else
                ' Any value other than "S" or "Y" leaves the reset values in place.
                If DT.Item("ETIQUETAS") = "" Then
                    Migracion_Imprimir = False
                    Migración_Impresora = ""
                End If

                If DT.Item("ETIQUETAS") = "S" Then

                    Migracion_Imprimir = True
                    Migración_Impresora = DT.Item("NOMBRE_EQUIPO_BARRA")

                End If

                If DT.Item("ETIQUETAS") = "Y" Then

                    Migracion_Imprimir = True
                    Migración_Impresora = DT.Item("NOMBRE_EQUIPO_BARRA")

                End If
            End If
        End If
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        nombre_imp_analizada = Nothing


        ' The exit button still reports OK to the caller before closing.
        DialogResult = Windows.Forms.DialogResult.OK
        txt_nombreetiqueta.Text = ""
        Me.Close()
    End Sub

    Private Sub frmDiseñoFolio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'variable para la bd
        Consulta = New ConexionBD(TG_NOMBRECONEXIONBD) : conexion = Consulta

        fr_horizontal.BackColor = colores.ObtenerColor_Barras

        CargarDatosIniciales()


    End Sub


#End Region


End Class
