' El control de línea que ponen los diseñadores de esta parte (LineaHorizontal.LineaHorizontal), que ningún archivo
' tiene: una línea del color ColorLinea a lo largo del control.
Namespace Global.LineaHorizontal
    Public Class LineaHorizontal
        Inherits Control
        Public Property ColorLinea As Color = Color.Black

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Using lapiz As New Pen(ColorLinea)
                e.Graphics.DrawLine(lapiz, 0, 0, Math.Max(Width - 1, 0), Math.Max(Height - 1, 0))
            End Using
            MyBase.OnPaint(e)
        End Sub
    End Class
End Namespace
