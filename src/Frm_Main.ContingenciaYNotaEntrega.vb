' Switches the sales form between normal invoicing and two alternative modes, contingency invoice
' and delivery note, and keeps the invoice lines' taxes in step with the mode. Each activation
' refuses to start while another alternative mode (delivery note, contingency or manual invoice)
' is checked. It then shows and checks the mode's checkbox and sets the shared TipoFacturacion
' string. Delivery note mode can strip taxes from the lines in DatosFactura and move printing to a
' secondary port. Unchecking it restores the fiscal number and port and reloads each item's tax
' through the web service, and both tax paths end in SumaFactura.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Printing
Imports System.Data
Imports DevComponents.DotNetBar.Controls
Imports System.Management
Imports EVSAZA.Globales
Imports System.Math
Imports TfhkaNet
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports MailKit.Net.Smtp
Imports MimeKit
Imports BarcodeStandard
Imports System.Web.Services
Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Users without the FRONT_contingencia permission must pass Frm_Autorizacion, which this
    ''' method reads back through the shared Autorizado flag; users with the permission only confirm
    ''' and are recorded as NombreAutorizado.
    ''' </summary>
    Public Sub ActivarFacturaContingencia()
        If Chk_NotaEntrega.Checked = True Then
            FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de contigencia,modalidad de nota de entrega activa", "Información del Sistema")
            Exit Sub
        End If
        If Chk_FactManual.Checked = True Then
            FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de contigencia,modalidad de factura manual activa", "Información del Sistema")
            Exit Sub
        End If
        Dim AccesoFacContingencia As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_contingencia")
        If AccesoFacContingencia = False Then
            ' Cleared before the dialog so a true value left by an earlier authorization cannot
            ' let this request through.
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "GENERACONTIGENCIA"
                Frm_Autorizacion.lbl_Permiso.Text = "GENERAR FACT. CONTINGENCIA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                ' When the authorization form already exists it is only brought to the front, with
                ' no modal wait, so the check below runs right away.
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "GENERACONTIGENCIA"
                Frm_Autorizacion.lbl_Permiso.Text = "GENERAR FACT. CONTINGENCIA"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then Exit Sub
            ' Reset after use so the next protected action needs its own authorization.
            Autorizado = False
        Else
            NombreAutorizado = Usuario
            Dim pregunta As Integer = FrmMensaje_AceptarCancelar.Show("¿Desea autorizar la emisión de una factura contingencia?", "Información del Sistema", "Aceptar", "Cancelar")
            ' Only a result of 1, the Aceptar button, continues; any other answer leaves the mode
            ' off.
            If pregunta <> 1 Then
                Exit Sub
            End If
        End If
        chk_factcont.Visible = True
        chk_factcont.Checked = True
        TipoFacturacion = "CONTINGENCIA"
    End Sub
    ''' <summary>
    ''' Does nothing unless ConfigPOS.ManejaDocNoFiscal is on.
    ''' </summary>
    Public Sub ActivarFacturaNF()
        If ConfigPOS.ManejaDocNoFiscal = True Then
            If Chk_FactManual.Checked = True Then
                FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de nota de entrega,modalidad de factura manual activa", "Información del Sistema")
                Exit Sub
            End If
            If chk_factcont.Checked = True Then
                FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de nota de entrega,modalidad de contigencia activa", "Información del Sistema")
                Exit Sub
            End If
            Dim pregunta As Integer

            pregunta = FrmMensaje_AceptarCancelar.Show("¿Desea autorizar la emisión de una Nota de Entrega?", "Información del Sistema", "Aceptar", "Cancelar")
            If pregunta <> 1 Then
                Exit Sub
            End If

            Chk_NotaEntrega.Visible = True
            Chk_NotaEntrega.Checked = True
            ' Shows the non-fiscal sequence number in place of the fiscal one; the uncheck handler
            ' puts the fiscal number back.
            Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaNF

            TipoFacturacion = "NOTA ENTREGA"
            ' Must run after the checkbox is checked, because CargarNotadeEntrega only acts when
            ' it is.
            CargarNotadeEntrega()
            ' The document type is compared in upper case, so "f" also matches. BemaTech printers
            ' switch port through their own helper, and every other model has PuertoImpresora
            ' replaced by the secondary port.
            If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                Select Case UCase(ConfigCaja.ModeloImpresora)
                    Case UCase("BemaTech")
                        ImpresionBemaTech.CambiarPuertoIniNF()
                    Case Else
                        ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria
                End Select

            End If
        End If
    End Sub
    ''' <summary>
    ''' Acts only on unchecking, since checking is done by ActivarFacturaNF. Setting Checked to
    ''' False again inside the handler leaves the value unchanged, so the handler is not raised
    ''' again.
    ''' </summary>
    Private Sub Chk_NotaEntrega_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_NotaEntrega.CheckedChanged
        If Chk_NotaEntrega.Checked = False Then
            Chk_NotaEntrega.Visible = False
            Chk_NotaEntrega.Checked = False
            Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaImpresora
            TipoFacturacion = ""
            If ConfigPOS.ManejaDocNoFiscal = True Then
                If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("BemaTech")
                            ImpresionBemaTech.RestaurarPuertoIni()
                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                    End Select

                End If
            End If
            ' Taxes are reloaded only under the same CalcularImpuestoNE = False condition under
            ' which CargarNotadeEntrega removed them.
            If ConfigTickera.CalcularImpuestoNE = False Then
                CargarImpuestosArticulos()
            End If

        End If
    End Sub
    Public Sub CargarNotadeEntrega()
        If Chk_NotaEntrega.Checked = True Then
            If ConfigTickera.CalcularImpuestoNE = False Then
                QuitarImpuesto()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns every invoice line into an exempt line. Tax amounts and percentage become zero, the
    ''' code becomes the printer's exempt code, and the whole line total moves to Exento. Unit
    ''' prices are taken from Precio and PrecioUsd through Picardecimales at 2 decimals, and the
    ''' per-unit-of-measure prices divide those by ArtFactorUM.
    ''' </summary>
    Private Sub QuitarImpuesto()
        If DatosFactura.Tables.Count > 0 Then

            ' Assumes a "LINE" table exists whenever the data set has any table.
            If DatosFactura.Tables("LINE").Rows.Count > 0 Then
                For i = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                    DatosFactura.Tables("LINE").Rows(i)("MontoImpuesto") = 0
                    DatosFactura.Tables("LINE").Rows(i)("IvaUSD") = 0
                    DatosFactura.Tables("LINE").Rows(i)("PorcImpuesto") = 0
                    DatosFactura.Tables("LINE").Rows(i)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                    DatosFactura.Tables("LINE").Rows(i)("PorcImpuesto") = 0
                    DatosFactura.Tables("LINE").Rows(i)("PrecioUnt") = Picardecimales(DatosFactura.Tables("LINE").Rows(i)("Precio"), 2)
                    DatosFactura.Tables("LINE").Rows(i)("PrecioUntUsd") = Picardecimales(DatosFactura.Tables("LINE").Rows(i)("PrecioUsd"), 2)
                    DatosFactura.Tables("LINE").Rows(i)("PrecioUnt_UM") = (Picardecimales(DatosFactura.Tables("LINE").Rows(i)("Precio"), 2)) / DatosFactura.Tables("LINE").Rows(i)("ArtFactorUM")
                    DatosFactura.Tables("LINE").Rows(i)("PrecioUntUSD_UM") = (Picardecimales(DatosFactura.Tables("LINE").Rows(i)("PrecioUsd"), 2)) / DatosFactura.Tables("LINE").Rows(i)("ArtFactorUM")
                    DatosFactura.Tables("LINE").Rows(i)("Exento") = DatosFactura.Tables("LINE").Rows(i)("TotalLinea")
                Next
                DatosFactura.GetChanges()

                ' Rebinds the grid so the zeroed tax columns are shown.
                grd_articulos.DataSource = DatosFactura.Tables("LINE")

                SumaFactura()
            End If

        End If
    End Sub
    ''' <summary>
    ''' For each line, looks the item up in the current price list. A PrecioFijo item is looked up
    ''' again in the bolívar list, and that second result supplies the tax data.
    ''' </summary>
    Public Sub CargarImpuestosArticulos()
        Dim ds As New DataSet
        For i = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
            ds = Ws.GetArticuloConsultaPrecioByListaPrecio(DatosFactura.Tables("LINE").Rows(i)("CodArticulo"), GCodListaPrecioActual)
            If ds.Tables(0).Rows.Count > 0 Then
                If ds.Tables(0).Rows(0)("PrecioFijo") = True Then
                    ds = Ws.GetArticuloConsultaPrecioByListaPrecio(DatosFactura.Tables("LINE").Rows(i)("CodArticulo"), ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                End If
            End If
            ' Stamps the current invoice number on each line, even one whose item lookup returns
            ' no row.
            DatosFactura.Tables("LINE").Rows(i)("NumFactura") = Lbl_NroFactura.Text

            ' Lines whose item has no row in the lookup keep their current values.
            If ds.Tables(0).Rows.Count = 0 Then Continue For
            ' A zero tax rate makes the whole line exempt; any other rate clears Exento.
            If ds.Tables(0).Rows(0)("PorcImpuesto") = 0 Then
                DatosFactura.Tables("LINE").Rows(i)("Exento") = DatosFactura.Tables("LINE").Rows(i)("TotalLinea")
            Else
                DatosFactura.Tables("LINE").Rows(i)("Exento") = 0

            End If
            DatosFactura.Tables("LINE").Rows(i)("PorcImpuesto") = ds.Tables(0).Rows(0)("PorcImpuesto")
            DatosFactura.Tables("LINE").Rows(i)("CodImpuesto") = ds.Tables(0).Rows(0)("Impuesto")

            Dim PreciosinIVA As Decimal = 0
            Dim PrecioSinIvaUsd As Decimal = 0
            Dim precio As Decimal = 0
            Dim PrecioUs As Decimal = 0

            ' Fixed-price items take the bolívar price as the pre-tax base. Example with Precio
            ' 100, 16% tax and TasaUsd 40: precio is 116 and PrecioUs is 2.9. After
            ' Picardecimales, the pre-tax prices work back to 2.5 USD and 100. When
            ' IsRedondearMonto(precio) is true, precio is cut to 2 decimals and raised by 0.01
            ' first.
            If ds.Tables(0).Rows(0)("PrecioFijo") Then
                PreciosinIVA = DatosFactura.Tables("LINE").Rows(i)("Precio")
                PrecioSinIvaUsd = FormatNumber(PreciosinIVA / ConfigPOS.TasaCambio.TasaUsd, 2)
                precio = PreciosinIVA + (PreciosinIVA * (ds.Tables(0).Rows(0)("PorcImpuesto") / 100))
                PrecioUs = (PreciosinIVA + (PreciosinIVA * (ds.Tables(0).Rows(0)("PorcImpuesto") / 100))) / ConfigPOS.TasaCambio.TasaUsd

                If IsRedondearMonto(precio) Then
                    precio = Picardecimales(precio, 2)
                    precio = precio + 0.01D
                End If
                PrecioUs = Picardecimales(PrecioUs, 2)
                PrecioSinIvaUsd = (PrecioUs) / (1 + (ds.Tables(0).Rows(0)("PorcImpuesto") / 100))
                PreciosinIVA = (precio) / (1 + (ds.Tables(0).Rows(0)("PorcImpuesto") / 100))

            Else
                ' Other items take the USD price as the base. With PrecioUsd 2.5, 16% tax and
                ' TasaUsd 40, PrecioUs is 2.9 and precio is 116. The pre-tax values are then
                ' derived back from PrecioUs, giving 2.5 USD and 100.
                PrecioSinIvaUsd = DatosFactura.Tables("LINE").Rows(i)("PrecioUsd")
                PreciosinIVA = FormatNumber(DatosFactura.Tables("LINE").Rows(i)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                PrecioUs = PrecioSinIvaUsd + (PrecioSinIvaUsd * (ds.Tables(0).Rows(0)("PorcImpuesto") / 100))


                If IsRedondearMonto(PrecioUs) Then
                    PrecioUs = Picardecimales(PrecioUs, 2)
                    PrecioUs += 0.01D
                End If
                PrecioUs = Picardecimales(PrecioUs, 2)
                precio = PrecioUs * ConfigPOS.TasaCambio.TasaUsd
                PrecioSinIvaUsd = PrecioUs / (1 + (ds.Tables(0).Rows(0)("PorcImpuesto") / 100))
                PreciosinIVA = (PrecioSinIvaUsd) * (ConfigPOS.TasaCambio.TasaUsd)

            End If

            ' The tax-included price is stored as the per-unit-of-measure price, and PrecioUnt
            ' scales it by ArtFactorUM. With factor 6 and precio 116, PrecioUnt is 696.
            DatosFactura.Tables("LINE").Rows(i)("PrecioUnt") = precio * DatosFactura.Tables("LINE").Rows(i)("ArtFactorUM")
            DatosFactura.Tables("LINE").Rows(i)("PrecioUntUsd") = PrecioUs * DatosFactura.Tables("LINE").Rows(i)("ArtFactorUM")
            DatosFactura.Tables("LINE").Rows(i)("PrecioUnt_UM") = precio
            DatosFactura.Tables("LINE").Rows(i)("PrecioUntUSD_UM") = PrecioUs

        Next

        DatosFactura.GetChanges()

        ' Recomputes the invoice totals from the updated lines.
        SumaFactura()
    End Sub
End Class
