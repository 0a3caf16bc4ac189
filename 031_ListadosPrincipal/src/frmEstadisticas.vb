''' <summary>
''' Class declared with no members or logic of its own here.
''' </summary>
Public Class frmEstadisticas

End Class
