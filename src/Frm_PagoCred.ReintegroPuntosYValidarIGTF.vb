' Handles three checks on the credit payment form: whether a credit note covers more than was
' applied to the invoice, how many loyalty points a purchase earns and how they are spread over
' documents, and which configured payment-method row matches the current payment for IGTF. The
' checks share the "LINE" table of Cobros, the payment toggle buttons on this form and settings in
' Globales. VerificarReintegro opens Frm_Reintegro when money is owed back and reports whether the
' customer accepted. ValidarIGTF returns only success or failure and leaves the matched row index
' in the form field PosicionIGTF.
Imports GReaderApi
Imports TfhkaNet.IF
Imports KLK_ComponentesVisuales
Imports InterconectadosLib
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the customer declines the refund or an exception occurs, and True in
    ''' every other case, including when no credit note balance is left over.
    ''' </summary>
    Private Function VerificarReintegro() As Boolean
        Try
            Dim MontoNCtrait As Decimal = 0
            ' Item5 of each tuple is the credit note amount that is available, and these are
            ' summed across all the notes used as payment.
            MontoNCtrait = ListNotaCredFormaPago.Sum(Function(s) s.Item5)
            Dim NCUtilizada As Decimal = 0
            'Verifico el monto de la nota de credito.
            NCUtilizada = (From p In Cobros.Tables("LINE")
                           Where p.Field(Of String)("TipoCobro") = "Pago Nota de crédito"
                           Select CDec(p.Field(Of Decimal)("Monto"))).Sum
            ' For example, notes worth 100.00 with 90.00 applied as "Pago Nota de crédito" lines
            ' give a MontoF of 10.00, which opens the refund flow.
            Dim MontoF = MontoNCtrait - NCUtilizada
            ' A difference of 0.05 or less counts as fully used, so no refund is offered.
            If MontoF > 0.05 Then
                'Si esta configurado la opcion de aplicar IGTF a NC, entonces no se manda por reintegro
                If Globales.AplicaIGTFNC = False Then
                    FrmMensaje_SoloAceptar.Show("El monto de la nota de crédito es mayor al monto de la factura, Por Favor notificar al supervisor, Monto a favor del cliente de: " & FormatNumber(CDec(MontoF), 2), "Información del Sistema")
                    ' The refund form is filled and shown only when it has not been created yet.
                    ' If it already exists, the code goes straight to reading
                    ' Globales.RespuestaReintegro.
                    If Frm_Reintegro.Created = False Then
                        Frm_Reintegro.StartPosition = FormStartPosition.CenterScreen
                        Frm_Reintegro.TopMost = True
                        ' DataTable.Copy gives the refund form its own copy of the customer rows,
                        ' so changes made there do not touch Frm_CobroFactura.
                        Frm_Reintegro.DatosCliente = Frm_CobroFactura.DatosCliente.Copy
                        'Monto a pagar por el formulario anterior en dolares y a la tasa del dia
                        CType(Frm_Reintegro.txt_aPagar, TextBox).Text = FormatNumber(MontoF, 2)
                        CType(Frm_Reintegro.Txt_Monto, TextBox).Text = FormatNumber(MontoF, 2)
                        CType(Frm_Reintegro.txt_Restan, TextBox).Text = FormatNumber(MontoF, 2)
                        'Tasa del dia por el sistema
                        Frm_Reintegro.TasaCambioUSD_ReInt = Globales.ConfigPOS.TasaCambio.TasaUsd
                        Frm_Reintegro.TasaCambioEUR_ReInt = Globales.ConfigPOS.TasaCambio.TasaEuro
                        Frm_Reintegro.TasaCambioCOP_ReInt = Globales.ConfigPOS.TasaCambio.TasaPesos
                        Frm_Reintegro.Cedula = Frm_CobroFactura.lbl_idcliente.Text
                        Frm_Reintegro.NomCliente = Frm_CobroFactura.Lbl_nombrecliente.Text
                        Frm_Reintegro.NroNotaCredito = NumNotaFormaPago
                        Frm_Reintegro.NroNotaCreditoFiscal = NumTicketFiscalNCFormaPago
                        'Expediente.  Modificado 26102022
                        Frm_Reintegro.MontoReintegro = CDec(FormatNumber(MontoF, 2))
                        Frm_Reintegro.MontoOriginal = CDec(FormatNumber(MontoF, 2))
                        ' The dollar fields divide by TasaUsd. For example, 10.00 at a rate of 40
                        ' gives 0.25. A rate of zero throws inside the Try, which ends the
                        ' function with False.
                        CType(Frm_Reintegro.Txt_aPagarUSD, TextBox).Text = FormatNumber(MontoF / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        CType(Frm_Reintegro.Txt_RestanUSD, TextBox).Text = FormatNumber(MontoF / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        CType(Frm_Reintegro.txt_usd, TextBox).Text = FormatNumber(MontoF / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        Frm_Reintegro.ShowDialog()
                    End If
                    ' A True value in Globales.RespuestaReintegro means the refund was accepted,
                    ' and the flag is reset so the next check starts from False.
                    If Globales.RespuestaReintegro = True Then
                        'Cliente decidio hacer reintegro
                        Globales.RespuestaReintegro = False
                    Else
                        ' When the refund is declined, the pending refund and foreign-cash data
                        ' are cleared and KeyPreview is turned back on. The False result tells the
                        ' caller to stop.
                        Globales.DatosReIntegro.Clear()
                        Globales.EfectivoReIntegroOM.Clear()
                        Me.KeyPreview = True
                        Return False
                    End If

                    Globales.RespuestaReintegro = False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The results come back through the ByRef arguments. False is returned only when PorCadaUSD is
    ''' zero or negative, or when an exception occurs, and in both cases the points are zero. Only
    ''' the per-consumption mode can produce points here. Every other path returns True with zero
    ''' points.
    ''' </summary>
    Private Function CalcularPuntosFidelizacion(ByRef PuntosGenerados As Decimal, ByRef MontoConsumidoEnCompra As Decimal) As Boolean

        Try
            'Calcular el monto de la compra
            Dim MetodosPagoValidos As New List(Of String)
            MetodosPagoValidos.Clear()
            ' Payments made with these methods do not count as spending that earns points. The
            ' button captions are upper-cased so the comparison with TipoCobro ignores case.
            MetodosPagoValidos.Add(UCase(Btn_PagoNotaCredito.Text))
            MetodosPagoValidos.Add(UCase(Btn_Cashea.Text))
            MetodosPagoValidos.Add(UCase(Btn_GiftCard.Text))
            MetodosPagoValidos.Add(UCase(Btn_Wallet.Text))
            MetodosPagoValidos.Add(UCase(Btn_BeneficioCorp.Text))
            MetodosPagoValidos.Add(UCase(Btn_Cupon.Text))
            MetodosPagoValidos.Add(UCase(Btn_PuntosFidelidad.Text))
            MetodosPagoValidos.Add(UCase(Btn_AnticipoDifCambiario.Text))
            MetodosPagoValidos.Add(UCase("CashBack"))

            ' The spending total is the sum of MontoUSD over the LINE rows whose TipoCobro is not
            ' in the excluded list.
            MontoConsumidoEnCompra = (From c In Cobros.Tables("LINE")
                                      Where Not MetodosPagoValidos.Contains(UCase(c!TipoCobro))).Sum(Function(c) c.Field(Of Decimal)("MontoUSD"))

            ' When no loyalty configuration is loaded, the purchase earns zero points and the
            ' function still succeeds.
            If Globales.DatosFidelizacion.Tables.Count > 0 AndAlso Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                If CBool(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("PuntosFidelidad")) AndAlso MontoConsumidoEnCompra > 0 Then 'Si Maneja Puntos
                    If CBool(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("GananciaPorConsumo")) Then
                        'Por consumo
                        If MontoConsumidoEnCompra >= CDec(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("MontoMinEnConsumo")) Then
                            'Si el Monto consumido en compra es mayor o igual al Monto Mínimo en consumo
                            'si el Por cada UDS es igual o menor a cero 0
                            If CDec(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaUSD")) <= 0 Then
                                PuntosGenerados = 0
                                FrmMensaje_SoloAceptar.Show("El Monto definido para calculo de puntos no puede ser cero", "Información de sistema")
                                Return False
                            End If

                            ' For example, spending 50 USD with 2 points per 10 USD gives 50*2/10
                            ' = 10 points. With MaxPuntosGanadosPorFactura set to 8, the cap below
                            ' reduces this to 8.
                            PuntosGenerados = (MontoConsumidoEnCompra * CDec(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("PuntosGanadosPorCadaUSD"))) / CDec(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaUSD"))

                            If PuntosGenerados > CDec(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("MaxPuntosGanadosPorFactura")) Then
                                PuntosGenerados = CDec(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("MaxPuntosGanadosPorFactura"))
                            End If
                            Return True
                        Else
                            ' Spending below MontoMinEnConsumo earns nothing, but this is not
                            ' treated as an error.
                            PuntosGenerados = 0
                            Return True
                        End If
                    ElseIf CBool(Globales.DatosFidelizacion.Tables(0).Rows(0).Item("GananciaPorArtSeleccionados")) Then
                        'Por articulos seleccionados
                        PuntosGenerados = 0
                        Return True
                    Else
                        PuntosGenerados = 0
                        Return True
                    End If
                Else
                    PuntosGenerados = 0
                    Return True
                End If
            Else
                PuntosGenerados = 0
                Return True
            End If

        Catch ex As Exception
            ' A missing column or a failed conversion lands here, leaving zero points and a False
            ' result.
            PuntosGenerados = 0
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Splits the consumed points and the earned points across the rows of dtDocumentos in
    ''' proportion to each row's TotalAbonadoUSD. The results are written to two columns, rounded to
    ''' 4 decimals. For example, payments of 30 and 70 with 20 consumed points give 6 and 14. When
    ''' the total paid is zero, the rows are left untouched.
    ''' </summary>
    Sub CalcularPuntosPorDocumento(ByRef dtDocumentos As DataTable,
                               puntosConsumidosTotales As Decimal,
                               montoEquivalenteConsumo As Decimal,
                               puntosGeneradosMedioPago As Decimal,
                               montoGeneradorMedioPago As Decimal)

        Dim totalAbonadoDocumentos As Decimal = 0

        ' 1. Sumar TotalAbonadoUSD de todos los documentos
        For Each row As DataRow In dtDocumentos.Rows
            totalAbonadoDocumentos += Convert.ToDecimal(row("TotalAbonadoUSD"))
        Next

        ' No dividir por cero
        If totalAbonadoDocumentos = 0 Then Exit Sub

        ' 2. Calcular puntos por documento
        For Each row As DataRow In dtDocumentos.Rows
            Dim abonoDoc As Decimal = Convert.ToDecimal(row("TotalAbonadoUSD"))
            Dim porcentaje As Decimal = abonoDoc / totalAbonadoDocumentos

            ' Puntos gastados (consumidos)
            Dim puntosGastadosDoc As Decimal = 0
            ' Consumed points are shared out only when they correspond to a positive amount.
            If montoEquivalenteConsumo > 0 Then
                puntosGastadosDoc = puntosConsumidosTotales * porcentaje
            End If

            ' Puntos generados (por medio de pago)
            Dim puntosGanadosDoc As Decimal = 0
            ' Earned points are shared out only when both the generating amount and the points
            ' generated are positive. Otherwise the column is set to 0.
            If montoGeneradorMedioPago > 0 AndAlso puntosGeneradosMedioPago > 0 Then
                puntosGanadosDoc = puntosGeneradosMedioPago * porcentaje
            End If

            ' Guardar en el DataTable
            row("PuntosFidelizacionGastados") = Math.Round(puntosGastadosDoc, 4)
            row("PuntosFidelizacionGanados") = Math.Round(puntosGanadosDoc, 4)
        Next

        ' AcceptChanges marks the rows as unchanged, so GetChanges or a data adapter will not see
        ' these column writes as pending edits.
        dtDocumentos.AcceptChanges()

    End Sub


    ''' <summary>
    ''' Looks in DatosFormaPago.Tables(0) for the row that matches the payment being entered and
    ''' stores its index in PosicionIGTF. In every loop the first matching row wins, and if no row
    ''' matches, PosicionIGTF keeps its previous value. False is returned only when DatosFormaPago
    ''' has no tables.
    ''' </summary>
    Private Function ValidarIGTF(TipoCobroIGTF As String, FormadePagoIGTF As String) As Boolean
        If DatosFormaPago.Tables.Count > 0 Then
            ' The double negation is true when any of the listed buttons is checked, or when
            ' Btn_MegaSoft is checked. Those payments are matched by TipoFPago, with Moneda added
            ' for foreign-currency cash. All other payments are matched by Descripcion together
            ' with TipoFPago.
            If Not (Not Btn_Efectivo.Checked AndAlso Not Btn_PagoNotaCredito.Checked AndAlso
               Not Btn_EfectivoOM.Checked AndAlso Not Btn_PagoRapidoOM.Checked AndAlso
               Not Btn_GiftCard.Checked AndAlso Not Btn_Cashea.Checked AndAlso
               Not Btn_BioPago.Checked AndAlso Not Btn_OtrasRetenciones.Checked AndAlso
               Not Btn_Wallet.Checked AndAlso Not Btn_BeneficioCorp.Checked AndAlso
               Not Btn_PuntosFidelidad.Checked AndAlso
                Not Btn_Cupon.Checked AndAlso Not Btn_Merchant.Checked AndAlso Not Btn_PagoMovil.Checked) OrElse Btn_MegaSoft.Checked Then
                ' Cash, quick foreign cash, and credit notes when the balance-in-favour module is
                ' off each replace the incoming TipoCobroIGTF with a fixed type name. Any other
                ' selection keeps the value that was passed in.
                If Btn_Efectivo.Checked Then
                    TipoCobroIGTF = "EFECTIVO"
                ElseIf Btn_PagoRapidoOM.Checked Then
                    TipoCobroIGTF = "Efectivo OM"
                ElseIf Btn_PagoNotaCredito.Checked And Not Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then
                    TipoCobroIGTF = "Pago Nota de crédito"
                End If

                ' Foreign cash must also match on currency. The currency is read from the buttons
                ' on Frm_EfectivoOM or Frm_PagoRapidoOM, and it falls back to USD when none of
                ' them is checked.
                If Btn_EfectivoOM.Checked Or Btn_PagoRapidoOM.Checked Then

                    Dim Moneda = ""
                    If Btn_EfectivoOM.Checked Then
                        If Frm_EfectivoOM.Btn_DolarM.Checked Then
                            Moneda = "USD"
                        ElseIf Frm_EfectivoOM.Btn_EuroM.Checked Then
                            Moneda = "EUR"
                        ElseIf Frm_EfectivoOM.Btn_PesoM.Checked Then
                            Moneda = "COP"
                        Else
                            Moneda = "USD"
                        End If
                    ElseIf Btn_PagoRapidoOM.Checked Then
                        If Frm_PagoRapidoOM.Btn_DolarM.Checked Then
                            Moneda = "USD"
                        ElseIf Frm_PagoRapidoOM.Btn_EuroM.Checked Then
                            Moneda = "EUR"
                        ElseIf Frm_PagoRapidoOM.Btn_PesoM.Checked Then
                            Moneda = "COP"
                        Else
                            Moneda = "USD"
                        End If
                    End If

                    For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = UCase(TipoCobroIGTF) And
                       DatosFormaPago.Tables(0).Rows(i)("Moneda").ToString.ToUpper = UCase(Moneda) Then
                            PosicionIGTF = i
                            Exit For
                        End If
                    Next
                Else
                    For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = UCase(TipoCobroIGTF) Then
                            PosicionIGTF = i
                            Exit For
                        End If
                    Next
                End If
            Else
                For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                    If FormadePagoIGTF.ToUpper = DatosFormaPago.Tables(0).Rows(i)("Descripcion").ToString.ToUpper And
                       DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = TipoCobroIGTF.ToUpper Then
                        PosicionIGTF = i
                        Exit For
                    End If
                Next
            End If

            'Verifica si Valida Pago por Pos Bancario o Código de Transacción
            If Globales.ValidarPogoPorPasarelaDePago Then
                Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                    Case "S"
                        If Not (Not Btn_TarjetaDebito.Checked AndAlso Not Btn_TarjetaCredito.Checked AndAlso
                       Not Btn_TarjAlimentacion.Checked AndAlso Not Btn_TarjetaOM.Checked AndAlso
                       Not Btn_Transferencia.Checked AndAlso Not Btn_TransferenciaOM.Checked AndAlso Not Btn_PagoMovil.Checked) OrElse Btn_BioPago.Checked Then
                            For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = TipoCobroIGTF.ToUpper Then
                                    PosicionIGTF = i
                                    Exit For
                                End If
                            Next
                        End If

                    Case "I"
                        If Not (Not Btn_TarjetaDebito.Checked AndAlso Not Btn_TarjetaCredito.Checked AndAlso
                           Not Btn_TarjAlimentacion.Checked AndAlso Not Btn_Transferencia.Checked AndAlso Not Btn_TransferenciaOM.Checked) OrElse Btn_PagoMovil.Checked Then
                            For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                                If DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = TipoCobroIGTF.ToUpper Then
                                    PosicionIGTF = i
                                    Exit For
                                End If
                            Next
                        End If
                End Select
            End If
        Else
            ' With no tables, no payment methods are configured for the register, so the user is
            ' told and key handling is restored before returning False.
            FrmMensaje_SoloAceptar.Show("La caja no tiene metodos de pago asignado", "Información de sistema")
            Me.KeyPreview = True
            Return False
        End If
        Return True
    End Function

End Class
