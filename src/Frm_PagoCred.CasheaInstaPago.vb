' Cancels and confirms Cashea orders through the InstaPago client held in Globales, and builds the
' plain-text voucher printed after a confirmation. Confirmation drives the main flow: it sends the
' order to the API, prints an original voucher on success, offers a copy, and returns whether the
' order was confirmed. API rejections and exceptions are shown to the user in a message dialog and
' are not rethrown.
Imports DevComponents.DotNetBar
Imports EVSAZA.Api
Imports EVSAZA.HgwRifEntitiesSPCV3
Imports EVSAZA.InstaPago
Imports EVSAZA.SPC
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reports the outcome only through a dialog and returns nothing, so a caller cannot tell
    ''' whether the cancellation succeeded. On rejection, the API's Mensaje text is shown.
    ''' </summary>
    Private Sub AnularCasheaInstaPago(NumOrden As String, Cedula As String)
        Try
            Dim ResultadoOperacion As InstaPagos.ResultadoOperacion = Globales.InstPgo.Cashea.CancelarOrden(NumOrden)
            If ResultadoOperacion.EjecucionCorrecta = True Then
                FrmMensaje_SoloAceptar.Show("Orden Cashea cancelada correctamente.", "Información del Sistema")
            Else
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{0}Respuesta: {1}", vbCrLf, ResultadoOperacion.Mensaje), "Información del Sistema")
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub
    Private Function ConfirmarCasheaInstaPago(MontoInicial As Decimal, MontoFinanciado As Decimal, NumOrden As String, Cedula As String) As Boolean
        Try
            'ordenID:numeroOrden, monto:montoinicial, comisión:comisión ,Teléfono:teléfono
            Dim ResultadoOperacion As InstaPagos.InstaPagosCashea.ResultadoConfirmacionOrdenCashea
            ' The amounts become dot-decimal strings with no grouping. This relies on FormatNumber
            ' using a dot as the group separator and a comma as the decimal separator, for example
            ' 1234.5 → "1.234,50" → "1234,50" → "1234.50". The commission comes from
            ' ComisionCasheaInstaPago, and the phone is sent empty.
            ResultadoOperacion = Globales.InstPgo.Cashea.ConfirmarOrden(NumOrden, FormatNumber(MontoInicial, 2).Replace(".", "").Replace(",", "."), FormatNumber(ComisionCasheaInstaPago, 2).Replace(".", "").Replace(",", "."), "")
            If ResultadoOperacion.EjecucionCorrecta = True Then
                FrmMensaje_SoloAceptar.Show(String.Format("Orden Cashea Confirmada correctamente."), "Información del Sistema")
                ' Printing has its own Try so that a printer error is reported while the method
                ' still returns True, because the order is already confirmed by then.
                Try
                    Dim TicketCasheaInstaPago As String = CrearTicketCasheaInstaPago(False, NumOrden, MontoFinanciado, MontoInicial)
                    Globales.ImprimirVoucherInstaPago(TicketCasheaInstaPago)
                    ' A copy is offered only after the original has printed. It is rebuilt with
                    ' Copia = True, which adds the COPIA header.
                    If FrmMensaje_AceptarCancelar.Show(String.Format("¿Desea imprimir una copia del comprobante?"), "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                        TicketCasheaInstaPago = CrearTicketCasheaInstaPago(True, NumOrden, MontoFinanciado, MontoInicial)
                        Globales.ImprimirVoucherInstaPago(TicketCasheaInstaPago)
                    End If
                Catch exImpresion As Exception
                    FrmMensaje_SoloAceptar.Show(exImpresion.Message, "Información del Sistema")
                End Try

                Return True
            Else
                ' This branch shows the whole result object via ToString, not a message field.
                FrmMensaje_SoloAceptar.Show(String.Format("No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{0}Respuesta: {1}", vbCrLf, ResultadoOperacion.ToString), "Información del Sistema")
                Return False
            End If
        Catch ex As Exception
            ' Any exception before the return, including one from the API call, is treated as not
            ' confirmed.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The amounts are declared as String, so the Decimal values passed in are converted implicitly
    ''' and then reformatted by FormatNumber to two decimals. The date is today's short date in the
    ''' current culture. The leading spaces centre each line on the voucher, and lines are separated
    ''' by vbCrLf.
    ''' </summary>
    Private Function CrearTicketCasheaInstaPago(Copia As Boolean, NumOrden As String, Montofinaciado As String, MontoInicial As String) As String
        Dim stringnoconformidad As String

        stringnoconformidad = ""
        If Copia Then
            ' This layout has an extra leading break and a "COPIA" line, so every placeholder
            ' index is one higher than in the original layout. Apart from the date, order number
            ' and the two amounts, every argument is vbCrLf.
            stringnoconformidad = String.Format("{0}                COPIA{1}        Fecha: {2}{3}" &
                                                                      "                    Cashea   {4}" &
                                                                      "        Nro.Orden: {5} {6}" &
                                                                      "        Monto Financiado USD: {7}{8}" &
                                                                      "        Inicial a Pagar USD: {9}{10}" &
                                                                      "                    Aprobado{11}{12}" &
                                                                      "                        (INSTAPAGO){13}        ",
                   vbCrLf,
                   vbCrLf,
                   Date.Today.Date.ToShortDateString,
                   vbCrLf,
                   vbCrLf,
                   NumOrden,
                   vbCrLf,
                   FormatNumber(Montofinaciado, 2),
                   vbCrLf,
                   FormatNumber(MontoInicial, 2),
                   vbCrLf,
                   vbCrLf,
                   vbCrLf,
                   vbCrLf)
        Else
            ' This is the original layout without the COPIA line. The arguments follow the same
            ' order, shifted down by one index.
            stringnoconformidad = String.Format("{0}        Fecha: {1}{2}" &
                                                                      "                    Cashea   {3}" &
                                                                      "        Nro.Orden: {4} {5}" &
                                                                      "        Monto Financiado USD: {6}{7}" &
                                                                      "        Inicial a Pagar USD: {8}{9}" &
                                                                      "                    Aprobado{10}{11}" &
                                                                      "                        (INSTAPAGO){12}        ",
                   vbCrLf,
                   Date.Today.Date.ToShortDateString,
                   vbCrLf,
                   vbCrLf,
                   NumOrden,
                   vbCrLf,
                   FormatNumber(Montofinaciado, 2),
                   vbCrLf,
                   FormatNumber(MontoInicial, 2),
                   vbCrLf,
                   vbCrLf,
                   vbCrLf,
                   vbCrLf)
        End If

        Return stringnoconformidad
    End Function

End Class
