' Enables the dollar, euro and peso cash buttons only for currencies with an 'Efectivo OM' payment
' row in the payment data of the form that Caso selects.
Partial Public Class Frm_EfectivoOM
    Inherits System.Windows.Forms.Form

    Private Sub HabilitarFormaPago()
        ' Every button starts disabled, so a currency without a matching row stays off, and any
        ' Caso other than "1" or "2" leaves all three disabled.
        Me.Btn_DolarM.Enabled = False
        Me.Btn_EuroM.Enabled = False
        Me.Btn_PesoM.Enabled = False
        If Caso = "1" Then
            Dim result As DataRow()
            result = Frm_Pago.DatosFormaPago.Tables(0).Select("TipoFPago='Efectivo OM'")
            If Globales.CodPromocionFormaPago <> "" Then
                ' With a promotion code set, only rows whose CodFPago is in the promotion list
                ' count; if none match, no button is enabled.
                result = result.Where(Function(row) Globales.GListaFormaPagoPromocion.Contains(row.Field(Of String)("CodFPago"))).ToArray()
            End If
            For Each drCurrent As DataRow In result
                ' Rows with other currencies are ignored, and repeated rows for one currency just
                ' enable it again.
                If drCurrent("Moneda") = "USD" Then
                    Me.Btn_DolarM.Enabled = True
                ElseIf drCurrent("Moneda") = "EUR" Then
                    Me.Btn_EuroM.Enabled = True
                ElseIf drCurrent("Moneda") = "COP" Then
                    Me.Btn_PesoM.Enabled = True
                End If
            Next
        ElseIf Caso = "2" Then
            Dim result As DataRow()
            ' Unlike case "1", the promotion list is not applied here.
            result = Frm_PagoCred.DatosFormaPago.Tables(0).Select("TipoFPago='Efectivo OM'")
            For Each drCurrent As DataRow In result
                If drCurrent("Moneda") = "USD" Then
                    Me.Btn_DolarM.Enabled = True
                ElseIf drCurrent("Moneda") = "EUR" Then
                    Me.Btn_EuroM.Enabled = True
                ElseIf drCurrent("Moneda") = "COP" Then
                    Me.Btn_PesoM.Enabled = True
                End If
            Next
        End If

    End Sub

End Class
