' Stand-in for the updater program that Actualizaciones.frmAviso (027) starts on "update now" (its real name
' and command line are hidden strings). It downloads and installs nothing: it appends the arguments it was
' started with to Actualizador.log beside it and exits.
Public Module Actualizador
    Public Function Main(ByVal args As String()) As Integer
        IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Actualizador.log"), String.Join(" ", args) & Environment.NewLine)
        Return 0
    End Function
End Module
