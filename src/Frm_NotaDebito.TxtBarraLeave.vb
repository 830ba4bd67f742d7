' Routes a code typed in the barcode box to a lookup when focus leaves it. Input is taken only
' after a note type is chosen and DatosFactura holds an invoice row; otherwise a message shows,
' the code is cleared and focus moves to the missing field. A lone "*" clicks the search button
' instead.
Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    Private Sub txt_barra_Leave(sender As System.Object, e As System.EventArgs) Handles txt_barra.Leave
        If txt_barra.Text.Trim.Length > 0 Then

            'APARIZAMOS EL PRODUCTO 
            If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                Exit Sub
            End If

            If Cbo_TipoNotaDebito.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de débito", "Información de sistema")
                txt_barra.Text = ""
                Cbo_TipoNotaDebito.Focus()
                Exit Sub
            End If

            'VALIDAMOS QUE HAY UNA FACTURA SELECCIONADA AQUI...
            If DatosFactura.Tables.Count <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                txt_barra.Text = ""
                txt_factura.Focus()
                txt_factura.SelectAll()
                Exit Sub
            ElseIf DatosFactura.Tables(0).Rows.Count <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                txt_barra.Text = ""
                txt_factura.Focus()
                txt_factura.SelectAll()
                Exit Sub
            End If

            ' For "Financiera" notes the code is looked up as a note reason; every other type
            ' treats it as a product code.
            If Cbo_TipoNotaDebito.Text = "Financiera" Then

                If txt_barra.Text = "*" Then
                    Btn_Buscarproducto.PerformClick()
                Else
                    BuscarMotivoNotaFinaciera(txt_barra.Text)
                End If

            Else
                If txt_barra.Text = "*" Then
                    Btn_Buscarproducto.PerformClick()
                Else
                    BuscarProducto(txt_barra.Text, "", False, 0D, False, "", "", -1)
                End If
            End If
        End If
    End Sub
End Class
