''' <summary>
''' Declares an empty class that defines no fields, methods or behavior.
''' </summary>
Public Class Form1

End Class
