Imports KLK_ComponentesVisuales

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

End Class
