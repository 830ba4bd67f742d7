' Opens ticket-printing dialogs for delivery notes, invoices, their reprints and dispatch orders,
' and finds the row of the payment-method table that matches the current payment. Each print
' method works on a copy of the document data. When payment data is given, it renames a copy's
' tables with a "_CBR" suffix, merges them in, sets Caso, places the form at the bottom-left of
' the working area of Frm_Main, and shows it modally. ValidarIGTF reads which payment buttons are
' checked on this form and on Frm_EfectivoOM or Frm_PagoRapidoOM. It then searches
' DatosFormaPago.Tables(0) and stores the matching index in PosicionIGTF.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports EVSAZA.Globales

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tipo is compared case-insensitively with "N": "n" or "N" prints a delivery note, and any
    ''' other value, empty included, prints an invoice. The result is always True whatever happens
    ''' in the dialog.
    ''' </summary>
    Public Function ImprimirDoc(datos As DataSet, cobros As DataSet, Tipo As String) As Boolean

        If UCase(Tipo) = UCase("N") Then
            Dim Frm_NotaEntrega As New Frm_PrintDocTicket
            ' The dialog gets a copy, so merging payment tables into it leaves the caller's
            ' dataset unchanged.
            Frm_NotaEntrega.DatosImpresion = datos.Copy

            If cobros IsNot Nothing Then
                Dim cobrosCopy = cobros.Copy

                ' DataSet.Merge matches tables by name, so the suffix keeps payment tables apart
                ' from document tables. For example, a "Detalle" table in both becomes "Detalle"
                ' and "Detalle_CBR" instead of mixing rows.
                For Each tabla As DataTable In cobrosCopy.Tables
                    tabla.TableName &= "_CBR"
                Next
                Frm_NotaEntrega.DatosImpresion.Merge(cobrosCopy)
            End If

            ' Caso is the only setting that differs between the two branches; the data preparation
            ' and placement are identical.
            Frm_NotaEntrega.Caso = "NotaEntrega"
            Frm_NotaEntrega.tempMensajeVoucher = ""
            Frm_NotaEntrega.TopMost = True
            Frm_NotaEntrega.StartPosition = FormStartPosition.Manual
            ' The form's left edge sits 5 pixels left of the working area, and its bottom lines up
            ' with the working area's bottom. For example, a working-area bottom of 1040 and a
            ' form height of 600 give Y = 440.
            Dim screenBoundsNE As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(Frm_Main)
            Frm_NotaEntrega.Location = New Point(screenBoundsNE.Left - 5, screenBoundsNE.Bottom - Frm_NotaEntrega.Height)
            ' ShowDialog blocks until the ticket form closes, and a form shown modally is not
            ' disposed on close, hence the explicit Dispose.
            Frm_NotaEntrega.ShowDialog()
            Frm_NotaEntrega.Dispose()

        Else
            Dim Frm_Factura As New Frm_PrintDocTicket
            Frm_Factura.DatosImpresion = datos.Copy

            If cobros IsNot Nothing Then
                Dim cobrosCopy = cobros.Copy

                For Each tabla As DataTable In cobrosCopy.Tables
                    tabla.TableName &= "_CBR"
                Next
                Frm_Factura.DatosImpresion.Merge(cobrosCopy)
            End If

            Frm_Factura.Caso = "Factura"
            Frm_Factura.tempMensajeVoucher = ""
            Frm_Factura.TopMost = True
            Frm_Factura.StartPosition = FormStartPosition.Manual
            Dim screenBoundsF As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(Frm_Main)
            Frm_Factura.Location = New Point(screenBoundsF.Left - 5, screenBoundsF.Bottom - Frm_Factura.Height)
            Frm_Factura.ShowDialog()
            Frm_Factura.Dispose()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Same flow as ImprimirDoc, but Caso carries the "ReImp_" prefix so the ticket form receives
    ''' the reprint case.
    ''' </summary>
    Public Function ReImprimirFacturaNF(datos As DataSet, cobros As DataSet, Tipo As String) As Boolean
        If UCase(Tipo) = UCase("N") Then
            Dim Frm_NotaEntrega As New Frm_PrintDocTicket
            Frm_NotaEntrega.DatosImpresion = datos.Copy

            If cobros IsNot Nothing Then
                Dim cobrosCopy = cobros.Copy

                For Each tabla As DataTable In cobrosCopy.Tables
                    tabla.TableName &= "_CBR"
                Next
                Frm_NotaEntrega.DatosImpresion.Merge(cobrosCopy)
            End If

            Frm_NotaEntrega.Caso = "ReImp_NotaEntrega"
            Frm_NotaEntrega.tempMensajeVoucher = ""
            Frm_NotaEntrega.TopMost = True
            Frm_NotaEntrega.StartPosition = FormStartPosition.Manual
            Dim screenBoundsNE As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(Frm_Main)
            Frm_NotaEntrega.Location = New Point(screenBoundsNE.Left - 5, screenBoundsNE.Bottom - Frm_NotaEntrega.Height)
            Frm_NotaEntrega.ShowDialog()
            Frm_NotaEntrega.Dispose()

        Else
            Dim Frm_Factura As New Frm_PrintDocTicket
            Frm_Factura.DatosImpresion = datos.Copy

            If cobros IsNot Nothing Then
                Dim cobrosCopy = cobros.Copy

                For Each tabla As DataTable In cobrosCopy.Tables
                    tabla.TableName &= "_CBR"
                Next
                Frm_Factura.DatosImpresion.Merge(cobrosCopy)
            End If

            Frm_Factura.Caso = "ReImp_Factura"
            Frm_Factura.tempMensajeVoucher = ""
            Frm_Factura.TopMost = True
            Frm_Factura.StartPosition = FormStartPosition.Manual
            Dim screenBoundsF As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(Frm_Main)
            Frm_Factura.Location = New Point(screenBoundsF.Left - 5, screenBoundsF.Bottom - Frm_Factura.Height)
            Frm_Factura.ShowDialog()
            Frm_Factura.Dispose()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Dispatch orders take no payment data, so nothing is merged and only the document copy is
    ''' passed.
    ''' </summary>
    Public Function ImprimirOrdenDespachoTickera(datos As DataSet) As Boolean
        Dim Frm_OD As New Frm_PrintDocTicket()
        Frm_OD.DatosImpresion = datos.Copy
        Frm_OD.Caso = "Orden_De_Despacho"
        Frm_OD.tempMensajeVoucher = ""
        Frm_OD.TopMost = True
        Frm_OD.StartPosition = FormStartPosition.Manual
        Dim screenBoundsF As Rectangle = System.Windows.Forms.Screen.GetWorkingArea(Frm_Main)
        Frm_OD.Location = New Point(screenBoundsF.Left - 5, screenBoundsF.Bottom - Frm_OD.Height)
        Frm_OD.ShowDialog()
        Frm_OD.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' Returns False only when DatosFormaPago has no tables. Otherwise it returns True even when no
    ''' row matched, and PosicionIGTF then keeps whatever value it held before. The parameters are
    ''' ByVal, so reassigning TipoCobroIGTF stays local.
    ''' </summary>
    Private Function ValidarIGTF(TipoCobroIGTF As String, FormadePagoIGTF As String) As Boolean


        If DatosFormaPago.Tables.Count > 0 Then

            ' True when any listed button is checked or MegaSoft is checked. Such payments are
            ' matched by type, plus currency for the OM buttons. All others are matched by
            ' description and type in the Else branch.
            If Not (Btn_Efectivo.Checked = False AndAlso Btn_PagoNotaCredito.Checked = False AndAlso
                                                  Btn_EfectivoOM.Checked = False AndAlso Btn_PagoRapidoOM.Checked = False AndAlso
                                                  Btn_GiftCard.Checked = False AndAlso Btn_Cashea.Checked = False AndAlso
                                                  Btn_BioPago.Checked = False AndAlso Btn_OtrasRetenciones.Checked = False AndAlso
                                                  Btn_Wallet.Checked = False AndAlso Btn_BeneficioCorp.Checked = False AndAlso
                                                  Btn_PuntosFidelidad.Checked = False AndAlso Btn_Cupon.Checked = False AndAlso
                                                  Btn_Merchant.Checked = False AndAlso Btn_PagoMovil.Checked = False) OrElse
                                                  Btn_MegaSoft.Checked = True Then

                ' Replaces the incoming type with a fixed name. A credit-note payment is renamed
                ' only when the saldo-a-favor module is off. Cash OM keeps the caller's type.
                If Btn_Efectivo.Checked = True Then
                    TipoCobroIGTF = "EFECTIVO"
                ElseIf Btn_PagoRapidoOM.Checked = True Then
                    TipoCobroIGTF = "Efectivo OM"
                ElseIf Btn_PagoNotaCredito.Checked = True And Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = False Then
                    TipoCobroIGTF = "Pago Nota de crédito"
                End If

                ' The currency comes from whichever sub-form matches the checked button. If none
                ' of its dollar, euro or peso buttons is checked, it defaults to "USD".
                If Btn_EfectivoOM.Checked = True Or Btn_PagoRapidoOM.Checked = True Then
                    Dim monedaObtenidaIGTF As String = ""
                    If Btn_EfectivoOM.Checked = True Then
                        If Frm_EfectivoOM.Btn_DolarM.Checked = True Then
                            monedaObtenidaIGTF = "USD"
                        ElseIf Frm_EfectivoOM.Btn_EuroM.Checked = True Then
                            monedaObtenidaIGTF = "EUR"
                        ElseIf Frm_EfectivoOM.Btn_PesoM.Checked = True Then
                            monedaObtenidaIGTF = "COP"
                        Else
                            monedaObtenidaIGTF = "USD"
                        End If
                    ElseIf Btn_PagoRapidoOM.Checked = True Then
                        If Frm_PagoRapidoOM.Btn_DolarM.Checked = True Then
                            monedaObtenidaIGTF = "USD"
                        ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked = True Then
                            monedaObtenidaIGTF = "EUR"
                        ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked = True Then
                            monedaObtenidaIGTF = "COP"
                        Else
                            monedaObtenidaIGTF = "USD"
                        End If
                    End If

                    ' Takes the first row whose TipoFPago and Moneda both match
                    ' case-insensitively. For example, with rows ("EFECTIVO OM","EUR") and
                    ' ("EFECTIVO OM","USD"), the type "Efectivo OM" and currency USD give
                    ' PosicionIGTF = 1.
                    For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                        If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = UCase(TipoCobroIGTF) And
                            DatosFormaPago.Tables(0).Rows(i).Item("Moneda").ToString.ToUpper = UCase(monedaObtenidaIGTF) Then
                            PosicionIGTF = i
                            Exit For
                        End If
                    Next
                Else
                    ' Matches on type alone, taking the first row; with an empty table the loop
                    ' does not run.
                    For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = UCase(TipoCobroIGTF) Then
                            PosicionIGTF = i
                            Exit For
                        End If
                    Next
                End If
            Else

                ' Requires both the description and the type to match, so two methods of the same
                ' type are told apart by FormadePagoIGTF.
                For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                    If FormadePagoIGTF.ToUpper = DatosFormaPago.Tables(0).Rows(i).Item("Descripcion").ToString.ToUpper And DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = TipoCobroIGTF.ToUpper Then
                        PosicionIGTF = i
                        Exit For
                    End If
                Next
            End If

            ' Runs after the searches above, so a match here overwrites PosicionIGTF with the
            ' first row of the same type.
            If Globales.ValidarPogoPorPasarelaDePago = True Then
                Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                    ' Gateway "S": card, transfer, their OM variants and Pago Móvil trigger the
                    ' search, as does BioPago on its own.
                    Case "S"
                        If Not (Btn_TarjetaDebito.Checked = False AndAlso Btn_TarjetaCredito.Checked = False AndAlso Btn_TarjAlimentacion.Checked = False AndAlso
                            Btn_TarjetaOM.Checked = False AndAlso Btn_Transferencia.Checked = False AndAlso Btn_TransferenciaOM.Checked = False AndAlso
                                                  Btn_PagoMovil.Checked = False) OrElse
                                                  Btn_BioPago.Checked = True Then

                            For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = TipoCobroIGTF.ToUpper Then
                                    PosicionIGTF = i
                                    Exit For
                                End If
                            Next
                        End If
                    ' Gateway "I" leaves out the OM card and triggers on Pago Móvil instead of
                    ' BioPago. Any other gateway type leaves PosicionIGTF untouched.
                    Case "I"
                        If Not (Btn_TarjetaDebito.Checked = False AndAlso Btn_TarjetaCredito.Checked = False AndAlso Btn_TarjAlimentacion.Checked = False AndAlso
                                                  Btn_Transferencia.Checked = False AndAlso Btn_TransferenciaOM.Checked = False) OrElse
                                                  Btn_PagoMovil.Checked = True Then

                            For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1

                                If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = TipoCobroIGTF.ToUpper Then
                                    PosicionIGTF = i
                                    Exit For
                                End If
                            Next
                        End If
                End Select
            End If

        Else
            ' With no tables there is nothing to search. The user is told, KeyPreview is turned
            ' back on for this form, and the caller receives False.
            FrmMensaje_SoloAceptar.Show("La caja no tiene metodos de pago asignado", "Información de sistema")
            Me.KeyPreview = True
            Return False
        End If
        Return True

    End Function

End Class
