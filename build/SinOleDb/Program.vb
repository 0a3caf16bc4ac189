' Reads the System.Data assembly named first, moves every top-level type in System.Data.OleDb to
' the System.Data.OleDbNativo namespace, and writes the copy to the second path.
Imports Mono.Cecil

Module Program
    ' Uso: SinOleDb <System.Data.dll de referencia> <copia de salida>
    Function Main(args As String()) As Integer
        Dim modulo = ModuleDefinition.ReadModule(args(0))
        For Each tipo In modulo.Types
            If tipo.Namespace = "System.Data.OleDb" Then tipo.Namespace = "System.Data.OleDbNativo"
        Next
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(args(1)))
        modulo.Write(args(1))
        Return 0
    End Function
End Module
