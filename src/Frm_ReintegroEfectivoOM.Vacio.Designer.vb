Partial Class Frm_ReintegroEfectivoOM
    Inherits System.Windows.Forms.Form

End Class
