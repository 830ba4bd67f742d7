' Partial form whose constructor only runs designer initialization; its fields start empty or
' zero.
Imports DevComponents
Imports MailKit.Net.Imap

Partial Public Class Frm_ReintegroEfectivoOM
    Dim ValorUsd As Decimal
    Public DecimalesOM As Decimal = 0

    Dim ReIntegroOM As New DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
