Imports System.Data.OleDb

Friend Module Comun
    ''' <summary>Una base de datos nueva en una carpeta temporal, abierta como la abre el arranque.</summary>
    Friend Function NuevaBase() As OleDbConnection
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(carpeta)
        Return Inicio.Programa.AbrirBaseDatos(IO.Path.Combine(carpeta, "BaseDatos.accdb"))
    End Function

    Friend Sub Ejecutar(ByVal c As OleDbConnection, ByVal sql As String, ParamArray valores As Object())
        Dim cmd As New OleDbCommand(sql, c)
        For Each v In valores
            cmd.Parameters.AddWithValue("?", v)
        Next
        cmd.ExecuteNonQuery()
    End Sub

    Friend Function Leer(ByVal c As OleDbConnection, ByVal sql As String) As Object
        Return New OleDbCommand(sql, c).ExecuteScalar()
    End Function

    ''' <summary>Cuando se abra una ventana del tipo T (un diálogo modal), la pasa a accion y la cierra.</summary>
    Friend Sub AlAbrir(Of T As Form)(ByVal accion As Action(Of T))
        Dim reloj As New Timer With {.Interval = 200}
        AddHandler reloj.Tick, Sub()
                                   Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If f Is Nothing Then Return
                                   reloj.Stop()
                                   accion(f)
                                   f.DialogResult = DialogResult.Cancel
                               End Sub
        reloj.Start()
    End Sub

    ''' <summary>Contesta con respuesta el próximo mensaje (MsgBox) que se muestre.</summary>
    Friend Sub Responder(ByVal respuesta As DialogResult)
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.GetType().Name.Contains("MessageBox"))
                                   If f Is Nothing Then Return
                                   reloj.Stop()
                                   f.DialogResult = respuesta
                               End Sub
        reloj.Start()
    End Sub
End Module
