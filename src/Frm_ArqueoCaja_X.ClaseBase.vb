Partial Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

End Class
