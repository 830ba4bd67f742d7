' Builds the plain-text Cashea vouchers printed after a financed sale, and confirms or cancels
' orders through the InstaPago Cashea gateway. ConfirmarCasheaInstaPago sends the confirmation
' first. Only after the gateway reports success does it build the original voucher with
' CrearTicketCasheaInstaPago, print it and offer a copy. CrearTicketCasheaSitef lays out the same
' voucher under a SITEF heading. Gateway and printing outcomes reach the cashier as modal messages
' rather than exceptions.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports GReader
Imports BarcodeStandard
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The copy template adds a COPIA line, so its placeholders run {0}-{14} against {0}-{13}, and
    ''' its argument list carries one extra vbNewLine. Each list must match its template, or
    ''' String.Format throws FormatException. FormatNumber renders the string amounts with two
    ''' decimals in the current culture.
    ''' </summary>
    Private Function CrearTicketCasheaSitef(ByVal Copia As Boolean, ByVal NumOrden As String, ByVal Montofinaciado As String, ByVal MontoInicial As String) As String
        Dim pv_Texto As String = ""
        Dim FormatoUSD As String = "{0}        SITEF DE VENEZUELA, C.A{1}                COPIA{2}        Fecha: {3}{4}                    Cashea   {5}        Nro.Orden: {6} {7}        Monto Financiado USD: {8}{9}        Inicial a Pagar USD: {10}{11}                    Aprobado{12}{13}                        (SITEF){14}        "
        Dim FormatoUSDNormal As String = "{0}        SITEF DE VENEZUELA, C.A{1}        Fecha: {2}{3}                    Cashea   {4}        Nro.Orden: {5} {6}        Monto Financiado USD: {7}{8}        Inicial a Pagar USD: {9}{10}                    Aprobado{11}{12}                        (SITEF){13}        "
        If Copia Then
            pv_Texto = String.Format(FormatoUSD, vbNewLine, vbNewLine, vbNewLine, Date.Today.Date.ToShortDateString, vbNewLine, vbNewLine, NumOrden, vbNewLine, FormatNumber(Montofinaciado, 2), vbNewLine, FormatNumber(MontoInicial, 2), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        Else
            pv_Texto = String.Format(FormatoUSDNormal, vbNewLine, vbNewLine, Date.Today.Date.ToShortDateString, vbNewLine, vbNewLine, NumOrden, vbNewLine, FormatNumber(Montofinaciado, 2), vbNewLine, FormatNumber(MontoInicial, 2), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        End If
        Return pv_Texto
    End Function
    ''' <summary>
    ''' The outcome reaches only the cashier, since this Sub returns nothing. Any exception from the
    ''' gateway call is caught and its message is shown.
    ''' </summary>
    Private Sub AnularCasheaInstaPago(ByVal NumOrden As String, ByVal Cedula As String)
        Try
            Dim Result = Globales.InstPgo.Cashea.CancelarOrden(NumOrden)
            If Result.EjecucionCorrecta Then
                FrmMensaje_SoloAceptar.Show("Orden Cashea cancelada correctamente.", "Información del Sistema")
            Else
                ' The gateway's Mensaje text explains the failed cancellation.
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {Result.Mensaje}", "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when the gateway confirms the order. Failures and exceptions are shown to
    ''' the cashier; they give False, with no voucher printed, unless the gateway already confirmed the order.
    ''' </summary>
    Private Function ConfirmarCasheaInstaPago(ByVal MontoInicial As Decimal, ByVal MontoFinanciado As Decimal, ByVal NumOrden As String, ByVal Cedula As String) As Boolean
        ConfirmarCasheaInstaPago = False
        Try

            ' Amounts go out as dot-decimal strings without grouping. In a culture that groups
            ' with "." and uses "," for decimals, 1234.5 formats as "1.234,50", becomes "1234,50"
            ' and then "1234.50". The last argument is the text of Frm_Main's Lbl_NumFactFiscal
            ' label.
            Dim Result = Globales.InstPgo.Cashea.ConfirmarOrden(NumOrden, FormatNumber(MontoInicial, 2).Replace(".", "").Replace(",", "."), FormatNumber(ComisionCasheaInstaPago, 2).Replace(".", "").Replace(",", "."), Frm_Main.Lbl_NumFactFiscal.Text)
            If Result.EjecucionCorrecta Then
                FrmMensaje_SoloAceptar.Show("Orden Cashea Confirmada correctamente.", "Información del Sistema")
                ' Printing errors are caught separately, so an order the gateway already confirmed
                ' still returns True.
                Try
                Dim impresion As String

                impresion = CrearTicketCasheaInstaPago(False, NumOrden, MontoFinanciado, MontoInicial)
                Globales.ImprimirVoucherInstaPago(impresion)
                Dim MsgResp As Integer = FrmMensaje_AceptarCancelar.Show("¿Desea imprimir una copia del comprobante?", "Información del Sistema", "Aceptar", "Cancelar")
                ' Only a result of 1 from the dialog prints the copy voucher.
                If MsgResp = 1 Then
                    impresion = CrearTicketCasheaInstaPago(True, NumOrden, MontoFinanciado, MontoInicial)
                    Globales.ImprimirVoucherInstaPago(impresion)
                End If
                Catch exImp As Exception
                    FrmMensaje_SoloAceptar.Show(exImp.Message, "Información del Sistema")
                End Try
                Return True
            Else
                ' Unlike the cancellation path, this shows the whole result object through
                ' ToString.
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {Result.ToString}", "Información del Sistema")
                Return False
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Has the same layout as the SITEF voucher, without the company heading and with an INSTAPAGO
    ''' footer. The copy template again shifts placeholders by one ({0}-{13} against {0}-{12}) for
    ''' its COPIA line.
    ''' </summary>
    Private Function CrearTicketCasheaInstaPago(ByVal Copia As Boolean, ByVal NumOrden As String, ByVal Montofinaciado As String, ByVal MontoInicial As String) As String
        Dim pv_Texto As String = ""
        Dim FormatoUSD As String = "{0}                COPIA{1}        Fecha: {2}{3}                    Cashea   {4}        Nro.Orden: {5} {6}        Monto Financiado USD: {7}{8}        Inicial a Pagar USD: {9}{10}                    Aprobado{11}{12}                        (INSTAPAGO){13}        "
        Dim FormatoUSDNormal As String = "{0}        Fecha: {1}{2}                    Cashea   {3}        Nro.Orden: {4} {5}        Monto Financiado USD: {6}{7}        Inicial a Pagar USD: {8}{9}                    Aprobado{10}{11}                        (INSTAPAGO){12}        "
        If Copia Then
            pv_Texto = String.Format(FormatoUSD, vbNewLine, vbNewLine, Date.Today.Date.ToShortDateString, vbNewLine, vbNewLine, NumOrden, vbNewLine, FormatNumber(Montofinaciado, 2), vbNewLine, FormatNumber(MontoInicial, 2), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        Else
            pv_Texto = String.Format(FormatoUSDNormal, vbNewLine, Date.Today.Date.ToShortDateString, vbNewLine, vbNewLine, NumOrden, vbNewLine, FormatNumber(Montofinaciado, 2), vbNewLine, FormatNumber(MontoInicial, 2), vbNewLine, vbNewLine, vbNewLine, vbNewLine)
        End If
        Return pv_Texto
    End Function
End Class
