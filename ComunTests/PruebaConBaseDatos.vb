Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' Lo que comparten las pruebas de las partes: cada prueba trabaja sobre una base de datos nueva, que el
''' sustituto de OleDb crea desde schema/, y cierra al acabar las ventanas que abrió.
''' </summary>
Public MustInherit Class PruebaConBaseDatos
    Implements IDisposable

    Protected ReadOnly carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Protected ReadOnly cn As OleDbConnection

    Protected Sub New()
        Directory.CreateDirectory(carpeta)
        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Path.Combine(carpeta, "BaseDatos.accdb"))
        cn.Open()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        cn.Close()
        Directory.Delete(carpeta, True)
    End Sub

    Protected Sub Ejecutar(ParamArray sentencias As String())
        For Each sentencia In sentencias
            Using cmd As New OleDbCommand(sentencia, cn)
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Protected Function Leer(consulta As String) As Object
        Using cmd As New OleDbCommand(consulta, cn)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Protected Shared Function Ctl(Of T As Control)(f As Control, nombre As String) As T
        Return CType(f.Controls.Find(nombre, True)(0), T)
    End Function

    ''' <summary>Llama a quien abre un diálogo modal y, ya abierto, hace en él lo que haría el usuario.</summary>
    Protected Shared Function Usar(llamada As Func(Of String), usuario As Action(Of Form)) As String
        Dim fallo As Exception = Nothing
        Dim enDialogo As EventHandler = Nothing
        enDialogo = Sub()
                        Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                        If f Is Nothing Then Return
                        RemoveHandler Application.Idle, enDialogo
                        Try
                            usuario(f)
                        Catch ex As Exception
                            fallo = ex
                            f.Close()
                        End Try
                    End Sub
        AddHandler Application.Idle, enDialogo
        Dim resultado As String
        Try
            resultado = llamada()
        Finally
            RemoveHandler Application.Idle, enDialogo
        End Try
        If fallo IsNot Nothing Then Throw New Exception("En el diálogo", fallo)
        Return resultado
    End Function

    ''' <summary>Pulsa el botón cerrando las ventanas modales (avisos) que abra; devuelve sus títulos, en orden.</summary>
    Protected Shared Function PulsarCerrandoAvisos(boton As Button) As List(Of String)
        Dim titulos As New List(Of String)
        Dim cerrar As New Timer() With {.Interval = 100}
        AddHandler cerrar.Tick, Sub()
                                    Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                    If modal IsNot Nothing Then titulos.Add(modal.Text) : modal.Close()
                                End Sub
        cerrar.Start()
        Try
            boton.PerformClick()
        Finally
            cerrar.Stop()
        End Try
        Return titulos
    End Function

    ''' <summary>Lo mismo para una acción que no devuelve nada (la pulsación de un botón).</summary>
    Protected Shared Sub Usar(accion As Action, usuario As Action(Of Form))
        Usar(Function()
                 accion()
                 Return ""
             End Function, usuario)
    End Sub

End Class
