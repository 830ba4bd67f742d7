' Computes the loyalty points a sale earns from its payment lines in Cobros.Tables(1) and the
' settings in the first row of DatosFidelizacion.Tables(0). The points come back through the ByRef
' argument. True means the calculation finished, even with zero points; False means the setup was
' invalid or an error occurred.
Imports System.Net.Mail
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Newtonsoft.Json

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    Private Function CalcularPuntosFidelizacion(ByRef PuntosGenerados As Decimal) As Boolean
        Try
            Dim FormasPago As New List(Of String)
            FormasPago.Clear()

            'Seleccionamos las formas de pago que no suman puntos
            FormasPago.Add(UCase(Btn_PagoNotaCredito.Text))
            ' A payment line's TipoCobro is compared in upper case, as these button texts are.
            FormasPago.Add(UCase(Btn_Cashea.Text))
            FormasPago.Add(UCase(Btn_GiftCard.Text))
            FormasPago.Add(UCase(Btn_Wallet.Text))
            FormasPago.Add(UCase(Btn_BeneficioCorp.Text))
            FormasPago.Add(UCase(Btn_Cupon.Text))
            FormasPago.Add(UCase(Btn_PuntosFidelidad.Text))
            FormasPago.Add(UCase("CashBack"))

            Dim MontoPagoSegunFormas As Decimal = 0
            ' Sums MontoUSD over payment lines whose TipoCobro is not in the excluded list; an
            ' empty table gives 0.
            MontoPagoSegunFormas = (From pagos In Cobros.Tables(1)
                                    Where Not FormasPago.Contains(UCase(pagos.Field(Of String)("TipoCobro")))
                                    Select pagos.Field(Of Decimal)("MontoUSD")).Sum

            ' When there is no settings row, OrElse short-circuits before Rows(0) is read, so a
            ' missing configuration yields zero points instead of an index error.
            If Not ((DatosFidelizacion.Tables.Count > 0) AndAlso (DatosFidelizacion.Tables(0).Rows.Count > 0)) OrElse CBool(DatosFidelizacion.Tables(0).Rows(0)("PuntosFidelidad")) = False Then
                PuntosGenerados = 0 'Si no aplica a fidelizacion, no se generan puntos
                Return True
            End If

            'Se validad que el monto para sumar puntos sea mayor a cero
            If MontoPagoSegunFormas <= 0 Then
                PuntosGenerados = 0
                Return True
            End If

            If CBool(DatosFidelizacion.Tables(0).Rows(0)("GananciaPorConsumo")) = True Then
                ' Purchases below MontoMinEnConsumo earn nothing but still return True.
                If MontoPagoSegunFormas < CDec(DatosFidelizacion.Tables(0).Rows(0)("MontoMinEnConsumo")) Then
                    PuntosGenerados = 0
                    Return True
                End If
                ' This guards the divisor used below; a zero or negative value is treated as a
                ' setup error and returns False.
                If CDec(DatosFidelizacion.Tables(0).Rows(0)("PorCadaUSD")) <= 0 Then
                    PuntosGenerados = 0
                    FrmMensaje_SoloAceptar.Show("El Monto definido para calculo de puntos no puede ser cero", "Información de sistema")
                    Return False
                End If
                ' For example, 50 USD paid, 2 PuntosGanadosPorCadaUSD and 10 PorCadaUSD give 50 *
                ' 2 / 10 = 10 points, which are then capped at MaxPuntosGanadosPorFactura.
                PuntosGenerados = (MontoPagoSegunFormas * CDec(DatosFidelizacion.Tables(0).Rows(0)("PuntosGanadosPorCadaUSD"))) / CDec(DatosFidelizacion.Tables(0).Rows(0)("PorCadaUSD"))
                If PuntosGenerados > CDec(DatosFidelizacion.Tables(0).Rows(0)("MaxPuntosGanadosPorFactura")) Then
                    PuntosGenerados = CDec(DatosFidelizacion.Tables(0).Rows(0)("MaxPuntosGanadosPorFactura"))
                End If
                Return True

            ElseIf CBool(DatosFidelizacion.Tables(0).Rows(0)("GananciaPorArtSeleccionados")) = True Then
                'Cuando la carga de puntos es en función a los articulos adheridos en fidelización
                PuntosGenerados = 0
                ' The per-article mode produces no points in this method.
                Return True
            Else
                PuntosGenerados = 0

                Return True
            End If
        Catch ex As Exception
            ' Any failure, such as a missing column or a null value that CDec cannot convert,
            ' zeroes the points and returns False.
            PuntosGenerados = 0
            Return False
        End Try
    End Function

End Class
