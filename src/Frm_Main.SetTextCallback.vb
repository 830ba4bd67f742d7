' Adds to the form a delegate type for subs taking one string.
Partial Public Class Frm_Main
    Inherits Form

    Delegate Sub SetTextCallback(ByVal [text] As String)

End Class
