Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

End Class
