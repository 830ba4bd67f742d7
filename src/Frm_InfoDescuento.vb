' Shows a breakdown of discounts for the document open in one of five caller forms, chosen by
' Caso, and lets the user redeem a client's loyalty points for an extra discount. The loyalty
' button copies the caller's client data and runs a chain of checks, each ending the click with a
' message when it fails. It then checks the user's access, falling back to Frm_Autorizacion, and
' opens Frm_DescuentoFidelizacion modally. Afterwards Mostrar refills the labels from the caller's
' totals and its "LINE" table. Caso must be set before the form loads, and the authorization step
' shares Globales.Autorizado and NombreAutorizado with the other forms.
Imports System.Globalization
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json

Public Class Frm_InfoDescuento
    ''' <summary>
    ''' Selects the caller form: "1" Frm_Main, "2" Frm_Cotizacion, "3" Frm_NotaCredito, "4"
    ''' Frm_NotaDeEntrega, "5" Frm_NotaDebito. Any other value, including the default empty string,
    ''' matches no branch, so the loyalty click stops at its first check and Mostrar changes no
    ''' label.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Escape and Enter do the same thing here: both close the form and discard it, with nothing
    ''' applied.
    ''' </summary>
    Private Sub Frm_InfoDescuento_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
                Me.Dispose()
            Case Keys.Enter
                Me.Close()
                Me.Dispose()
        End Select
    End Sub

 
    ''' <summary>
    ''' Same effect as pressing Escape or Enter.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Fidelizacion_Click(sender As Object, e As EventArgs) Handles Btn_Fidelizacion.Click
        ' Starting from an empty DataSet means an unmatched Caso gives Tables.Count = 0 and
        ' reaches the "no client" message instead of a null reference.
        Dim Datos As New DataSet
        Select Case Caso
            Case "1"
                ' The checks below read a copy of the caller's client data, so nothing here
                ' changes the caller's DataSet.
                Datos = Frm_Main.DatosCliente.Copy
            Case "2"
                Datos = Frm_Cotizacion.DatosCliente.Copy
            Case "3"
                Datos = Frm_NotaCredito.DatosCliente.Copy
            Case "4"
                Datos = Frm_NotaDeEntrega.DatosCliente.Copy
            Case "5"
                Datos = Frm_NotaDebito.DatosCliente.Copy
        End Select
        ' Only the first row of the first table is used as the client from here on.
        If Datos.Tables.Count <= 0 OrElse Datos.Tables(0).Rows.Count <= 0 Then
            FrmMensaje_SoloAceptar.Show("No se ha encontrado informacion de cliente, ingrese un cliente y vuelva a intentar", "Información del Sistema")
            Return
        End If
        ' The first check that uses the client row: a client not marked for loyalty cannot redeem
        ' points.
        If CBool(Datos.Tables(0).Rows(0)("Fidelizacion")) = False Then
            FrmMensaje_SoloAceptar.Show("El cliente No se encuentra fidelizado", "Información del Sistema")
            Return
        End If
        ' DatosFidelizacion is read as is and not loaded here, so it must already hold the
        ' client's loyalty type settings when the button is pressed.
        If DatosFidelizacion.Tables.Count <= 0 OrElse DatosFidelizacion.Tables(0).Rows.Count <= 0 Then
            FrmMensaje_SoloAceptar.Show("No se encontraron datos del tipo de fidelizacion asociado al cliente", "Información del Sistema")
            Return
        End If
        ' Both flags must be True. For example, PuntosFidelidad True with
        ' CanjePtosPorDescuentoAdicional False shows "not available".
        If Not (CBool(DatosFidelizacion.Tables(0).Rows(0)("PuntosFidelidad")) AndAlso CBool(DatosFidelizacion.Tables(0).Rows(0)("CanjePtosPorDescuentoAdicional"))) Then
            FrmMensaje_SoloAceptar.Show("Opcion no disponible para el cliente", "Información del Sistema")
            Return
        End If
        ' Zero or negative accumulated points end the click here. The comparison is on untyped row
        ' values, so the column must hold something numeric.
        If Not Datos.Tables(0).Rows(0)("PtosAcumulados") > 0 Then
            FrmMensaje_SoloAceptar.Show("El cliente No posee puntos acumulados", "Información del Sistema")
            Return
        End If
        ' A strict less-than: 150 points against a minimum of 200 is rejected, and the message
        ' shows the minimum with two decimals. Exactly 200 points passes.
        If Datos.Tables(0).Rows(0)("PtosAcumulados") < DatosFidelizacion.Tables(0).Rows(0)("MinPtosParaCaje") Then
            FrmMensaje_SoloAceptar.Show($"Puntos acumulados insuficente, minimo de puntos para canje {FormatNumber(DatosFidelizacion.Tables(0).Rows(0)("MinPtosParaCaje"), 2)}", "Información del Sistema")
            Return
        End If

        Dim AccesoFidelizacion As Boolean = False

        ' If the logged-in user has the loyalty right, they become the authorizer directly.
        ' Otherwise a supervisor must approve through Frm_Autorizacion.
        AccesoFidelizacion = Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Fidelizacion")
        If AccesoFidelizacion = False Then
            ' Clearing the flag first stops an approval left over from an earlier action from
            ' passing the check below. That check relies on the authorization form setting it back
            ' to True.
            Globales.Autorizado = False
            ' Only a form not yet created is shown modally, so the code waits for the user. In the
            ' Else branch nothing waits, so Autorizado is still False at the check below and the
            ' click ends there.
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "FIDELIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO POR PTOS. FIDELIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "FIDELIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO POR PTOS. FIDELIZACION"
                Frm_Autorizacion.TopMost = True
            End If

            ' No approval ends the click. An approval is used up at once by resetting the flag, so
            ' it covers this one discount only.
            If Autorizado = False Then
                Return
            Else
                Autorizado = False
            End If
        Else
            NombreAutorizado = Usuario
        End If


        ' The flag is cleared on both paths before the discount dialog opens.
        Autorizado = False
        ' Passing Caso tells the discount form which caller document to change. ShowDialog blocks
        ' until it closes, so Mostrar then shows the discount it applied.
        Frm_DescuentoFidelizacion.Caso = Caso
        Frm_DescuentoFidelizacion.StartPosition = FormStartPosition.CenterScreen
        Frm_DescuentoFidelizacion.ShowDialog()
        ' In this class the labels are filled only here, after the discount dialog closes.
        Mostrar()
    End Sub
    ''' <summary>
    ''' Fills six labels for the caller named by Caso. Subtotal and total discount are parsed from
    ''' the caller's text boxes after RemCurSymbol strips the symbol. Item discount, subtotal after
    ''' discount and loyalty discount are sums of one "LINE" column each. Any exception, such as an
    ''' unparsable text, a missing column or a null cell read by Field(Of Decimal), is swallowed,
    ''' and labels already set keep their new values.
    ''' </summary>
    Private Sub Mostrar()
        Try
            Select Case Caso
                Case "1"
                    ' Frm_Main picks the currency by its switch being checked. The other callers
                    ' use the text of their display-currency combo instead.
                    If Frm_Main.swithBS.Checked = True Then


                        ' USD amounts use en-US currency format: 1234.5 becomes "$1,234.50".
                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_Main.Txt_SubTotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        ' Each USD-branch sum reads the *Usd/USD variant of the line column that
                        ' the local-currency branch reads.
                        Lbl_dscto_Art.Text = Frm_Main.DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("DescuentoUSD")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

                        Lbl_SubTotalDespDscto.Text = Frm_Main.DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDescUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

                        ' The shown percentage is the client's base loyalty percentage plus the
                        ' additional one. For example, 5 + 3 gives 8 with two decimals in the
                        ' current culture.
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_Main.PorcDescFidelizacionCliente + Frm_Main.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_Main.DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidelUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_Main.Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                    Else

                        ' In local currency every amount is formatted with VenezuelaFormat instead
                        ' of en-US, with the same two-decimal currency pattern.
                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_Main.txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
                        Lbl_dscto_Art.Text = Frm_Main.DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuento")).ToString("C2", VenezuelaFormat)

                        Lbl_SubTotalDespDscto.Text = Frm_Main.DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDesc")).ToString("C2", VenezuelaFormat)

                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_Main.PorcDescFidelizacionCliente + Frm_Main.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_Main.DatosFactura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")).ToString("C2", VenezuelaFormat)

                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_Main.txt_descuento.Text)).ToString("C2", VenezuelaFormat)
                    End If

                Case "2"
                    ' UCase makes the match case-insensitive, so "usd" also selects the USD
                    ' branch.
                    If UCase(Frm_Cotizacion.Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_Cotizacion.Txt_SubTotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_dscto_Art.Text = Frm_Cotizacion.DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("DescuentoUSD")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_SubTotalDespDscto.Text = Frm_Cotizacion.DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDescUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_Cotizacion.PorcDescFidelizacionCliente + Frm_Cotizacion.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_Cotizacion.DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidelUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_Cotizacion.Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                    Else

                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_Cotizacion.txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
                        Lbl_dscto_Art.Text = Frm_Cotizacion.DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuento")).ToString("C2", VenezuelaFormat)
                        Lbl_SubTotalDespDscto.Text = Frm_Cotizacion.DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDesc")).ToString("C2", VenezuelaFormat)
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_Cotizacion.PorcDescFidelizacionCliente + Frm_Cotizacion.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_Cotizacion.DatosCotizacion.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")).ToString("C2", VenezuelaFormat)
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_Cotizacion.txt_descuento.Text)).ToString("C2", VenezuelaFormat)

                    End If

                ' Credit notes work like the other callers, except for how the loyalty percentage
                ' is read.
                Case "3"
                    If UCase(Frm_NotaCredito.Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_NotaCredito.Txt_subtotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_dscto_Art.Text = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("DescuentoUSD")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_SubTotalDespDscto.Text = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDescUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        ' A credit note exposes one loyalty percentage field, so there is no
                        ' base-plus-additional sum here.
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_NotaCredito.PorcDescFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidelUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_NotaCredito.Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                    Else

                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_NotaCredito.Txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
                        Lbl_dscto_Art.Text = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuento")).ToString("C2", VenezuelaFormat)
                        Lbl_SubTotalDespDscto.Text = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDesc")).ToString("C2", VenezuelaFormat)
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_NotaCredito.PorcDescFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_NotaCredito.DatosNotaCredito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")).ToString("C2", VenezuelaFormat)
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_NotaCredito.Txt_Descuento.Text)).ToString("C2", VenezuelaFormat)
                    End If

                ' Same pattern as quotations, reading the delivery-note form's controls and its
                ' DatosNotaEntrega table.
                Case "4"

                    If UCase(Frm_NotaDeEntrega.Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_NotaDeEntrega.Txt_SubTotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_dscto_Art.Text = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("DescuentoUSD")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_SubTotalDespDscto.Text = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDescUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_NotaDeEntrega.PorcDescFidelizacionCliente + Frm_NotaDeEntrega.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidelUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_NotaDeEntrega.Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                    Else

                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_NotaDeEntrega.txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
                        Lbl_dscto_Art.Text = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuento")).ToString("C2", VenezuelaFormat)
                        Lbl_SubTotalDespDscto.Text = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDesc")).ToString("C2", VenezuelaFormat)
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_NotaDeEntrega.PorcDescFidelizacionCliente + Frm_NotaDeEntrega.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")).ToString("C2", VenezuelaFormat)
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_NotaDeEntrega.txt_descuento.Text)).ToString("C2", VenezuelaFormat)
                    End If

                Case "5"
                    ' Debit notes have their own column names in the USD branch.
                    If UCase(Frm_NotaDebito.Cbo_MonedaVisualizacion.Text) = "USD" Then
                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_NotaDebito.Txt_subtotalUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        ' Unlike the other callers, the USD item discount column for debit notes
                        ' is MontoDescuentoUSD, not DescuentoUSD.
                        Lbl_dscto_Art.Text = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoUSD")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_SubTotalDespDscto.Text = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDescUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_NotaDebito.PorcDescFidelizacionCliente + Frm_NotaDebito.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidelUsd")).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_NotaDebito.Txt_DescuentoUSD.Text)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
                    Else

                        ' The local-currency branch uses the same column names as the other
                        ' callers.
                        Lbl_subtotal.Text = CDec(RemCurSymbol(Frm_NotaDebito.Txt_subtotal.Text)).ToString("C2", VenezuelaFormat)
                        Lbl_dscto_Art.Text = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuento")).ToString("C2", VenezuelaFormat)
                        Lbl_SubTotalDespDscto.Text = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("TotalLineaDespDesc")).ToString("C2", VenezuelaFormat)
                        Lbl_PorcDescFidel.Text = FormatNumber((Frm_NotaDebito.PorcDescFidelizacionCliente + Frm_NotaDebito.PorcDescAdicionalFidelizacion), 2)
                        Lbl_DsctoFidel.Text = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoDescuentoFidel")).ToString("C2", VenezuelaFormat)
                        Lbl_TotalDscto.Text = CDec(RemCurSymbol(Frm_NotaDebito.Txt_Descuento.Text)).ToString("C2", VenezuelaFormat)

                    End If
            End Select

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only Caso "1" (or an unmatched value) keeps the loyalty button visible, so points can be
    ''' redeemed only from Frm_Main. The other callers see the breakdown only.
    ''' </summary>
    Private Sub Frm_InfoDescuento_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Select Case Caso
            Case "2", "3", "4", "5"
                Btn_Fidelizacion.Visible = False
        End Select
    End Sub
End Class
