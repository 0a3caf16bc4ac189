' ConfRegional.HerramientasVarias, which other parts (045, 007, 029) call and no file of this part held: only the member
' they call. NombreTabla joins the assembly and the form in the name a form is coloured under, as the other forms
' join them ("Ensamblado.Espacio.Formulario").
Namespace Global.ConfRegional
    Public NotInheritable Class HerramientasVarias
        Public Const NombreTabla As String = "."
    End Class
End Namespace
