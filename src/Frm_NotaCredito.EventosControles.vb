' Event handlers for the credit-note form's controls. Label9 sums the base and tax of the note's
' lines in DatosNotaCredito's "LINE" table for each of the four tax codes set in ConfigPOS, then
' shows the totals in bolívars and dollars in the modal Frm_InfoImpuestos dialog. Label20 shows
' withholding amounts already held in the form's MontoRetencion fields. The currency combo swaps
' which total boxes are visible and then calls Darformato. Label12 lets the user change the
' posting date, but only with the FRONT_CambiarFechaContabilizacion permission or after the
' Frm_Autorizacion dialog leaves the shared Autorizado flag True.
Imports System.Globalization.CultureInfo
Imports KLK_ComponentesVisuales.Buttons

Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json
Imports System.Linq

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    '#################################################################################
    '#################################################################################
    ' VARIABLES
    '#################################################################################
    '#################################################################################

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        ' Every failure in the aggregation or formatting below ends in the Catch, which shows
        ' ex.Message, so the tax dialog opens only when all sums and conversions succeed.
        Try
            Dim ExentoFacturaCredito As Decimal = 0
            Dim GravableFacturaCredito As Decimal = 0
            Dim ReducidoFacturaCredito As Decimal = 0
            Dim AumentadoFacturaCredito As Decimal = 0
            Dim IvaExentoFacturaCredito As Decimal = 0
            Dim IvaGravableFacturaCredito As Decimal = 0
            Dim IvaReducidoFacturaCredito As Decimal = 0
            Dim IvaAumentadoFacturaCredito As Decimal = 0
            Dim LineasDataTable = New DataTable
            ' If the DataSet has no "LINE" table, Tables returns Nothing and Copy throws, which
            ' the Catch reports.
            LineasDataTable = DatosNotaCredito.Tables("LINE").Copy

            '
            ' Exento
            ExentoFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      ' A line falls in a bucket only when its CodImpuesto equals that bucket's
                      ' configured code. Lines with any other code are left out of every label,
                      ' and a bucket with no matching lines sums to 0.
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                  End Function).
                Sum(Function(c)
                        ' The taxable base of a line is TotalLinea minus its three discounts. For
                        ' example, 100.00 with discounts of 5.00, 2.00 and 3.00 gives 90.00. A
                        ' null in any of these columns makes Field(Of Decimal) throw, and the
                        ' Catch then reports the error without opening the dialog.
                        Return c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))

                    End Function)
            ' The tax per bucket is the stored MontoImpuesto summed as is, not recomputed from the
            ' discounted base above.
            IvaExentoFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                  End Function).
                Sum(Function(c)
                        Return c.Field(Of Decimal)("MontoImpuesto")
                    End Function)
            '
            ' Gravable
            GravableFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      ' The gravable base uses the same discounted-line formula as the exento
                      ' base.
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G
                  End Function).
                Sum(Function(c)
                        Return c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))
                    End Function)
            IvaGravableFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G
                  End Function).
                Sum(Function(c)
                        Return c.Field(Of Decimal)("MontoImpuesto")
                    End Function)
            '
            ' Reducido
            ReducidoFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      ' If two of the ConfigPOS codes are equal, a line matching them is counted
                      ' in both buckets, because each bucket filters the whole table on its own.
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R
                  End Function).
                Sum(Function(c)
                        Return c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))

                    End Function)
            IvaReducidoFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R
                  End Function).
                Sum(Function(c)
                        Return c.Field(Of Decimal)("MontoImpuesto")
                    End Function)
            '
            ' Aumentado
            AumentadoFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      ' The aumentado bucket repeats the same filter and sum pair with CodImp_A.
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A
                  End Function).
                Sum(Function(c)
                        Return c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))
                    End Function)
            IvaAumentadoFacturaCredito = LineasDataTable.AsEnumerable().
            Where(Function(c)
                      Return c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A
                  End Function).
                Sum(Function(c)
                        Return c.Field(Of Decimal)("MontoImpuesto")
                    End Function)


            '
            ' Asignar montos
            Frm_InfoImpuestos.Lbl_BaseGravable.Text = GravableFacturaCredito.ToString("C2", VenezuelaFormat)
            ' Bolívar labels use VenezuelaFormat with the "C2" currency format, so each amount is
            ' rounded to two decimals for display only. The underlying Decimal sums keep full
            ' precision.
            Frm_InfoImpuestos.Lbl_IvaGravable.Text = IvaGravableFacturaCredito.ToString("C2", VenezuelaFormat)

            ' The labels are filled on the Frm_InfoImpuestos instance before it is shown, so the
            ' dialog opens with the current figures and needs no refresh.
            Frm_InfoImpuestos.Lbl_BaseReducido.Text = ReducidoFacturaCredito.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaReducido.Text = IvaReducidoFacturaCredito.ToString("C2", VenezuelaFormat)

            Frm_InfoImpuestos.Lbl_BaseAumentado.Text = AumentadoFacturaCredito.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaAumentado.Text = IvaAumentadoFacturaCredito.ToString("C2", VenezuelaFormat)

            Frm_InfoImpuestos.Lbl_Exento.Text = ExentoFacturaCredito.ToString("C2", VenezuelaFormat)

            '
            ' Montos en dolar Base 
            Frm_InfoImpuestos.Lbl_BaseGravableUsd.Text = (GravableFacturaCredito / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", GetCultureInfo("en-US"))
            ' The dollar figures divide the bolívar amounts by the current TasaUsd. For example,
            ' 3,650.00 at a rate of 36.50 shows $100.00. A TasaUsd of zero throws
            ' DivideByZeroException, which the Catch reports, so no dialog appears.
            Frm_InfoImpuestos.Lbl_IvaGravableUsd.Text = (IvaGravableFacturaCredito / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", GetCultureInfo("en-US"))

            ' Dollar labels use the en-US culture, so the symbol and separators differ from the
            ' bolívar labels. For example, 1234.5 shows as $1,234.50.
            Frm_InfoImpuestos.Lbl_BaseReducidoUsd.Text = (ReducidoFacturaCredito / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaReducidoUsd.Text = (IvaReducidoFacturaCredito / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", GetCultureInfo("en-US"))

            Frm_InfoImpuestos.Lbl_BaseAumentadoUsd.Text = (AumentadoFacturaCredito / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaAumentadoUsd.Text = (IvaAumentadoFacturaCredito / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", GetCultureInfo("en-US"))

            Frm_InfoImpuestos.Lbl_ExentoUsd.Text = (ExentoFacturaCredito / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", GetCultureInfo("en-US"))

            ' When the dialog is not yet created, ShowDialog blocks this handler until the user
            ' closes it. When it already exists, it is only brought forward, with the labels
            ' updated above.
            If Not Frm_InfoImpuestos.Created Then
                Frm_InfoImpuestos.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoImpuestos.ShowDialog()
            Else
                Frm_InfoImpuestos.BringToFront()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' No amounts are recomputed here; the six labels show whatever the MontoRetencion fields and
    ''' their _Usd counterparts hold when the label is clicked.
    ''' </summary>
    Private Sub Label20_Click(sender As Object, e As EventArgs) Handles Label20.Click
        ' Unlike the tax dialog handler, any exception here is caught and ignored, so no message
        ' appears and the dialog may not open.
        Try
            Frm_InfoRetenciones.Lbl_RetencionIVA.Text = MontoRetencionIVA.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionISLR.Text = MontoRetencionISLR.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionMunicipal.Text = MontoRetencionRRMM.ToString("C2", VenezuelaFormat)

            ' Valores en Dolares
            Frm_InfoRetenciones.Lbl_RetencionIVAUsd.Text = MontoRetencionIVA_Usd.ToString("C2", GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionISLRUsd.Text = MontoRetencionISLR_Usd.ToString("C2", GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionMunicipalUsd.Text = MontoRetencionRRMM_Usd.ToString("C2", GetCultureInfo("en-US"))

            ' Same pattern as the tax dialog: shown modally, centred on screen, when not created,
            ' otherwise brought forward.
            If Not Frm_InfoRetenciones.Created Then
                Frm_InfoRetenciones.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoRetenciones.ShowDialog()
            Else
                Frm_InfoRetenciones.BringToFront()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the visibility of the total boxes changes here; their values are left to Darformato,
    ''' which runs after both branches.
    ''' </summary>
    Private Sub Cbo_MonedaVisualizacion_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cbo_MonedaVisualizacion.SelectionChangeCommitted


        ' UCase makes the match case-insensitive, so "usd" also selects the dollar view. Any other
        ' text selects the bolívar view.
        If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
            Txt_subtotal.Visible = False
            Txt_Descuento.Visible = False
            Txt_Iva.Visible = False
            Txt_Retencion.Visible = False
            Txt_subtotalUSD.Visible = True
            Txt_DescuentoUSD.Visible = True
            Txt_IvaUSD.Visible = True
            Txt_RetencionUSD.Visible = True


            ' With IGTF enabled, both TotalIGTF boxes are shown and the plain Total boxes are
            ' hidden in either currency. Only the IGTF box of the chosen currency is visible.
            If ConfigEmpresa.IGTF Then
                Txt_IGTF.Visible = False
                Txt_IGTF_USD.Visible = True
                Txt_TotalIGTF.Visible = True
                Txt_TotalIGTF_USD.Visible = True
                Txt_Total.Visible = False
                Txt_TotalUSD.Visible = False
            Else
                Txt_IGTF.Visible = False
                Txt_IGTF_USD.Visible = False
                Txt_TotalIGTF.Visible = False
                Txt_TotalIGTF_USD.Visible = False
                Txt_Total.Visible = True
                Txt_TotalUSD.Visible = True

            End If
        Else
            Txt_subtotal.Visible = True
            Txt_Descuento.Visible = True
            Txt_Iva.Visible = True
            Txt_Retencion.Visible = True
            Txt_subtotalUSD.Visible = False
            Txt_DescuentoUSD.Visible = False
            Txt_IvaUSD.Visible = False
            Txt_RetencionUSD.Visible = False

            ' In bolívar view with IGTF the bolívar IGTF box is shown instead of the dollar one;
            ' the total boxes follow the same rule as the dollar view.
            If ConfigEmpresa.IGTF Then
                Txt_IGTF.Visible = True
                Txt_IGTF_USD.Visible = False
                Txt_TotalIGTF.Visible = True
                Txt_TotalIGTF_USD.Visible = True
                Txt_Total.Visible = False
                Txt_TotalUSD.Visible = False
            Else
                Txt_IGTF.Visible = False
                Txt_IGTF_USD.Visible = False
                Txt_TotalIGTF.Visible = False
                Txt_TotalIGTF_USD.Visible = False
                Txt_Total.Visible = True
                Txt_TotalUSD.Visible = True
            End If

        End If

        ' Darformato is called even when visibility did not change, so switching currency always
        ' reformats the displayed amounts.
        Darformato()

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' ToLongTimeString formats the time with the current thread culture, so the clock text
        ' follows the machine's regional settings.
        lblhora.Text = Date.Now.ToLongTimeString
    End Sub

    Private Sub cbo_tipo_KeyDown(sender As Object, e As KeyEventArgs) Handles Cbo_TipoNotaCredito.KeyDown
        ' Handled = True stops the combo from processing Enter itself before focus moves to the
        ' invoice field.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txt_factura.Focus()
        End If
    End Sub


    Private Sub Cbo_tipo_SelectedValueChanged(sender As Object, e As EventArgs) Handles Cbo_TipoNotaCredito.SelectedValueChanged

        ' The comparison is exact and case-sensitive, so only the item text "Total" disables
        ' Btn_borrar; every other type enables it.
        If Cbo_TipoNotaCredito.Text = "Total" Then
            Btn_borrar.Enabled = False
        Else
            Btn_borrar.Enabled = True
        End If
    End Sub

    Private Sub Cbo_tipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_TipoNotaCredito.SelectedIndexChanged

        ' Changing the note type while the grid holds lines clears the form through
        ' LimpiarControles. With an empty grid only Darformato runs, and its errors are ignored.
        If grd_articulos.Rows.Count > 0 Then
            LimpiarControles()

        Else
            Try
                Darformato()
            Catch ex As Exception

            End Try
        End If


    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        ' The permission is checked for the current Usuario; without it the user must pass the
        ' authorization dialog before the posting-date dialog opens.
        Dim _permisoAbrirFecha As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarFechaContabilizacion")
        If Not _permisoAbrirFecha Then
            ' Autorizado is reset first, so the later check only passes if it becomes True while
            ' the authorization dialog is open.
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA DE CONTABILIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                ' This branch does not wait for the user, so the check below normally finds
                ' Autorizado still False and leaves the handler.
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA DE CONTABILIZACION"
                Frm_Autorizacion.TopMost = True
            End If
            If Not Autorizado Then Exit Sub
        Else
            ' A user who holds the permission is recorded as their own authorizer.
            NombreAutorizado = Usuario
        End If


        If Not Frm_FechaContabilizacion.Created Then
            Frm_FechaContabilizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "NOTA CREDITO"
            Frm_FechaContabilizacion.BringToFront()
            ' With ContabilizacionFechasAnteriores on, the date defaults to the header's FechaNota
            ' when HDR has a row, otherwise to today. CDate throws on a DBNull FechaNota, and this
            ' handler has no Try.
            If ContabilizacionFechasAnteriores Then
                If DatosNotaCredito.Tables("HDR").Rows.Count > 0 Then
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Value = CDate(DatosNotaCredito.Tables("HDR").Rows(0)("FechaNota"))
                Else
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Value = Date.Today
                End If
            Else
                Frm_FechaContabilizacion.DT_FechaContailizacion.Value = Date.Today
            End If
            ' The rate box is selected and focused before ShowDialog, so typing replaces its
            ' contents as soon as the dialog opens.
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
            Frm_FechaContabilizacion.ShowDialog()
        Else
            ' An existing date dialog is only brought forward and retargeted to "NOTA CREDITO";
            ' its date is not reset.
            Frm_FechaContabilizacion.BringToFront()
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "NOTA CREDITO"
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Close runs the form's closing events before Dispose releases its controls.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Dispose()
    End Sub

    Private Sub MenuTacladoEnPantalla_Click(sender As Object, e As EventArgs) Handles MenuTacladoEnPantalla.Click
        ' Opens the on-screen keyboard through TecladoTactilManager with the "DEFAULT" layout name
        ' and the two flags as given.
        TecladoTactilManager.AbrirTecladoGlobal("DEFAULT", True, False)
    End Sub

End Class
