Partial Class Frm_Clientes
    Inherits System.Windows.Forms.Form

End Class
