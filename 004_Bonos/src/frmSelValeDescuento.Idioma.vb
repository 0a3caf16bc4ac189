' What frmSelValeDescuento uses and does not declare: the translator it makes when the language is not Spanish.
Partial Public Class frmSelValeDescuento
    Private cIdioma As Utilidades.Idiomas
End Class
