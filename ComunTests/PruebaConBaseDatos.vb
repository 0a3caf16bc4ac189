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
        AvisosConsulta.Contestar()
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
                        ' Dentro de un aviso de consulta fallida (en el Load del diálogo, p. ej.) se espera a que acabe.
                        If f Is Nothing OrElse AvisosConsulta.EnAviso() Then Return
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

''' <summary>
''' ConexionBD responde a cada consulta que falla (la lectura de la licencia, entre otras) con el aviso modal
''' "Error de consulta.": desde que una prueba llama a Contestar, cada uno se contesta con Aceptar, como el usuario.
''' </summary>
Public Module AvisosConsulta
    Public Const Titulo As String = "Error de consulta."
    ''' <summary>Los avisos contestados desde la última llamada a Contestar.</summary>
    Public Contestados As Integer
    Private _contestando As Boolean

    Public Sub Contestar()
        Contestados = 0
        If _contestando Then Return
        _contestando = True
        AddHandler Application.Idle, Sub()
                                         For Each aviso In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Text = Titulo AndAlso f.DialogResult = DialogResult.None).ToList()
                                             Contestados += 1
                                             aviso.Close()
                                         Next
                                     End Sub
    End Sub

    ''' <summary>Si el hilo está aún en el aviso (su bucle sigue corriendo un momento tras contestarlo).</summary>
    Public Function EnAviso() As Boolean
        Return New StackTrace().GetFrames().Any(Function(m) m.GetMethod()?.Name = "ConsultaBD_DataTableReader")
    End Function
End Module
